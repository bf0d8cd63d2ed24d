Imports System.ComponentModel

Namespace DalnoNix.BS.Framework.WindowUI.Controls
''' <summary>
''' 自绘单选按钮: 半径 MaxRadius 的圆环, 选中时中间画半径 MinRadius 的圆点.
''' </summary>
<ToolboxBitmap(GetType(RadioButton))>
<Description("自绘单选按钮")>
Public Class BSRadioButton
    Inherits RadioButton

    ''' <summary>
    ''' Neither radius is checked against the other or against the control size; each setter only
    ''' stores the value and repaints.
    ''' </summary>
    Private _MaxRadius As Integer = 8
    Private _MinRadius As Integer = 4

    Public Sub New()
        ' All painting happens in OnPaint, double-buffered, and a resize triggers a full repaint.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    <Category("DALNONIX"), Description("圆环半径"), DefaultValue(8)>
    Public Property MaxRadius As Integer
        Get
            Return Me._MaxRadius
        End Get
        Set(ByVal value As Integer)
            Me._MaxRadius = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("选中圆点半径"), DefaultValue(4)>
    Public Property MinRadius As Integer
        Get
            Return Me._MinRadius
        End Get
        Set(ByVal value As Integer)
            Me._MinRadius = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base OnPaint is not called, so the face is drawn only here and the Paint event is
        ' not raised.
        Dim g As Graphics = e.Graphics
        g.Clear(Me.BackColor)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim blue As Color = Color.FromArgb(24, 144, 255)
        ' The centre sits MaxRadius+1 from the left, so the ring starts at x 1. With radius 8 and
        ' height 24 the centre is (9, 12) and the ring spans x 1 to 17.
        Dim centre As New PointF(Me.MaxRadius + 1, Me.Height / 2.0F)
        ' The ring is blue when checked and light grey otherwise; the inner dot is drawn only when
        ' checked.
        Using pen As New Pen(If(Me.Checked, blue, Color.FromArgb(192, 192, 192)), 1.0F)
            g.DrawEllipse(pen, centre.X - Me.MaxRadius, centre.Y - Me.MaxRadius, Me.MaxRadius * 2, Me.MaxRadius * 2)
        End Using
        If Me.Checked Then
            Using brush As New SolidBrush(blue)
                g.FillEllipse(brush, centre.X - Me.MinRadius, centre.Y - Me.MinRadius, Me.MinRadius * 2, Me.MinRadius * 2)
            End Using
        End If
        ' Text starts at MaxRadius*2+6, which is x 22 by default, 5 pixels right of the ring's
        ' right edge.
        TextRenderer.DrawText(g, Me.Text, Me.Font, New Rectangle(Me.MaxRadius * 2 + 6, 0, Me.Width, Me.Height), Me.ForeColor, TextFormatFlags.VerticalCenter)
    End Sub

End Class
End Namespace
