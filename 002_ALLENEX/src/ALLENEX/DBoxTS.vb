' A simple notice dialog that paints a small icon, a bold title and a message body itself instead
' of using labels. The constructor stores the title and message in fields that the Paint handler
' reads on every repaint. The button closes the dialog with an OK result.
Namespace ALLENEX
Public Class DBoxTS
    ''' <summary>
    ''' Title text drawn by the Paint handler; it is set once by the constructor.
    ''' </summary>
    Private bsname As String = ""
    Private bstxt As String = ""
    Sub New(Optional ByVal name As String = "提示通知", Optional ByVal txt As String = "提示内容!")
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.bsname = name
        ' Both fields must be set here, before the form is shown, because Paint draws whatever
        ' they hold.
        Me.bstxt = txt
    End Sub

    Private Sub BsButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BsButton1.Click
        ' Setting DialogResult lets a caller of ShowDialog see OK after Close.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub 提示通知信息_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim titleBrush As New SolidBrush(Color.FromArgb(100, 100, 100))
        Dim textBrush As New SolidBrush(Color.FromArgb(100, 100, 100))
        Dim myPoint As New Point(20, 20)
        Dim myPen As New Pen(Color.FromArgb(232, 232, 232), 1.0F)
        With e.Graphics
            .CompositingMode = Drawing2D.CompositingMode.SourceOver
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            .DrawImage(My.Resources.DialogBoxTiShi, New Rectangle(myPoint.X, myPoint.Y, 25, 25))
            ' The icon sits at (20,20) and is 25 pixels wide, so the title starts at (50,27).
            myPoint.Offset(30, 7)
            .DrawString(Me.bsname, New Font("微软雅黑", 10, FontStyle.Bold), titleBrush, myPoint)
            ' The message is drawn 50 pixels below the title, at (50,77).
            myPoint.Offset(0, 50)
            .DrawString(Me.bstxt, New Font("微软雅黑", 10), textBrush, myPoint)

        End With

    End Sub

    Private Sub 提示通知信息_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub


End Class
End Namespace
