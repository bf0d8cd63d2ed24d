Namespace DalnoNix
''' <summary>
''' 确认对话框: 标题和内容在 Paint 中绘制; 确定返回 OK, 取消或关闭返回 Cancel.
''' </summary>
Public Class DBoxGO
    ''' <summary>
    ''' Title and message text read by the Paint handler; they stay empty until the constructor
    ''' stores them.
    ''' </summary>
    Private bsname As String = ""
    Private bstxt As String = ""
    ''' <summary>
    ''' Both texts are only stored here; nothing is drawn until the form paints.
    ''' </summary>
    Sub New(Optional ByVal name As String = "确认提示", Optional ByVal txt As String = "确定要继续吗?")
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.bsname = name
        Me.bstxt = txt
    End Sub

    Private Sub BsButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BsButton1.Click
        ' Setting DialogResult before Close gives ShowDialog its OK return value.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BsButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BsButton2.Click
        ' Cancel is set explicitly here.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub 确认提示信息_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim brush As New SolidBrush(Color.FromArgb(100, 100, 100))
        Dim myPoint As New Point(20, 20)
        With e.Graphics
            ' These quality settings apply to scaling the icon and to the text below.
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            ' The resource icon is scaled into a 25 by 25 box at (20, 20).
            .DrawImage(My.Resources.DialogBoxTiShi, New Rectangle(myPoint.X, myPoint.Y, 25, 25))
            ' 标题在图标右边, 内容在标题下方 50 像素.
            myPoint.Offset(30, 7)
            .DrawString(Me.bsname, New Font("微软雅黑", 10, FontStyle.Bold), brush, myPoint)
            myPoint.Offset(0, 50)
            .DrawString(Me.bstxt, New Font("微软雅黑", 10), brush, myPoint)
        End With
    End Sub

End Class
End Namespace
