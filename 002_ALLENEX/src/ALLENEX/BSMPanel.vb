Imports System.ComponentModel

Namespace ALLENEX
''' <summary>
''' 日期选择器的日期格和星期格: 居中显示 BSText, IsFocus 时画成高亮格;
''' 设为焦点时同一容器里其它 BSMPanel 的焦点被清除.
''' </summary>
<ToolboxItem(False)>
<Description("日期格")>
Public Class BSMPanel
    Inherits Panel

    Private _BSNumber As Integer = 0
    Private _BSText As String = ""
    Private _IsFocus As Boolean = False
    ''' <summary>
    ''' The focus fill colour is fixed and not exposed as a property.
    ''' </summary>
    Private _BSFocusColor As Color = Color.FromArgb(24, 144, 255)

    ''' <summary>
    ''' 双击时带着鼠标参数发出, 供 BSTimeForm 的处理程序使用.
    ''' </summary>
    Public Shadows Event DoubleClick As MouseEventHandler

    Public Sub New()
        ' StandardDoubleClick is set so that OnMouseDoubleClick runs, which raises the shadowed
        ' DoubleClick event below.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.StandardDoubleClick, True)
        Me.Cursor = Cursors.Hand
    End Sub

    <Category("DALNONIX"), Description("格子代表的数字: 星期格 1-7, 日期格 1-31")>
    Public Property BSNumber As Integer
        Get
            Return Me._BSNumber
        End Get
        Set(ByVal value As Integer)
            ' BSNumber does not invalidate because it is never drawn. Only BSText is painted.
            Me._BSNumber = value
        End Set
    End Property

    <Category("DALNONIX"), Description("显示的文字")>
    Public Property BSText As String
        Get
            Return Me._BSText
        End Get
        Set(ByVal value As String)
            Me._BSText = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("是否为选中的格子")>
    Public Property IsFocus As Boolean
        Get
            Return Me._IsFocus
        End Get
        Set(ByVal value As Boolean)
            Me._IsFocus = value
            ' 只在设为焦点时清除同一容器里的其它格子, 所以每个容器最多一个焦点格.
            If value AndAlso Me.Parent IsNot Nothing Then
                For Each ctrl As Control In Me.Parent.Controls
                    ' Setting the other cells to False does not recurse, because the False path
                    ' skips this loop. Equals(Me) keeps the cell being focused from clearing
                    ' itself.
                    If TypeOf ctrl Is BSMPanel AndAlso Not ctrl.Equals(Me) Then
                        DirectCast(ctrl, BSMPanel).IsFocus = False
                    End If
                Next
            End If
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        ' The shadowed event passes the MouseEventArgs on. Handlers attached through the BSMPanel
        ' type receive this event rather than Control.DoubleClick.
        RaiseEvent DoubleClick(Me, e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim textColor As Color = Me.ForeColor
        If Me.IsFocus Then
            Using brush As New SolidBrush(Me._BSFocusColor)
                ' The circle has a diameter of Height - 4 and is centred horizontally. For a 40×30
                ' cell, x = (40 - 30 + 4) \ 2 = 7, so the circle spans 7 to 33, centred at 20.
                g.FillEllipse(brush, New Rectangle((Me.Width - Me.Height + 4) \ 2, 2, Me.Height - 4, Me.Height - 4))
            End Using
            textColor = Color.White
        End If
        ' Both centring flags place the text at the centre of the client area, which is also the
        ' centre of the focus circle.
        TextRenderer.DrawText(g, Me.BSText, Me.Font, Me.ClientRectangle, textColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub

End Class
End Namespace
