' A user control that starts Timer1 when it loads and raises MouseLeave only once the cursor is
' outside its whole screen area, including when leaving from a child control. It also exposes
' corner radius, frame colour and background colour properties that repaint the control when their
' values change.
Namespace ALLENEX
Partial Public Class BSTimeForm
    Inherits System.Windows.Forms.UserControl

    Private Sub BSTimeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Start()
    End Sub
    Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
        ' Each added child gets its MouseLeave routed to SubControlLeave, so leaving from a child
        ' to outside the control still raises this control's MouseLeave.
        AddHandler e.Control.MouseLeave, AddressOf SubControlLeave
        MyBase.OnControlAdded(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        ' Moving onto a child fires MouseLeave on the parent. The screen-coordinate test
        ' suppresses it while the pointer is still inside the client rectangle.
        If Not Me.RectangleToScreen(Me.ClientRectangle).Contains(MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub
    Public Sub SubControlLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.RectangleToScreen(Me.ClientRectangle).Contains(MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub


    <ComponentModel.Category("参数设置")>
    <ComponentModel.Description("边角弧度.")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(Integer), "0")>
    Public Property Radian() As Integer
        Get
            Return _radian
        End Get
        Set(ByVal value As Integer)
            If _radian <> value Then
                ' Invalidate only queues a repaint, so the value assigned next is the one painted.
                ' An unchanged value causes no repaint.
                Invalidate()
            End If
            _radian = value
        End Set
    End Property

    <ComponentModel.Category("参数设置")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(Color), "255,255,255,255")>
    <ComponentModel.Description("外框颜色.")>
    Public Property LineColor() As Color
        Get
            Return _linecolor
        End Get
        Set(ByVal value As Color)
            If _linecolor <> value Then
                Invalidate()
            End If
            _linecolor = value
        End Set
    End Property


    <ComponentModel.DefaultValue(GetType(Color), "255,255,255,255")>
    <ComponentModel.Category("参数设置")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.Description("背景颜色.")>
    Public Property mBackColor() As Color
        Get
            Return _backcolor
        End Get
        Set(ByVal value As Color)
            If _backcolor <> value Then
                Invalidate()
            End If
            _backcolor = value
            ' _tempColor is set to the new background colour on every assignment.
            _tempColor = _backcolor
        End Set
    End Property

End Class
End Namespace
