' Draws a statistics card control entirely in its Paint handler: a rounded background with
' borders, a caption with an optional icon at top right, a large number under the caption, a
' horizontal divider near the bottom, two label/value pairs side by side just above the divider
' with an optional arrow image after the second, and one label/value pair below it. Every public
' property only stores its field and calls Invalidate, so each change leads to one full repaint
' through DrawBorder. DrawBorder measures each string with GetTXTSize and places the next element
' from those sizes, so the layout follows the fonts and text rather than fixed slots.
Imports System.ComponentModel
Imports ALLENEX.BS.CG.WindowUI

Namespace ALLENEX
<System.ComponentModel.ToolboxItem(True)> _
Public Class BSStatisticalCard
#Region "图标"
    ''' <summary>
    ''' Width is the left and right margin used by the divider, all text and the icon; Height moves
    ''' the caption and number down and moves the divider and both text rows up by the same amount.
    ''' </summary>
    Private _BSOffset As New Size(20, 0)

#End Region

    ''' <summary>
    ''' Passed to RoundRectangle as the corner radius of the background and border path; it matches
    ''' the DefaultValue(1) on BSCornerRadius, so the designer does not write out the default.
    ''' </summary>
    Private _CornerRadius As Integer = 1

    ''' <summary>
    ''' Stroked over the background-colored border and also used for the outer border, so this is
    ''' the border color the user actually sees.
    ''' </summary>
    Private _HeightLightBolorColor As Color = Color.FromArgb(232, 232, 232)

    Private _BackColor As Color = Color.FromArgb(&HFF, &HFF, &HFF)
    ''' <summary>
    ''' Distance from the bottom edge to the divider, before Offset.Height is subtracted; the single
    ''' pair sits 10 px below the divider and the two pairs sit 10 px above it.
    ''' </summary>
    Private _LineHight As Integer = 50
    Private _LinekColor As Color = Color.FromArgb(232, 232, 232)

    ''' <summary>
    ''' This color and font serve both the label and the value of the pair below the divider; the
    ''' two pairs above it use their own top1 and top2 fields.
    ''' </summary>
    Private _TextColorBottom As Color = Color.FromArgb(&H66, &H66, &H66)
    Private _TextFontBottom As Font = New Font("微软雅黑", 10, FontStyle.Regular)
    Private _TextBottomStr As String = "底部文字："
    Private _TextBottomValue As String = "103"


    Private _TextColorBottomtop1 As Color = Color.FromArgb(&H66, &H66, &H66)
    Private _TextFontBottomtop1 As Font = New Font("微软雅黑", 10, FontStyle.Regular)
    Private _TextBottomStrtop1 As String = "底部文字："
    Private _TextBottomValuetop1 As String = "103"


    Private _TextColorBottomtop2 As Color = Color.FromArgb(&H66, &H66, &H66)
    Private _TextFontBottomtop2 As Font = New Font("微软雅黑", 10, FontStyle.Regular)
    Private _TextBottomStrtop2 As String = "底部文字："
    Private _TextBottomValuetop2 As String = "103"
    ''' <summary>
    ''' When True an arrow image is drawn right after the second pair's value, and _jiantoufanxiang
    ''' then picks which of the two resource images is used.
    ''' </summary>
    Private _jiantouonfoo As Boolean = False
    Private _jiantoufanxiang As Boolean = False


    Private _TextColorTop As Color = Color.FromArgb(&H66, &H66, &H66)
    Private _TextFontTop As Font = New Font("微软雅黑", 10, FontStyle.Regular)
    Private _TextTopStr As String = "昨日"
    ''' <summary>
    ''' Y of the caption's rectangle before Offset.Height is added; the icon and the number under
    ''' the caption are both placed relative to it.
    ''' </summary>
    Private _TextTopHight As Integer = 20


    ''' <summary>
    ''' The large number under the caption; its rectangle starts 10 px below the caption's measured
    ''' bottom.
    ''' </summary>
    Private _TextColorTopNumber As Color = Color.FromArgb(&H28, &H28, &H28)
    Private _TextFontTopNumber As Font = New Font("微软雅黑", 18, FontStyle.Regular)
    Private _TextTopStrNumber As String = "103"



#Region "图标"
    Private _BSIcoImage As Bitmap
    ''' <summary>
    ''' Size the icon is stretched to when drawn; it is overwritten with the image's own size
    ''' whenever a non-null image is assigned.
    ''' </summary>
    Private _BSIcoSize As New Size(16, 16)
#End Region



    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    <Description("图标"), Category("DALNONIX"), Browsable(True)> Public Property BSIcoImage() As Bitmap
        Get
            Return _BSIcoImage
        End Get
        Set(value As Bitmap)
            ' Clearing the image keeps the last icon size, while setting one resets BSIcoSize to
            ' the image size, so a custom BSIcoSize must be assigned after the image.
            If value Is Nothing Then
                _BSIcoImage = Nothing
            Else
                _BSIcoImage = value
                _BSIcoSize = _BSIcoImage.Size
            End If
            Me.Invalidate()
        End Set

    End Property
    <Browsable(True), Category("DALNONIX"), Description("图标大小")> Public Property BSIcoSize As Size
        Get
            Return _BSIcoSize
        End Get
        Set(value As Size)
            _BSIcoSize = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 顶部标题显示的数字数据
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部标题显示的数值")> Property BSTextTopStrNumber As String
        Get
            Return _TextTopStrNumber
        End Get
        Set(value As String)
            _TextTopStrNumber = value
            Me.Invalidate()
        End Set
    End Property
    <Browsable(True), Category("DALNONIX"), Description("顶部显示数值颜色")> Property BSTextColorTopNumber As Color
        Get
            Return _TextColorTopNumber
        End Get
        Set(value As Color)
            _TextColorTopNumber = value
            Me.Invalidate()
        End Set
    End Property
    <Browsable(True), Category("DALNONIX"), Description("顶部显示数值字体")> Property BSTextFontTopNumber As Font
        Get
            Return _TextFontTopNumber
        End Get
        Set(value As Font)
            _TextFontTopNumber = value
            Me.Invalidate()
        End Set
    End Property
    <Browsable(True), Category("DALNONIX"), Description("顶部标题文字下沉高度")> Property BSTextTopHight As Integer
        Get
            Return _TextTopHight
        End Get
        Set(value As Integer)
            _TextTopHight = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 顶部标题
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部标题显示的文字")> Property BSTextTopStr As String
        Get
            Return _TextTopStr
        End Get
        Set(value As String)
            _TextTopStr = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' //顶部显示字体颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部显示字体颜色")> Property BSTextColorTop As Color
        Get
            Return _TextColorTop
        End Get
        Set(value As Color)
            _TextColorTop = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' //顶部显示字体
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部显示字体")> Property BSTextFontTop As Font
        Get
            Return _TextFontTop
        End Get
        Set(value As Font)
            _TextFontTop = value
            Me.Invalidate()
        End Set
    End Property

    <Browsable(True), Category("DALNONIX"), Description("是否显示日比箭头")> Property BSjiantouonfoo As Boolean
        Get
            Return _jiantouonfoo
        End Get
        Set(value As Boolean)
            _jiantouonfoo = value
            Me.Invalidate()
        End Set
    End Property
    <Browsable(True), Category("DALNONIX"), Description("显示日比箭头方向")> Property BSjiantoufanxiang As Boolean
        Get
            Return _jiantoufanxiang
        End Get
        Set(value As Boolean)
            _jiantoufanxiang = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 底部显示文字
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字")> Property BSTextBottomStrtop2 As String
        Get
            Return _TextBottomStrtop2
        End Get
        Set(value As String)
            _TextBottomStrtop2 = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 底部显示文字对应值
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字对应值")> Property BSTextBottomValuetop2 As String
        Get
            Return _TextBottomValuetop2
        End Get
        Set(value As String)
            _TextBottomValuetop2 = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' //底部显示字体颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示字体颜色")> Property BSTextColorBottomtop2 As Color
        Get
            Return _TextColorBottomtop2
        End Get
        Set(value As Color)
            _TextColorBottomtop2 = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 底部显示文字
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字")> Property BSTextBottomStrtop1 As String
        Get
            Return _TextBottomStrtop1
        End Get
        Set(value As String)
            _TextBottomStrtop1 = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 底部显示文字对应值
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字对应值")> Property BSTextBottomValuetop1 As String
        Get
            Return _TextBottomValuetop1
        End Get
        Set(value As String)
            _TextBottomValuetop1 = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' //底部显示字体颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示字体颜色")> Property BSTextColorBottomtop1 As Color
        Get
            Return _TextColorBottomtop1
        End Get
        Set(value As Color)
            _TextColorBottomtop1 = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 底部显示文字
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字")> Property BSTextBottomStr As String
        Get
            Return _TextBottomStr
        End Get
        Set(value As String)
            _TextBottomStr = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 底部显示文字对应值
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字对应值")> Property BSTextBottomValue As String
        Get
            Return _TextBottomValue
        End Get
        Set(value As String)
            _TextBottomValue = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' //底部显示字体颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示字体颜色")> Property BSTextColorBottom As Color
        Get
            Return _TextColorBottom
        End Get
        Set(value As Color)
            _TextColorBottom = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 底部显示字体
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示字体")> Property BSTextFontBottom As Font
        Get
            Return _TextFontBottom
        End Get
        Set(value As Font)
            _TextFontBottom = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 控件四角半径
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("圆角的半径值"), DefaultValue(1)> Property BSCornerRadius As Integer
        Get
            Return _CornerRadius
        End Get
        Set(value As Integer)
            _CornerRadius = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 边框颜色高亮
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("边框的高亮色")> Property BSHeightLightBolorColor As Color
        Get
            Return _HeightLightBolorColor
        End Get
        Set(value As Color)
            _HeightLightBolorColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 分割线颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("分割线颜色")> Property BSLinekColor As Color
        Get
            Return _LinekColor
        End Get
        Set(value As Color)
            _LinekColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 控件的背景颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("背景颜色")> Property BSBackColor As Color
        Get
            Return _BackColor
        End Get
        Set(value As Color)
            _BackColor = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 偏移设置
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("偏移大小")> Property BSOffset As Size
        Get
            Return _BSOffset
        End Get
        Set(value As Size)
            _BSOffset = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' 分隔线高度
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("分割线高度")> Property BSLineHight As Integer
        Get
            Return _LineHight
        End Get
        Set(value As Integer)
            _LineHight = value
            Me.Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Every Invalidate from a property setter ends here; the whole card is redrawn from the fields
    ''' each time, with no cached layout.
    ''' </summary>
    Private Sub BSStatisticalCard_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        DrawBorder(e.Graphics)
    End Sub

    Private Sub BSStatisticalCard_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub DrawBorder(g As Graphics)
        ' Called before any drawing, so whatever state it sets on g applies to every shape and
        ' string below.
        GDIHelper.InitializeGraphics(g)
        ' Width and height are reduced by one so the right and bottom border pixels land inside
        ' the client area instead of one pixel outside it.
        Dim rect As Rectangle = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        '画圆角矩形背景
        Dim path As RoundRectangle = New RoundRectangle(rect, _CornerRadius)
        Dim fillColor As Color = Me.BSBackColor
        GDIHelper.FillPath(g, path, fillColor, fillColor)

        '画边框
        GDIHelper.DrawPathBorder(g, path, Me.BSBackColor)
        ' Later strokes along the same path cover earlier ones, so the highlight color ends up on
        ' top of the background-colored stroke.
        GDIHelper.DrawPathBorder(g, path, _HeightLightBolorColor)
        GDIHelper.DrawPathOuterBorder(g, path, _HeightLightBolorColor, 1)

        '画底部文字分隔线

        Dim ph As Pen = New Pen(BSLinekColor, 1)
        ' The divider spans from Offset.Width to Width - Offset.Width at y = Height - LineHight -
        ' Offset.Height; for a 150 px tall card with the default values that gives y = 100.
        g.DrawLine(ph, New Point(BSOffset.Width, Me.Height - BSLineHight - BSOffset.Height), New Point(Me.Width - BSOffset.Width, Me.Height - BSLineHight - BSOffset.Height))

        Dim txtSizeBottom = GetTXTSize(_TextBottomStr, _TextFontBottom)
        ' The rectangle is sized to the measured text, so the centred StringFormat effectively
        ' places the text at Offset.Width; in the 150 px example this row starts at y = 110.
        Dim txtRectBottom As Rectangle = New Rectangle(BSOffset.Width, Me.Height - BSLineHight - BSOffset.Height + 10, txtSizeBottom.Width, txtSizeBottom.Height)

        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' One brush is disposed and replaced for each color group below, so only one is alive at a
        ' time, and the last one is disposed at the end.
        Dim textBrush As SolidBrush = New SolidBrush(_TextColorBottom)

        '绘制底部文字
        g.DrawString(_TextBottomStr, _TextFontBottom, textBrush, txtRectBottom, sf)

        '绘制底部对应的值
        Dim txtSizeValue = GetTXTSize(_TextBottomValue, _TextFontBottom)
        ' The value starts 5 px after its label; with a 70 px label and the default 20 px offset
        ' it begins at x = 95.
        txtRectBottom = New Rectangle(BSOffset.Width + txtSizeBottom.Width + 5, Me.Height - BSLineHight - BSOffset.Height + 10, txtSizeValue.Width, txtSizeValue.Height)


        g.DrawString(_TextBottomValue, _TextFontBottom, textBrush, txtRectBottom, sf)


        txtSizeBottom = GetTXTSize(_TextBottomStrtop1, _TextFontBottomtop1)
        ' Each rectangle's bottom edge sits 10 px above the divider because its own height is
        ' subtracted; a 22 px label above a divider at y = 100 starts at y = 68, and the value
        ' below uses its own height, so texts of different sizes share the same bottom edge.
        txtRectBottom = New Rectangle(BSOffset.Width, Me.Height - BSLineHight - BSOffset.Height - txtSizeBottom.Height - 10, txtSizeBottom.Width, txtSizeBottom.Height)
        textBrush.Dispose()
        textBrush = New SolidBrush(_TextColorBottomtop1)
        '绘制底部文字
        g.DrawString(_TextBottomStrtop1, _TextFontBottomtop1, textBrush, txtRectBottom, sf)

        '绘制底部对应的值
        txtSizeValue = GetTXTSize(_TextBottomValuetop1, _TextFontBottomtop1)
        txtRectBottom = New Rectangle(BSOffset.Width + txtSizeBottom.Width + 5, Me.Height - BSLineHight - BSOffset.Height - txtSizeValue.Height - 10, txtSizeValue.Width, txtSizeValue.Height)


        g.DrawString(_TextBottomValuetop1, _TextFontBottomtop1, textBrush, txtRectBottom, sf)

        ' Computed here, while txtSizeBottom and txtSizeValue still hold the first pair's sizes;
        ' computing it after the next measurement would pick up the second label instead. Example:
        ' 70 + 30 + 10 = 110, so the second label starts at x = 130, 5 px after the first value
        ' ends at 125.
        Dim left1 As Integer = txtSizeBottom.Width + txtSizeValue.Width + 10

        ' The second pair is measured with its own font and laid out from left1 onward by the same
        ' rule, with bottoms 10 px above the divider.
        txtSizeBottom = GetTXTSize(_TextBottomStrtop2, _TextFontBottomtop2)
        txtRectBottom = New Rectangle(BSOffset.Width + left1, Me.Height - BSLineHight - BSOffset.Height - txtSizeBottom.Height - 10, txtSizeBottom.Width, txtSizeBottom.Height)
        textBrush.Dispose()
        textBrush = New SolidBrush(_TextColorBottomtop2)
        '绘制底部文字
        g.DrawString(_TextBottomStrtop2, _TextFontBottomtop2, textBrush, txtRectBottom, sf)

        '绘制底部对应的值
        txtSizeValue = GetTXTSize(_TextBottomValuetop2, _TextFontBottomtop2)
        txtRectBottom = New Rectangle(BSOffset.Width + left1 + txtSizeBottom.Width + 5, Me.Height - BSLineHight - BSOffset.Height - txtSizeValue.Height - 10, txtSizeValue.Width, txtSizeValue.Height)


        g.DrawString(_TextBottomValuetop2, _TextFontBottomtop2, textBrush, txtRectBottom, sf)

        '绘制底部文字后面的小箭头

        If _jiantouonfoo = True Then
            If _jiantoufanxiang = True Then
                ' The arrow follows the second value directly, with no gap. It is always 16 x 16,
                ' whatever the font, and is centred on the value's height. True draws
                ' dalnonix_ss_top; False draws dalnonix_ss_botton.
                Using arrow As Bitmap = My.Resources.dalnonix_ss_top
                    ' With a 22 px value the offset (22 - 16) / 2 = 3 puts the arrow 3 px below
                    ' the value's top; the Single result is rounded to Integer when the Rectangle
                    ' is built.
                    g.DrawImage(arrow, New Rectangle(BSOffset.Width + left1 + txtSizeBottom.Width + txtSizeValue.Width + 5, Me.Height - BSLineHight - BSOffset.Height - txtSizeValue.Height - 10 + (txtSizeValue.Height - 16) / 2, 16, 16))
                End Using
            Else
                Using arrow As Bitmap = My.Resources.dalnonix_ss_botton
                    g.DrawImage(arrow, New Rectangle(BSOffset.Width + left1 + txtSizeBottom.Width + txtSizeValue.Width + 5, Me.Height - BSLineHight - BSOffset.Height - txtSizeValue.Height - 10 + (txtSizeValue.Height - 16) / 2, 16, 16))
                End Using
            End If

        End If

        '绘制顶部文字
        Dim txtSizeTop = GetTXTSize(_TextTopStr, _TextFontTop)
        ' The caption uses the same centred StringFormat in a rectangle sized to its text, so it
        ' starts at x = Offset.Width and y = BSTextTopHight + Offset.Height, which is 20 with the
        ' default values.
        Dim txtRectTop As Rectangle = New Rectangle(BSOffset.Width, BSTextTopHight + BSOffset.Height, txtSizeTop.Width, txtSizeTop.Height)
        textBrush.Dispose()
        textBrush = New SolidBrush(_TextColorTop)
        g.DrawString(_TextTopStr, _TextFontTop, textBrush, txtRectTop, sf)
        '绘制图标
        Dim iconsize As Size = New Size(0, 0)
        ' The icon depends only on the caption's height and the offsets, so no other element moves
        ' whether an icon is present or not.
        If _BSIcoImage IsNot Nothing Then
            iconsize = _BSIcoSize
            ' The icon is right-aligned inside the BSOffset.Width margin and centred on the
            ' caption's height, moved down by BSOffset.Height like the caption. Example: a 16 px
            ' icon next to a 22 px caption with no offset gives y = 20 - (16 - 22) / 2 = 23.
            Dim iconLocation = New Point(Me.Width - iconsize.Width - _BSOffset.Width, BSTextTopHight + _BSOffset.Height - ((iconsize.Height - txtSizeTop.Height) / 2))
            g.DrawImage(_BSIcoImage, New Rectangle(iconLocation.X, iconLocation.Y, iconsize.Width, iconsize.Height))
        End If

        ' Read before txtSizeTop is reused for the number, so it holds the caption height plus a
        ' 10 px gap; a 22 px caption at y = 20 puts the number at y = 52.
        Dim lefttop As Integer = txtSizeTop.Height + 10
        '绘制顶部文数值
        txtSizeTop = GetTXTSize(_TextTopStrNumber, _TextFontTopNumber)
        txtRectTop = New Rectangle(BSOffset.Width, BSTextTopHight + BSOffset.Height + lefttop, txtSizeTop.Width, txtSizeTop.Height)
        textBrush.Dispose()
        textBrush = New SolidBrush(_TextColorTopNumber)
        g.DrawString(_TextTopStrNumber, _TextFontTopNumber, textBrush, txtRectTop, sf)
        ' Releases the last brush, the shared StringFormat and the divider pen; the fonts are
        ' fields and stay in use for the next paint.
        textBrush.Dispose()
        sf.Dispose()
        ph.Dispose()
    End Sub


    ''' <summary>
    ''' 获取字符大小
    ''' </summary>
    Private Function GetTXTSize(str As String, myfont As Font) As SizeF
        ' This runs several times on every paint, and each call creates and disposes its own
        ' Graphics for the control.
        Dim txtSize As SizeF
        ' Measures against a new Graphics of the control rather than the one being painted, so the
        ' results come from the control's own device context.
        Using g As Graphics = Me.CreateGraphics()
            txtSize = g.MeasureString(str, myfont)
        End Using
        ' The extra pixel keeps each rectangle at least as large as the measured text after
        ' DrawBorder converts the Single sizes to Integer by rounding, which could otherwise drop
        ' up to half a pixel and make the string clip or wrap.
        txtSize.Width = txtSize.Width + 1
        txtSize.Height = txtSize.Height + 1
        Return txtSize
    End Function

End Class
End Namespace
