' Shows a message with an optional image centered over its owner form, re-centering it as the
' owner moves or resizes, then fades it out through Timer2 after Timer1's delay and closes it;
' Owner must be set before loading.
Imports System.Drawing

Namespace ALLENEX
Public Class BSmsgbox
    Private Sub BSmsgbox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' For example, an owner at X 100 and 800 wide with this form 300 wide gives X 100 + 250 =
        ' 350.
        Me.Location = New Point(((Me.Owner.Location.X + ((Me.Owner.Width - Me.Width) / 2))), ((Me.Owner.Location.Y + ((Me.Owner.Height - Me.Height) / 2))))

        ' The owner holds these subscriptions until the fade removes them.
        AddHandler Me.Owner.LocationChanged, AddressOf Me.FLocationChanged
        AddHandler Me.Owner.Resize, AddressOf Me.FLocationChanged

        Me.Timer1.Start()
    End Sub
    '居中
    Private Sub FLocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Location = New Point(((Me.Owner.Location.X + ((Me.Owner.Width - Me.Width) / 2))), ((Me.Owner.Location.Y + ((Me.Owner.Height - Me.Height) / 2))))
        Catch ex As Exception

        End Try

    End Sub
    '锁定焦点
    Private Sub BSmsgbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.Owner.Focus()
    End Sub


    Public Sub SetImgAndTxt(ByVal mimg As Image, ByVal mstr As String)
        Me.Label1.Text = mstr
        ' With no image, the panel keeps its existing background and only the text changes.
        If mimg Is Nothing Then
            Return
        End If
        Me.Panel1.BackgroundImage = mimg

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Timer2.Start()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Starting from full opacity, this reaches zero after about ten ticks.
        Me.Opacity -= 0.1
        If Me.Opacity <= 0 Then
            Timer2.Stop()

            '移除当前控件的 LocationChanged 事件
            RemoveHandler Me.Owner.LocationChanged, AddressOf Me.FLocationChanged
            RemoveHandler Me.Owner.Resize, AddressOf Me.FLocationChanged
            Me.Close()

        End If
    End Sub
End Class
End Namespace
