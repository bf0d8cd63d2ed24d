' A loading popup that shows a custom message and an animated spinner. It stays centred over the
' form that owns it while that form moves or resizes. It must be shown with an owner, since
' loading and closing both read Owner.
Namespace ALLENEX
Partial Public Class LoadingForm
    Inherits DALNONIXWin.SkinMain

    Sub New(Optional ByVal str As String = "加载中 请稍后...")

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Label1.Text = str
    End Sub

    Private Sub LoadingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LoadingCircle1.Active = True
        ' Centres over the owner; for example, an owner at X=100 with width 800 and a popup of
        ' width 200 gives X=400.
        Me.Location = New System.Drawing.Point(Me.Owner.Location.X + (Me.Owner.Width - Me.Width) / 2, Me.Owner.Location.Y + (Me.Owner.Height - Me.Height) / 2)
        AddHandler Owner.LocationChanged, AddressOf FLocationChanged
        AddHandler Owner.Resize, AddressOf FLocationChanged
    End Sub

    Private Sub LoadingForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.LoadingCircle1.Active = False
        ' Detaching these handlers on close keeps the owner from calling back into a closed popup.
        RemoveHandler Owner.LocationChanged, AddressOf FLocationChanged
        RemoveHandler Owner.Resize, AddressOf FLocationChanged
    End Sub

    Private Sub FLocationChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Any exception while repositioning is ignored, so the popup simply keeps its previous
        ' location.
        Try

            Me.Location = New System.Drawing.Point(Me.Owner.Location.X + (Me.Owner.Width - Me.Width) / 2, Me.Owner.Location.Y + (Me.Owner.Height - Me.Height) / 2)
        Catch ex As Exception

        End Try

    End Sub

End Class
End Namespace
