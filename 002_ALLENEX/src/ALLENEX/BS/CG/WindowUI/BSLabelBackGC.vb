' A Label that switches to a highlight back color while the mouse is over it and restores the
' earlier color when the mouse leaves. OnMouseEnter saves the current BackColor in a field and
' applies BSfocuscolor. OnMouseLeave writes that saved color back, so the two calls work as a
' pair.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace ALLENEX.BS.CG.WindowUI
    ''' <summary>
    ''' 鼠标进入高亮Label
    ''' </summary>
    <Description("鼠标进入高亮Label")> _
    <ToolboxBitmap(GetType(Label))> _
    Public Class BSLabelBackGC
        Inherits Label

        ''' <summary>
        ''' Holds the back color captured on each mouse enter. It stays at its default value until
        ''' the first enter.
        ''' </summary>
        Dim mtempcolor As System.Drawing.Color
        Dim mfocuscolor As System.Drawing.Color = System.Drawing.Color.FromArgb(245, 245, 245)

        Public Sub New()
            MyBase.New()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            ' User painting with double buffering cuts flicker when the back color changes on
            ' hover.
            Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            Me.UpdateStyles()
            Me.AutoSize = False
            Me.Size = New Size(120, 20)
            Me.Cursor = Cursors.Default

        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
            MyBase.OnMouseEnter(e)
            ' The color is saved before it changes, so a BackColor set while the mouse is over the
            ' label is replaced on leave.
            mtempcolor = MyBase.BackColor
            MyBase.BackColor = Me.BSfocuscolor

        End Sub

        Protected Overrides Sub OnMouseLeave(e As System.EventArgs)
            MyBase.OnMouseLeave(e)
            ' This restores whatever color was captured at the last enter.
            MyBase.BackColor = mtempcolor
        End Sub

        Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnResize(e As System.EventArgs)
            MyBase.OnResize(e)

        End Sub


        <Category("DALNONIX")> _
        <Description("鼠标进入时的颜色")> _
        Public Property BSfocuscolor() As System.Drawing.Color
            Get

                Return mfocuscolor
            End Get
            Set(ByVal value As System.Drawing.Color)
                mfocuscolor = value
                ' This only repaints. If the mouse is already inside, the new color appears on the
                ' next enter, because BackColor is not changed here.
                Me.Invalidate()
            End Set
        End Property

    End Class
End Namespace
