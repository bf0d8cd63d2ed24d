' Draws a card with an icon, a bold title, an explanation line, a type line, a rounded status
' badge, and optional score, member label, divider and frame lines, all from its Paint handler.
' Most property setters call Invalidate, so the card repaints from the current field values on the
' next paint. Hovering runs one of two timers, jinru or likai, which step the working background
' channels BSColorR/G/B down or back up and repaint on each tick. Paint fills the background from
' those channels, not directly from BSBackColor. While the mouse is held down, every drawn element
' is shifted one pixel right and down, and a context menu item raises chongzhiClick.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports DalnoNix.BS.CG.WindowUI
Namespace DalnoNix
Public Class BSExplainButtonEx
#Region "属性绑定接口"

    Private _BSTextColor As Color = Color.FromArgb(102, 102, 102)
    Private _BSTextHuiYuanColor As Color = Color.FromArgb(216, 30, 6)
    Private _BSTextZhuangTaiColor As Color = Color.FromArgb(255, 255, 255)
    ''' <summary>
    ''' Alpha 150 makes the score text partly transparent over the background.
    ''' </summary>
    Private _BSTextDeFenColor As Color = Color.FromArgb(150, 216, 30, 6)
    Private _BSTextFont As Font = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
    Private _BSTextColorExplain As Color = Color.FromArgb(48, 137, 220)
    Private _BSTextFontExplain As Font = New System.Drawing.Font("宋体", 9.0!)
    Private _BSText As String = "功能名称"
    Private _BSTextExplain As String = "详细功能说明"
    Private _BSBackColor As Color = Color.FromArgb(255, 255, 255)
    ''' <summary>
    ''' How many colour steps below BSBackColor the hover darkening may go before jinru stops; only
    ''' jinru_Tick reads it.
    ''' </summary>
    Private _BSColorDepth As Integer = 5

    '用于记录鼠标是否按下
    Private MouseIsDown As Boolean = False
    ''' <summary>
    ''' Working background channels that Paint actually fills with. They start at white to match the
    ''' default _BSBackColor, the two timers move them, and the BSBackColor setter resets them.
    ''' </summary>
    Private BSColorR As Integer = 255
    Private BSColorG As Integer = 255
    Private BSColorB As Integer = 255
    ''' <summary>
    ''' Change applied to each channel per tick by both timers; with 1 and the default depth of 5, a
    ''' hover darkens over five ticks.
    ''' </summary>
    Private BSColorLong As Integer = 1
    ''' <summary>
    ''' Height of the text block that Paint centres vertically; the title, explanation and type rows
    ''' sit 0, 25 and 45 px below its top.
    ''' </summary>
    Private _BSShowHight As Integer = 50
    Private _BSSegmentingLineColor As Color = Color.FromArgb(240, 241, 245)
    Private _BSShowSegmentingLineLeft As Boolean = False
    Private _BSShowSegmentingLineRight As Boolean = False
    '开关显示或隐藏指定长度的 0-100%
    Private _BSShowSegmentingLineChang As Integer = 50
    ''' <summary>
    ''' The icon size is not read from this default bitmap, so the 32x32 field default applies until
    ''' BSIcoImage is set.
    ''' </summary>
    Private _BSIcoImage As Bitmap = My.Resources.kaochang
    Private _BSIcoSize As Size = New Size(32, 32)
    Private _BSFrameTop As Boolean = False
    Private _BSFrameButton As Boolean = False
    Private _BSFrameLeft As Boolean = False
    Private _BSFrameRight As Boolean = False
    Private _BSSuoXuJiFen As String = 0
    Private _BSHuiYuanMianFei As String = "否"
    Private _BSZhuangTai As String = "待进行"
    Private _BSDeFen As Decimal = 0
    ''' <summary>
    ''' Only stored; Paint never reads these two names.
    ''' </summary>
    Private mKeMuName As String = ""
    Private mJiBieName As String = ""

    <System.ComponentModel.Description("试卷得分")> _
    <System.ComponentModel.Category("BS")> _
Public Property BSDeFen() As Decimal
        Get
            Return Me._BSDeFen
        End Get
        Set(ByVal value As Decimal)
            Me._BSDeFen = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Paint draws this text inside the badge and compares it with "已完成" to decide whether the
    ''' score is shown.
    ''' </summary>
    <System.ComponentModel.Description("当前进行状态")> _
     <System.ComponentModel.Category("BS")> _
    Public Property BSZhuangTai() As String
        Get
            Return Me._BSZhuangTai
        End Get
        Set(ByVal value As String)
            Me._BSZhuangTai = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Paint compares this with "是" to decide whether the member label and icon are drawn.
    ''' </summary>
    <System.ComponentModel.Description("会员是否免费")> _
    <System.ComponentModel.Category("BS")> _
    Public Property BSHuiYuanMianFei() As String
        Get
            Return Me._BSHuiYuanMianFei
        End Get
        Set(ByVal value As String)
            Me._BSHuiYuanMianFei = value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Description("类型")> _
    <System.ComponentModel.Category("BS")> _
    Public Property BSSuoXuJiFen() As String
        Get
            Return Me._BSSuoXuJiFen
        End Get
        Set(ByVal value As String)
            Me._BSSuoXuJiFen = value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Description("显示的高度")> _
        <System.ComponentModel.Category("BS")> _
    Public Property BSShowHight() As Integer
        Get
            Return Me._BSShowHight
        End Get
        Set(ByVal value As Integer)
            Me._BSShowHight = value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Description("图标")> _
    <System.ComponentModel.Category("BS")> _
    Public Property BSIcoImage() As Bitmap
        Get
            Return Me._BSIcoImage
        End Get
        Set(ByVal value As Bitmap)
            ' Nothing removes the icon, and Paint then starts the text at x = 20. A non-null image
            ' replaces BSIcoSize with the bitmap's own size, so to draw at another size set
            ' BSIcoSize after this property.
            If value Is Nothing Then
                Me._BSIcoImage = Nothing
            Else
                Me._BSIcoImage = value
                Me._BSIcoSize = Me._BSIcoImage.Size
            End If
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Description("图标大小")> _
    <System.ComponentModel.Category("BS")> _
    Public Property BSIcoSize() As Size
        Get
            Return Me._BSIcoSize
        End Get
        Set(ByVal value As Size)
            Me._BSIcoSize = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Each BSFrame flag draws a one-pixel line along that edge in BSSegmentingLineColor;
    ''' BSFrameButton is the bottom edge.
    ''' </summary>
    Public Property BSFrameRight() As Boolean
        Get
            Return Me._BSFrameRight
        End Get
        Set(ByVal value As Boolean)
            Me._BSFrameRight = value
            Me.Invalidate()
        End Set
    End Property

    Public Property BSFrameLeft() As Boolean
        Get
            Return Me._BSFrameLeft
        End Get
        Set(ByVal value As Boolean)
            Me._BSFrameLeft = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSFrameButton() As Boolean
        Get
            Return Me._BSFrameButton
        End Get
        Set(ByVal value As Boolean)
            Me._BSFrameButton = value
            Me.Invalidate()
        End Set
    End Property

    Public Property BSFrameTop() As Boolean
        Get
            Return Me._BSFrameTop
        End Get
        Set(ByVal value As Boolean)
            Me._BSFrameTop = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Percentage of the control height covered by the divider lines. Values are clamped into
    ''' 0..100, so 150 is stored as 100 and -5 as 0; at 0 Paint skips the lines.
    ''' </summary>
    Public Property BSShowSegmentingLineChang() As Integer
        Get
            Return Me._BSShowSegmentingLineChang
        End Get
        Set(ByVal value As Integer)
            If value > 100 Then
                value = 100
            End If
            If value < 0 Then
                value = 0
            End If
            Me._BSShowSegmentingLineChang = value
            Me.Invalidate()
        End Set
    End Property

    Public Property BSShowSegmentingLineRight() As Boolean
        Get
            Return Me._BSShowSegmentingLineRight
        End Get
        Set(ByVal value As Boolean)
            Me._BSShowSegmentingLineRight = value
            Me.Invalidate()
        End Set
    End Property


    Public Property BSShowSegmentingLineLeft() As Boolean
        Get
            Return Me._BSShowSegmentingLineLeft
        End Get
        Set(ByVal value As Boolean)
            Me._BSShowSegmentingLineLeft = value
            Me.Invalidate()
        End Set
    End Property

    Public Property BSSegmentingLineColor() As Color
        Get
            Return Me._BSSegmentingLineColor
        End Get
        Set(ByVal value As Color)
            Me._BSSegmentingLineColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Read only by jinru_Tick, as the per-channel darkening limit.
    ''' </summary>
    Public Property BSColorDepth() As Integer
        Get
            Return Me._BSColorDepth
        End Get
        Set(ByVal value As Integer)
            Me._BSColorDepth = value
            Me.Invalidate()
        End Set
    End Property

    Public Property BSText() As String
        Get
            Return Me._BSText
        End Get
        Set(ByVal value As String)
            Me._BSText = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSTextExplain() As String
        Get
            Return Me._BSTextExplain
        End Get
        Set(ByVal value As String)
            Me._BSTextExplain = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Unlike the drawing properties, this setter does not repaint, since Paint does not draw this
    ''' value.
    ''' </summary>
    Public Property BSKeMuName() As String
        Get
            Return mKeMuName
        End Get
        Set(ByVal value As String)
            mKeMuName = value
        End Set
    End Property
    Public Property BSJiBieName() As String
        Get
            Return mJiBieName
        End Get
        Set(ByVal value As String)
            mJiBieName = value
        End Set
    End Property
    Public Property BSTextFont() As Font
        Get
            Return Me._BSTextFont
        End Get
        Set(ByVal value As Font)
            Me._BSTextFont = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSTextFontExplain() As Font
        Get
            Return Me._BSTextFontExplain
        End Get
        Set(ByVal value As Font)
            Me._BSTextFontExplain = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSTextColor() As Color
        Get
            Return Me._BSTextColor
        End Get
        Set(ByVal value As Color)
            Me._BSTextColor = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSTextHuiYuanColor() As Color
        Get
            Return Me._BSTextHuiYuanColor
        End Get
        Set(ByVal value As Color)
            Me._BSTextHuiYuanColor = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSTextZhuangTaiColor() As Color
        Get
            Return Me._BSTextZhuangTaiColor
        End Get
        Set(ByVal value As Color)
            Me._BSTextZhuangTaiColor = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSTextDeFenColor() As Color
        Get
            Return Me._BSTextDeFenColor
        End Get
        Set(ByVal value As Color)
            Me._BSTextDeFenColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Backs _BSTextColorExplain; Paint uses it for both the explanation row and the type row.
    ''' </summary>
    Public Property BSTextColorNumber() As Color
        Get
            Return Me._BSTextColorExplain
        End Get
        Set(ByVal value As Color)
            Me._BSTextColorExplain = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the colour, this resets the working channels so the hover animation starts
    ''' from the new colour, and copies the colour to BackColor.
    ''' </summary>
    Public Property BSBackColor() As Color
        Get
            Return Me._BSBackColor
        End Get
        Set(ByVal value As Color)
            Me._BSBackColor = value
            Me.BSColorR = Me._BSBackColor.R
            Me.BSColorG = Me._BSBackColor.G
            Me.BSColorB = Me._BSBackColor.B
            Me.BackColor = Me._BSBackColor
            Me.Invalidate()
        End Set
    End Property
#End Region
    Private Sub BSExplainButtonEx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Enables the darkening timer and stops the lightening one, so the two never step the channels
    ''' in opposite directions at once.
    ''' </summary>
    Private Sub BSExplainButtonEx_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        Me.jinru.Enabled = True
        Me.likai.Enabled = False
    End Sub

    ''' <summary>
    ''' Reverses the hover: darkening stops and likai walks the channels back up from wherever jinru
    ''' left them.
    ''' </summary>
    Private Sub BSExplainButtonEx_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        Me.jinru.Enabled = False
        Me.likai.Enabled = True
    End Sub

    ''' <summary>
    ''' MouseIsDown drives the one-pixel pressed offset in Paint; repainting here and on MouseUp
    ''' makes the shift appear and disappear at once.
    ''' </summary>
    Private Sub BSExplainButtonEx_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        MouseIsDown = True
        Me.Invalidate()
    End Sub

    Private Sub BSExplainButtonEx_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        MouseIsDown = False
        Me.Invalidate()
    End Sub


    Private Sub BSExplainButtonEx_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        GDIHelper.InitializeGraphics(e.Graphics)

        ' Both gradient colours are the same working colour, so this is a flat fill in the current
        ' hover shade.
        Dim rect As Rectangle = New Rectangle(0, 0, Width, Height)
        Dim brush As LinearGradientBrush = New LinearGradientBrush(rect, Color.FromArgb(BSColorR, BSColorG, BSColorB), Color.FromArgb(BSColorR, BSColorG, BSColorB), LinearGradientMode.Horizontal)
        e.Graphics.FillRectangle(brush, rect)

        ' _BSIcoSizeOut also gives the left edge of the title and explanation rows: icon width +
        ' 30 with an icon (32 + 30 = 62 at the default size), or 20 without one.
        Dim _BSIcoSizeOut = New Size(0, 0)
        If (_BSIcoImage IsNot Nothing) Then
            _BSIcoSizeOut = _BSIcoSize
            ' The icon sits 15 px from the left, vertically centred. The division gives a Double
            ' that is rounded to an Integer: height 60 gives (60 - 32) / 2 = 14, and height 61
            ' gives 14.5, which rounds to even, 14.
            Dim _BSIcoLocation = New Point(15, (Me.Height - _BSIcoSizeOut.Height) / 2)
            If (Me.MouseIsDown) Then
                _BSIcoLocation.Offset(1, 1)
            Else
                _BSIcoLocation.Offset(0, 0)

            End If
            Dim _BSIcoRectangle = New Rectangle(_BSIcoLocation.X, _BSIcoLocation.Y, _BSIcoSizeOut.Width, _BSIcoSizeOut.Height)
            e.Graphics.DrawImage(Me._BSIcoImage, _BSIcoRectangle)
            _BSIcoSizeOut.Width += 30
        Else
            _BSIcoSizeOut.Width = 20

        End If

        ' The title row is 30 px high and starts at the top of the BSShowHight block; Height 80
        ' with BSShowHight 50 puts it at y = 15. Near/Center alignment left-aligns the text and
        ' centres it vertically in the row.
        Dim itemRect As Rectangle = New Rectangle(_BSIcoSizeOut.Width, (Me.Height - BSShowHight) / 2, Me.Width, 30)

        If (Me.MouseIsDown) Then
            itemRect.Offset(1, 1)
        Else
            itemRect.Offset(0, 0)
        End If

        'StringFormat 对象
        Dim strFont As New StringFormat
        strFont.Alignment = StringAlignment.Near
        strFont.LineAlignment = StringAlignment.Center

        Dim strBrush As New SolidBrush(BSTextColor)
        e.Graphics.DrawString(BSText, Me.BSTextFont, strBrush, itemRect, strFont)

        ' The explanation row starts 25 px below the title row, so the example above puts it at y
        ' = 40.
        Dim itemRectExplain As Rectangle = New Rectangle(_BSIcoSizeOut.Width, (Me.Height - BSShowHight) / 2 + 25, Me.Width, 30)

        If (Me.MouseIsDown) Then
            itemRectExplain.Offset(1, 1)
        Else
            itemRectExplain.Offset(0, 0)
        End If

        'StringFormat 对象
        Dim strFontExplain As New StringFormat
        strFontExplain.Alignment = StringAlignment.Near
        strFontExplain.LineAlignment = StringAlignment.Center

        Dim strBrushExplain As New SolidBrush(Me.BSTextColorNumber)
        e.Graphics.DrawString(Me.BSTextExplain, Me.BSTextFontExplain, strBrushExplain, itemRectExplain, strFontExplain)

        ' The type row ignores the icon, starting at x = 15 and 45 px below the block top, with
        ' BSSuoXuJiFen appended to a fixed label.
        Dim itemRectExplain1 As Rectangle = New Rectangle(15, (Me.Height - BSShowHight) / 2 + 45, Me.Width, 30)

        If (Me.MouseIsDown) Then
            itemRectExplain1.Offset(1, 1)
        Else
            itemRectExplain1.Offset(0, 0)
        End If

        'StringFormat 对象
        Dim strFontExplain1 As New StringFormat
        strFontExplain1.Alignment = StringAlignment.Near
        strFontExplain1.LineAlignment = StringAlignment.Center

        Dim strBrushExplain1 As New SolidBrush(Me.BSTextColorNumber)
        e.Graphics.DrawString("类型：" & Me.BSSuoXuJiFen.ToString, Me.BSTextFontExplain, strBrushExplain1, itemRectExplain1, strFontExplain1)
        ' The label appears only when BSHuiYuanMianFei is exactly "是"; any other value, including
        ' the default "否", draws nothing here. The text starts 60 px from the right edge, and the
        ' 16x16 icon starts 80 px from it and 6 px lower than the row top (+51 against +45).
        If Me.BSHuiYuanMianFei = "是" Then
            Dim itemRectHuiYuanMianFei As Rectangle = New Rectangle(Me.Width - 60, (Me.Height - BSShowHight) / 2 + 45, Me.Width, 30)

            If (Me.MouseIsDown) Then
                itemRectHuiYuanMianFei.Offset(1, 1)
            Else
                itemRectHuiYuanMianFei.Offset(0, 0)
            End If

            'StringFormat 对象
            Dim strFontHuiYuanMianFei As New StringFormat
            strFontHuiYuanMianFei.Alignment = StringAlignment.Near
            strFontHuiYuanMianFei.LineAlignment = StringAlignment.Center

            Dim strBrushHuiYuanMianFei As New SolidBrush(Me.BSTextHuiYuanColor)
            e.Graphics.DrawString("会员免费", Me.BSTextFontExplain, strBrushHuiYuanMianFei, itemRectHuiYuanMianFei, strFontHuiYuanMianFei)
            Dim _BSIcoSizeHYMF As Size = New Size(16, 16)
            Dim _BSIcoLocationHYMF = New Point(Me.Width - 80, (Me.Height - BSShowHight) / 2 + 51)
            If (Me.MouseIsDown) Then
                _BSIcoLocationHYMF.Offset(1, 1)
            Else
                _BSIcoLocationHYMF.Offset(0, 0)

            End If
            ' The resource bitmap is fetched on every paint, and Using disposes it once drawn.
            Using vip As Bitmap = My.Resources.VIP1
                e.Graphics.DrawImage(vip, New Rectangle(_BSIcoLocationHYMF.X, _BSIcoLocationHYMF.Y, _BSIcoSizeHYMF.Width, _BSIcoSizeHYMF.Height))
            End Using
        End If

        ' Status badge: a 45x18 rounded rectangle with corner radius 5, 55 px from the right edge
        ' at y = 4, passed to GDIHelper.FillRectangle with _borderColorZhuangTai.
        Dim _rundisZhuangTai = 5
        Dim _borderWidthZhuangTai = 1
        Dim _borderColorZhuangTai As Color = Color.FromArgb(224, 98, 13)
        Dim _backColorZhuangTai As Color = Color.FromArgb(216, 30, 6)
        Dim _location = New Point(Me.Width - 55, 4)
        If (Me.MouseIsDown) Then
            _location.Offset(1, 1)
        Else
            _location.Offset(0, 0)

        End If
        Dim _size = New Size(45, 18)
        Dim rect3 As Rectangle = New Rectangle(_location, _size)
        Dim rc As RoundRectangle = New RoundRectangle(rect3, New CornerRadius(_rundisZhuangTai))
        GDIHelper.FillRectangle(e.Graphics, rc, _borderColorZhuangTai)

        ' The status text box starts 5 px right of the badge's left edge (Width - 50 against Width
        ' - 55) and 1 px lower, so the text lands inside the badge.
        Dim itemRectZhuangTai As Rectangle = New Rectangle(Me.Width - 50, 5, 50, 20)

        If (Me.MouseIsDown) Then
            itemRectZhuangTai.Offset(1, 1)
        Else
            itemRectZhuangTai.Offset(0, 0)
        End If

        'StringFormat 对象
        Dim strFontZhuangTai As New StringFormat
        strFontZhuangTai.Alignment = StringAlignment.Near
        strFontZhuangTai.LineAlignment = StringAlignment.Center

        Dim strBrushZhuangTai As New SolidBrush(Me.BSTextZhuangTaiColor)
        e.Graphics.DrawString(BSZhuangTai, Me.BSTextFontExplain, strBrushZhuangTai, itemRectZhuangTai, strFontZhuangTai)
        ' The score is drawn at the top left only for this exact status; for any other status
        ' BSDeFen is not drawn, even if set.
        If BSZhuangTai = "已完成" Then
            Dim itemDeFen As Rectangle = New Rectangle(10, 5, 100, 20)

            If (Me.MouseIsDown) Then
                itemDeFen.Offset(1, 1)
            Else
                itemDeFen.Offset(0, 0)
            End If

            'StringFormat 对象
            Dim strFontDeFen As New StringFormat
            strFontDeFen.Alignment = StringAlignment.Near
            strFontDeFen.LineAlignment = StringAlignment.Center

            Dim strBrushDeFen As New SolidBrush(Me.BSTextDeFenColor)
            e.Graphics.DrawString("得分：" & BSDeFen.ToString, Me.BSTextFontExplain, strBrushDeFen, itemDeFen, strFontDeFen)
        End If
        ' Divider length is BSShowSegmentingLineChang percent of Height, centred vertically:
        ' Height 80 at 50 gives 40 px, running from y = 20 to y = 60. The range check skips
        ' drawing when the length rounds to 0.
        If Me.BSShowSegmentingLineLeft Then
            Dim _LocationChangLeft As Integer = Me.Height * (Me.BSShowSegmentingLineChang / 100)
            If _LocationChangLeft > 0 And _LocationChangLeft <= Me.Height Then
                Dim p1Left As Point = New Point(0, (Me.Height - _LocationChangLeft) / 2)
                Dim p2Left As Point = New Point(0, (Me.Height - _LocationChangLeft) / 2 + _LocationChangLeft)
                Dim pLeft As Pen = New Pen(Me.BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(pLeft, p1Left, p2Left)
            End If
        End If
        If Me.BSShowSegmentingLineRight Then
            Dim _LocationChangRight As Integer = Me.Height * (Me.BSShowSegmentingLineChang / 100)
            If _LocationChangRight > 0 And _LocationChangRight <= Me.Height Then
                ' The right divider and the frames use Width - 1 and Height - 1 because the last
                ' visible pixel column and row are one less than the size.
                Dim p1Right As Point = New Point(Me.Width - 1, (Me.Height - _LocationChangRight) / 2)
                Dim p2Right As Point = New Point(Me.Width - 1, (Me.Height - _LocationChangRight) / 2 + _LocationChangRight)
                Dim pRight As Pen = New Pen(Me.BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(pRight, p1Right, p2Right)
            End If
        End If

        ' Frames reuse the divider colour, and each spans the full edge regardless of
        ' BSShowSegmentingLineChang.
        If Me.BSFrameTop Then
            Dim p1Top = New Point(0, 0)
            Dim p2Top = New Point(Me.Width - 1, 0)
            Dim _pTop = New Pen(Me.BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(_pTop, p1Top, p2Top)
        End If
        If Me.BSFrameButton Then
            Dim p1Top = New Point(0, Me.Height - 1)
            Dim p2Top = New Point(Me.Width - 1, Me.Height - 1)
            Dim _pTop = New Pen(Me.BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(_pTop, p1Top, p2Top)
        End If
        If Me.BSFrameLeft Then
            Dim p1Top = New Point(0, 0)
            Dim p2Top = New Point(0, Me.Height - 1)
            Dim _pTop = New Pen(Me.BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(_pTop, p1Top, p2Top)
        End If
        If Me.BSFrameRight Then
            Dim p1Top = New Point(Me.Width - 1, 0)
            Dim p2Top = New Point(Me.Width - 1, Me.Height - 1)
            Dim _pTop = New Pen(Me.BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(_pTop, p1Top, p2Top)
        End If
    End Sub

    ''' <summary>
    ''' Darkens each working channel by BSColorLong, clamped at 0. The timer stops when any channel
    ''' has fallen BSColorDepth below BSBackColor: from white with depth 5, ticks give 254, 253,
    ''' 252, 251, 250, and at 250 the gap 255 - 250 = 5 stops it. The all-zero test stops it for a
    ''' black background, where no channel can fall further.
    ''' </summary>
    Private Sub jinru_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles jinru.Tick
        BSColorR = BSColorR - BSColorLong
        If BSColorR < 0 Then
            BSColorR = 0
        End If
        BSColorG = BSColorG - BSColorLong
        If BSColorG < 0 Then
            BSColorG = 0
        End If
        BSColorB = BSColorB - BSColorLong
        If BSColorB < 0 Then
            BSColorB = 0
        End If
        If Me.BSBackColor.R - BSColorR >= Me.BSColorDepth Or Me.BSBackColor.G - BSColorG >= Me.BSColorDepth Or Me.BSBackColor.B - BSColorB >= Me.BSColorDepth Then
            Me.jinru.Enabled = False
        Else
            If BSColorR = 0 And BSColorG = 0 And BSColorB = 0 Then
                Me.jinru.Enabled = False
            End If
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Lightens the channels back toward BSBackColor by one step per tick, never going past it.
    ''' </summary>
    Private Sub likai_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles likai.Tick
        BSColorR = BSColorR + BSColorLong
        If BSColorR > Me.BSBackColor.R Then
            BSColorR = Me.BSBackColor.R
        End If
        BSColorG = BSColorG + BSColorLong
        If BSColorG > Me.BSBackColor.G Then
            BSColorG = Me.BSBackColor.G
        End If
        BSColorB = BSColorB + BSColorLong
        If BSColorB > Me.BSBackColor.B Then
            BSColorB = Me.BSBackColor.B
        End If
        ' Stops once every channel is back at BSBackColor, also when one was clamped at 0 on the
        ' way in and so returned early.
        If (Me.BSBackColor.R - BSColorR <= 0 And Me.BSBackColor.G - BSColorG <= 0 And Me.BSBackColor.B - BSColorB <= 0) Then
            Me.likai.Enabled = False
        Else
            If BSColorR = Me.BSBackColor.R And BSColorG = Me.BSBackColor.G And BSColorB = Me.BSBackColor.B Then
                Me.likai.Enabled = False
            End If
        End If
        Me.Invalidate()
    End Sub

    Private Sub BSExplainButtonEx_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

    End Sub

    ''' <summary>
    ''' Raised from the context menu item with this control as the argument, so a shared handler can
    ''' tell which card was used.
    ''' </summary>
    Public Event chongzhiClick(ByVal sender As BSExplainButtonEx)
    Private Sub 重置试卷ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 重置试卷ToolStripMenuItem.Click
        RaiseEvent chongzhiClick(Me)
    End Sub

End Class
End Namespace
