' Draws a statistics card entirely in its Paint handler. The card has a rounded background and
' border and a horizontal divider near the bottom. Above the divider it shows a title with an
' optional right-hand icon and a large number, plus two label/value pairs side by side; below it
' sits one label/value pair, and an optional arrow image can follow. Every public property stores
' its value in a backing field and calls Invalidate, so the next Paint reads all fields and lays
' everything out again. Positions come from BSOffset, BSLineHight and BSTextTopHight plus text
' sizes measured by GetTXTSize, so a longer string or bigger font shifts whatever is placed after
' it.
#Region "Imports"
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports DalnoNix.BS.CG.WindowUI
#End Region

Namespace DalnoNix

<ToolboxItem(True)> _
Partial Public Class BSStatisticalCard
    Inherits UserControl

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Width is the left inset for the divider, all text and the arrow, and the right inset for the
    ''' divider and the icon. Height raises the divider and every row tied to it, and lowers the top
    ''' title, number and icon by the same amount.
    ''' </summary>
    Dim _BSOffset As New Size(20, 0)
    ''' <summary>
    ''' 偏移大小
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("偏移大小")> _
  Public Property BSOffset() As Size
        Get
            Return _BSOffset
        End Get
        Set(ByVal value As Size)

            _BSOffset = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Only DrawBorder reads this, when it builds the RoundRectangle for the background fill and
    ''' borders.
    ''' </summary>
    Dim _CornerRadius As Integer = 1
    ''' <summary>
    ''' 圆角的半径值
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), DefaultValue(1), Description("圆角的半径值")> _
    Public Property BSCornerRadius() As Integer
        Get
            Return _CornerRadius
        End Get
        Set(ByVal value As Integer)
            _CornerRadius = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Used for both the inner and the outer border, which DrawBorder draws after the back-coloured
    ''' border so this colour ends up on top.
    ''' </summary>
    Dim _HeightLightBolorColor As Color = Color.FromArgb(232, 232, 232)
    ''' <summary>
    ''' 边框的高亮色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("边框的高亮色")> _
    Public Property BSHeightLightBolorColor() As Color
        Get
            Return _HeightLightBolorColor
        End Get
        Set(ByVal value As Color)
            _HeightLightBolorColor = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Kept apart from the inherited BackColor, which DrawBorder does not read; only this value
    ''' fills the rounded background.
    ''' </summary>
    Dim _BackColor As Color = Color.FromArgb(255, 255, 255)
    ''' <summary>
    ''' 背景颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("背景颜色")> _
    Public Property BSBackColor() As Color
        Get
            Return _BackColor
        End Get
        Set(ByVal value As Color)
            _BackColor = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Distance of the divider above the bottom edge, before BSOffset.Height is also subtracted.
    ''' For example, Height 150, value 50 and offset height 0 put the divider at y = 100.
    ''' </summary>
    Dim _LineHight As Integer = 50
    ''' <summary>
    ''' 分割线高度
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("分割线高度")> _
    Public Property BSLineHight() As Integer
        Get
            Return _LineHight
        End Get
        Set(ByVal value As Integer)
            _LineHight = value
            Invalidate()
        End Set
    End Property


    Dim _LinekColor As Color = Color.FromArgb(232, 232, 232)
    ''' <summary>
    ''' 分割线颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("分割线颜色")> _
    Public Property BSLinekColor() As Color
        Get
            Return _LinekColor
        End Get
        Set(ByVal value As Color)
            _LinekColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Brush colour for both the label and the value of the row below the divider.
    ''' </summary>
    Dim _TextColorBottom As Color = Color.FromArgb(102, 102, 102)
    ''' <summary>
    ''' 底部显示字体颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示字体颜色")> _
  Public Property BSTextColorBottom() As Color
        Get
            Return _TextColorBottom
        End Get
        Set(ByVal value As Color)

            _TextColorBottom = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Font for the row below the divider; GetTXTSize measures with it, so a larger font widens the
    ''' label box and pushes the value further right.
    ''' </summary>
    Dim _TextFontBottom As New Font("微软雅黑", 10.0F, FontStyle.Regular)
    ''' <summary>
    ''' 底部显示字体
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示字体")> _
  Public Property BSTextFontBottom() As Font
        Get
            Return _TextFontBottom
        End Get
        Set(ByVal value As Font)

            _TextFontBottom = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Label of the row below the divider, drawn at the left inset 10 px under the divider.
    ''' </summary>
    Dim _TextBottomStr As String = "总值"
    ''' <summary>
    ''' 底部显示文字
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字")> _
  Public Property BSTextBottomStr() As String
        Get
            Return _TextBottomStr
        End Get
        Set(ByVal value As String)

            _TextBottomStr = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Drawn 5 px to the right of the measured label box, on the same baseline row.
    ''' </summary>
    Dim _TextBottomValue As String = "-"
    ''' <summary>
    ''' 底部显示文字对应值
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字对应值")> _
  Public Property BSTextBottomValue() As String
        Get
            Return _TextBottomValue
        End Get
        Set(ByVal value As String)

            _TextBottomValue = value
            Invalidate()
        End Set
    End Property

#Region "底部第二行卡"

    ''' <summary>
    ''' Brush colour for the first pair above the divider, used for both its label and its value.
    ''' </summary>
    Dim _TextColorBottomtop1 As Color = Color.FromArgb(102, 102, 102)
    ''' <summary>
    ''' 底部显示字体颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示字体颜色")> _
  Public Property BSTextColorBottomtop1() As Color
        Get
            Return _TextColorBottomtop1
        End Get
        Set(ByVal value As Color)

            _TextColorBottomtop1 = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' No property exposes this font, so the first pair above the divider is always drawn and
    ''' measured with the font created here.
    ''' </summary>
    Dim _TextFontBottomtop1 As New Font("微软雅黑", 10.0F, FontStyle.Regular)


    ''' <summary>
    ''' Label of the first pair above the divider; its measured width, together with its value's
    ''' width, sets where the second pair starts.
    ''' </summary>
    Dim _TextBottomStrtop1 As String = "总值"
    ''' <summary>
    ''' 底部显示文字
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字")> _
  Public Property BSTextBottomStrtop1() As String
        Get
            Return _TextBottomStrtop1
        End Get
        Set(ByVal value As String)

            _TextBottomStrtop1 = value
            Invalidate()
        End Set
    End Property


    Dim _TextBottomValuetop1 As String = "-"
    ''' <summary>
    ''' 底部显示文字对应值
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字对应值")> _
  Public Property BSTextBottomValuetop1() As String
        Get
            Return _TextBottomValuetop1
        End Get
        Set(ByVal value As String)

            _TextBottomValuetop1 = value
            Invalidate()
        End Set
    End Property
#End Region

#Region "底部第三行卡"
    ''' <summary>
    ''' Brush colour for the second pair above the divider, used for both its label and its value.
    ''' </summary>
    Dim _TextColorBottomtop2 As Color = Color.FromArgb(102, 102, 102)
    ''' <summary>
    ''' 底部显示字体颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示字体颜色")> _
  Public Property BSTextColorBottomtop2() As Color
        Get
            Return _TextColorBottomtop2
        End Get
        Set(ByVal value As Color)

            _TextColorBottomtop2 = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Like the first pair's font, this has no property and keeps the font created here.
    ''' </summary>
    Dim _TextFontBottomtop2 As New Font("微软雅黑", 10.0F, FontStyle.Regular)


    Dim _TextBottomStrtop2 As String = "总值"
    ''' <summary>
    ''' 底部显示文字
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字")> _
  Public Property BSTextBottomStrtop2() As String
        Get
            Return _TextBottomStrtop2
        End Get
        Set(ByVal value As String)

            _TextBottomStrtop2 = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Value of the second pair above the divider; when the arrow is on, the arrow is drawn right
    ''' after this value's box.
    ''' </summary>
    Dim _TextBottomValuetop2 As String = "-"
    ''' <summary>
    ''' 底部显示文字对应值
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("底部显示文字对应值")> _
  Public Property BSTextBottomValuetop2() As String
        Get
            Return _TextBottomValuetop2
        End Get
        Set(ByVal value As String)

            _TextBottomValuetop2 = value
            Invalidate()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' When True, DrawBorder draws a 16x16 arrow image right after the second pair's value above
    ''' the divider.
    ''' </summary>
    Dim _jiantouonfoo As Boolean = False
    ''' <summary>
    ''' 是否显示日比箭头
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("是否显示日比箭头")> _
    Public Property BSjiantouonfoo() As Boolean
        Get
            Return _jiantouonfoo
        End Get
        Set(ByVal value As Boolean)
            _jiantouonfoo = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Read only when BSjiantouonfoo is True: True draws the dalnonix_ss_top resource, False draws
    ''' dalnonix_ss_botton.
    ''' </summary>
    Dim _jiantoufanxiang As Boolean = False
    ''' <summary>
    ''' 显示日比箭头方向
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("显示日比箭头方向")> _
    Public Property BSjiantoufanxiang() As Boolean
        Get
            Return _jiantoufanxiang
        End Get
        Set(ByVal value As Boolean)
            _jiantoufanxiang = value
            Invalidate()
        End Set
    End Property


    Dim _TextColorTop As Color = Color.FromArgb(102, 102, 102)
    ''' <summary>
    ''' 顶部显示字体颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部显示字体颜色")> _
  Public Property BSTextColorTop() As Color
        Get
            Return _TextColorTop
        End Get
        Set(ByVal value As Color)

            _TextColorTop = value
            Invalidate()
        End Set
    End Property


    Dim _TextFontTop As New Font("微软雅黑", 10.0F, FontStyle.Regular)
    ''' <summary>
    ''' 顶部显示字体
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部显示字体")> _
  Public Property BSTextFontTop() As Font
        Get
            Return _TextFontTop
        End Get
        Set(ByVal value As Font)

            _TextFontTop = value
            Invalidate()
        End Set
    End Property


    Dim _TextTopStr As String = "内容"
    ''' <summary>
    ''' 顶部标题显示的文字
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部标题显示的文字")> _
  Public Property BSTextTopStr() As String
        Get
            Return _TextTopStr
        End Get
        Set(ByVal value As String)

            _TextTopStr = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Y position of the top title before BSOffset.Height is added; the large number and the icon
    ''' are placed relative to it.
    ''' </summary>
    Dim _TextTopHight As Integer = 20
    ''' <summary>
    ''' 顶部标题文字下沉高度
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部标题文字下沉高度")> _
  Public Property BSTextTopHight() As Integer
        Get
            Return _TextTopHight
        End Get
        Set(ByVal value As Integer)

            _TextTopHight = value
            Invalidate()
        End Set
    End Property

    Dim _TextColorTopNumber As Color = Color.FromArgb(40, 40, 40)
    ''' <summary>
    ''' 顶部显示数值颜色
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部显示数值颜色")> _
  Public Property BSTextColorTopNumber() As Color
        Get
            Return _TextColorTopNumber
        End Get
        Set(ByVal value As Color)

            _TextColorTopNumber = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Measured by GetTXTSize like the other fonts, so its size directly sets the height of the
    ''' number's box.
    ''' </summary>
    Dim _TextFontTopNumber As New Font("微软雅黑", 18.0F, FontStyle.Regular)
    ''' <summary>
    ''' 顶部显示数值字体
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部显示数值字体")> _
  Public Property BSTextFontTopNumber() As Font
        Get
            Return _TextFontTopNumber
        End Get
        Set(ByVal value As Font)

            _TextFontTopNumber = value
            Invalidate()
        End Set
    End Property

    Dim _TextTopStrNumber As String = "10"
    ''' <summary>
    ''' 顶部标题显示的数值
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("顶部标题显示的数值")> _
  Public Property BSTextTopStrNumber() As String
        Get
            Return _TextTopStrNumber
        End Get
        Set(ByVal value As String)

            _TextTopStrNumber = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Drawn only when not Nothing; when it is Nothing the icon step is skipped and BSIcoSize has
    ''' no effect.
    ''' </summary>
    Dim _BSIcoImage As Bitmap
    ''' <summary>
    ''' 图标
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("图标")> _
    Public Property BSIcoImage() As Bitmap
        Get
            Return _BSIcoImage
        End Get
        Set(ByVal value As Bitmap)
            ' Assigning an image overwrites BSIcoSize with the image's own size. To draw it at
            ' another size, set BSIcoSize after BSIcoImage. Assigning Nothing leaves the stored
            ' size unchanged.
            If Not value Is Nothing Then
                _BSIcoImage = value
                _BSIcoSize = _BSIcoImage.Size
            Else
                _BSIcoImage = value
            End If
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Target size of the icon's destination rectangle; the image is scaled to fit it.
    ''' </summary>
    Dim _BSIcoSize As New Size(16, 16)
    ''' <summary>
    ''' 图标大小
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("图标大小")> _
    Public Property BSIcoSize() As Size
        Get
            Return _BSIcoSize
        End Get
        Set(ByVal value As Size)
            _BSIcoSize = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' All drawing goes through DrawBorder, so the Invalidate in each property setter causes a full
    ''' redraw with the current field values.
    ''' </summary>
    Private Sub BSStatisticalCard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        DrawBorder(e.Graphics)
    End Sub

    Private Sub BSStatisticalCard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Paints every element in a fixed order: background and borders, then the divider, the row
    ''' below it, the two pairs above it, the optional arrow, and last the title, icon and number.
    ''' Later items draw over earlier ones where they overlap.
    ''' </summary>
    Private Sub DrawBorder(g As System.Drawing.Graphics)
        GDIHelper.InitializeGraphics(g)
        ' Width - 1 and Height - 1 keep the right and bottom edges of the outline inside the
        ' client area.
        Dim rect As New Rectangle(0, 0, Width - 1, Height - 1)
        Dim round As New RoundRectangle(rect, _CornerRadius)
        ' The fill and the back-coloured border are drawn first, then the two highlight borders
        ' are drawn over them.
        GDIHelper.FillPath(g, round, BSBackColor, BSBackColor)
        GDIHelper.DrawPathBorder(g, round, BSBackColor)
        GDIHelper.DrawPathBorder(g, round, _HeightLightBolorColor)
        GDIHelper.DrawPathOuterBorder(g, round, _HeightLightBolorColor, 1)
        Dim _MyPen As New Pen(BSLinekColor, 1.0F)
        ' Horizontal divider from x = BSOffset.Width to Width - BSOffset.Width. Every row below
        ' and above it is placed relative to this same y value.
        g.DrawLine(_MyPen, New Point(BSOffset.Width, Height - BSLineHight - BSOffset.Height), New Point(Width - BSOffset.Width, Height - BSLineHight - BSOffset.Height))
        '画文字
        Dim _TextSize As SizeF = GetTXTSize(_TextBottomStr, _TextFontBottom)
        ' The row below the divider starts 10 px under it. With the divider at y 100 this row's
        ' top is at 110.
        Dim _TextRect As Rectangle = New Rectangle(BSOffset.Width, Height - BSLineHight - BSOffset.Height + 10, _TextSize.Width, _TextSize.Height)
        Dim _FontFormat As New StringFormat
        ' Each box is built from the measured text size, so centring only keeps the text inside
        ' its own box; it does not centre within the card.
        _FontFormat.Alignment = StringAlignment.Center
        _FontFormat.LineAlignment = StringAlignment.Center
        Dim textBrush As New SolidBrush(_TextColorBottom)
        g.DrawString(_TextBottomStr, _TextFontBottom, textBrush, _TextRect, _FontFormat)
        '获取值的宽度
        Dim _TextValueSize As SizeF = GetTXTSize(_TextBottomValue, _TextFontBottom)
        ' The value's x is the label's measured width plus 5 px after the left inset. The Single
        ' widths are rounded to whole pixels for the Rectangle.
        _TextRect = New Rectangle(BSOffset.Width + _TextSize.Width + 5, Height - BSLineHight - BSOffset.Height + 10, _TextValueSize.Width, _TextValueSize.Height)
        g.DrawString(_TextBottomValue, _TextFontBottom, textBrush, _TextRect, _FontFormat)

        '底部第二行卡
        _TextSize = GetTXTSize(_TextBottomStrtop1, _TextFontBottomtop1)
        ' Placed above the divider: top = divider y - text height - 10, so the box's bottom edge
        ' sits 10 px above the line.
        _TextRect = New Rectangle(BSOffset.Width, Height - BSLineHight - BSOffset.Height - _TextSize.Height - 10, _TextSize.Width, _TextSize.Height)
        ' The brush is disposed and rebuilt for each colour change; the last one is disposed near
        ' the end of the method.
        textBrush.Dispose()
        textBrush = New SolidBrush(_TextColorBottomtop1)
        g.DrawString(_TextBottomStrtop1, _TextFontBottomtop1, textBrush, _TextRect, _FontFormat)
        '获取值的宽度
        _TextValueSize = GetTXTSize(_TextBottomValuetop1, _TextFontBottomtop1)
        ' The value uses its own height in the same formula, so the label and value boxes share a
        ' bottom edge even with different heights.
        _TextRect = New Rectangle(BSOffset.Width + _TextSize.Width + 5, Height - BSLineHight - BSOffset.Height - _TextValueSize.Height - 10, _TextValueSize.Width, _TextValueSize.Height)
        g.DrawString(_TextBottomValuetop1, _TextFontBottomtop1, textBrush, _TextRect, _FontFormat)

        '底部第三行卡
        Dim len As Integer = _TextSize.Width + _TextValueSize.Width + 10
        _TextSize = GetTXTSize(_TextBottomStrtop2, _TextFontBottomtop2)
        _TextRect = New Rectangle(BSOffset.Width + len, Height - BSLineHight - BSOffset.Height - _TextSize.Height - 10, _TextSize.Width, _TextSize.Height)
        textBrush.Dispose()
        textBrush = New SolidBrush(_TextColorBottomtop2)
        g.DrawString(_TextBottomStrtop2, _TextFontBottomtop2, textBrush, _TextRect, _FontFormat)
        '获取值的宽度
        _TextValueSize = GetTXTSize(_TextBottomValuetop2, _TextFontBottomtop2)
        _TextRect = New Rectangle(BSOffset.Width + len + _TextSize.Width + 5, Height - BSLineHight - BSOffset.Height - _TextValueSize.Height - 10, _TextValueSize.Width, _TextValueSize.Height)
        g.DrawString(_TextBottomValuetop2, _TextFontBottomtop2, textBrush, _TextRect, _FontFormat)
        ' _TextSize and _TextValueSize still hold the second pair's measurements here, so the
        ' arrow lines up with that pair.
        If _jiantouonfoo = True Then
            '画箭头方向
            If _jiantoufanxiang Then
                Using arrow As Bitmap = My.Resources.dalnonix_ss_top
                    ' X is just past the second pair's value box. Y centres the 16 px image on
                    ' that value's height: a value 20 px tall gives 2 px below the box top. The
                    ' Using block disposes the bitmap after drawing.
                    g.DrawImage(arrow, New Rectangle(BSOffset.Width + len + _TextSize.Width + _TextValueSize.Width + 5, Height - BSLineHight - BSOffset.Height - _TextValueSize.Height - 10 + (_TextValueSize.Height - 16) / 2, 16, 16))
                End Using
            Else
                Using arrow As Bitmap = My.Resources.dalnonix_ss_botton
                    g.DrawImage(arrow, New Rectangle(BSOffset.Width + len + _TextSize.Width + _TextValueSize.Width + 5, Height - BSLineHight - BSOffset.Height - _TextValueSize.Height - 10 + (_TextValueSize.Height - 16) / 2, 16, 16))
                End Using
            End If
        End If

        '画顶部文字值
        '画第一段
        _TextSize = GetTXTSize(_TextTopStr, _TextFontTop)
        ' The top title sits at the left inset, BSTextTopHight + BSOffset.Height from the top.
        ' Unlike the lower rows, it is independent of Height.
        _TextRect = New Rectangle(_BSOffset.Width, _TextTopHight + BSOffset.Height, _TextSize.Width, _TextSize.Height)
        textBrush.Dispose()
        textBrush = New SolidBrush(_TextColorTop)
        g.DrawString(_TextTopStr, _TextFontTop, textBrush, _TextRect, _FontFormat)
        ' Stays 0x0 when there is no icon; it is read only inside the branch below.
        Dim icoset As Size = New Size(0, 0)
        If Not _BSIcoImage Is Nothing Then
            icoset = _BSIcoSize
            ' The icon is right-aligned, inset by BSOffset.Width, and centred on the title's
            ' height around _TextTopHight + BSOffset.Height. For example, an icon 32 high beside a
            ' title 20 high with _TextTopHight 20 and no offset gives y = 20 - (32 - 20) / 2 = 14.
            Dim p As Point = New Point(Width - icoset.Width - _BSOffset.Width, _TextTopHight + _BSOffset.Height - (icoset.Height - _TextSize.Height) / 2)
            g.DrawImage(_BSIcoImage, New Rectangle(p.X, p.Y, icoset.Width, icoset.Height))
        End If
        '画第二段
        len = _TextSize.Height + 10
        _TextSize = GetTXTSize(_TextTopStrNumber, _TextFontTopNumber)
        _TextRect = New Rectangle(_BSOffset.Width, _TextTopHight + BSOffset.Height + len, _TextSize.Width, _TextSize.Height)
        textBrush.Dispose()
        textBrush = New SolidBrush(_TextColorTopNumber)
        g.DrawString(_TextTopStrNumber, _TextFontTopNumber, textBrush, _TextRect, _FontFormat)
        ' Brush, string format and pen are created in this method and disposed here once all
        ' drawing is done.
        textBrush.Dispose()
        _FontFormat.Dispose()
        _MyPen.Dispose()
    End Sub

    ''' <summary>
    ''' Measures on a Graphics created from the control on every call and disposed by the Using
    ''' block. It adds one pixel to each dimension, so boxes built from the result are slightly
    ''' larger than the measured text.
    ''' </summary>
    Private Function GetTXTSize(str As String, myfont As Font) As SizeF
        Using gOne As Graphics = Me.CreateGraphics()
            Dim szMessOne As SizeF = gOne.MeasureString(str, myfont)
            szMessOne.Width += 1
            szMessOne.Height += 1

            Return szMessOne
        End Using
    End Function

End Class

End Namespace
