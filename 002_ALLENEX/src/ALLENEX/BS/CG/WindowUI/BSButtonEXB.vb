' Draws a rounded button with its main Text on an upper line, a smaller BSmText string on a lower
' band, and an optional image in a side column chosen by TextImageRelation. Setters store colors,
' fonts, sizes or flags and call Invalidate, while the mouse, key and focus overrides move the
' shared _ControlState between Default, HeightLight and Focused. OnPaint runs DrawBackGround,
' which picks fill and border colors by state and adds the DrawHigBox band, then DrawContent,
' which places everything through CalculateRect. ResetRegion clips the window to the rounded
' outline, and a timer moves the dotted border's offset while BSRunDotted is True.
Imports System.ComponentModel
Imports System
Namespace ALLENEX.BS.CG.WindowUI
<ToolboxBitmap(GetType(System.Windows.Forms.Button))>
<DefaultEvent("Click")>
<Description("星河按钮控件增强型B左双文字加右图标")>
Public Class BSButtonEXB
    Inherits Button

#Region "属性"
    ''' <summary>
    ''' Preset palettes applied by the BSColorMode setter. None applies nothing, so the colors
    ''' already set stay as they are.
    ''' </summary>
    Public Enum BSCOLORTYPR
        None = 0
        QUEREN = 1
        QUXIAO = 2
        DELETE = 3
        GREEN = 4
        RED = 5
        YELLOW = 6
        BLUE = 7
    End Enum

    ''' <summary>
    ''' Chooses the border routine in DrawBackGround: Solid uses the inner-border routine, Dotted
    ''' uses the other routine, which also takes DottedOff.
    ''' </summary>
    Public Enum BSLINETYPR
        Solid = 0
        Dotted = 1
    End Enum


    ''' <summary>
    ''' The getter returns the last preset chosen, even if single colors were changed through their
    ''' own properties afterwards.
    ''' </summary>
    Private _BSColorMode As BSCOLORTYPR = BSCOLORTYPR.None
    <Category("DALNONIX"), Description("颜色显示的模板")>
    Public Property BSColorMode As BSCOLORTYPR
        Get
            Return _BSColorMode
        End Get
        Set(value As BSCOLORTYPR)
            _BSColorMode = value
            ' Each case writes the fill and border colors of all three states plus the three text
            ' colors through the public properties, so every assignment also invalidates; Windows
            ' merges those requests into one repaint.
            Select Case _BSColorMode
                Case BSCOLORTYPR.QUEREN
                    BSDefaultControlColorFirst = Color.FromArgb(24, 144, 255)
                    BSHeightLightControlColorFirst = Color.FromArgb(64, 169, 255)
                    BSFocusedControlColorFirst = Color.FromArgb(9, 109, 207)
                    BSLine_FocusedControlColorFirst = Color.FromArgb(9, 109, 207)
                    BSLine_HeightLightControlColorFirst = Color.FromArgb(64, 169, 255)
                    BSLine_DefaultControlColorFirst = Color.FromArgb(24, 144, 255)

                    BSDefaultControlColorSecond = Color.FromArgb(24, 144, 255)
                    BSHeightLightControlColorSecond = Color.FromArgb(64, 169, 255)
                    BSFocusedControlColorSecond = Color.FromArgb(9, 109, 207)
                    BSLine_FocusedControlColorSecond = Color.FromArgb(9, 109, 207)
                    BSLine_HeightLightControlColorSecond = Color.FromArgb(64, 169, 255)
                    BSLine_DefaultControlColorSecond = Color.FromArgb(24, 144, 255)


                    ' QUEREN keeps white text in every state, so its states differ only by fill
                    ' and border shades.
                    BSDefaultTxtColor = Color.FromArgb(255, 255, 255)
                    BSHeightLightTxtColor = Color.FromArgb(255, 255, 255)
                    BSFocusedTxtColor = Color.FromArgb(255, 255, 255)

                ' QUXIAO keeps a white face in every state and shows hover and press only through
                ' border and text colors, e.g. the border goes from 217,217,217 at rest to
                ' 64,169,255 on hover.
                Case BSCOLORTYPR.QUXIAO
                    BSDefaultControlColorFirst = Color.FromArgb(255, 255, 255)
                    BSHeightLightControlColorFirst = Color.FromArgb(255, 255, 255)
                    BSFocusedControlColorFirst = Color.FromArgb(255, 255, 255)
                    BSLine_FocusedControlColorFirst = Color.FromArgb(9, 109, 207)
                    BSLine_HeightLightControlColorFirst = Color.FromArgb(64, 169, 255)
                    BSLine_DefaultControlColorFirst = Color.FromArgb(217, 217, 217)

                    BSDefaultControlColorSecond = Color.FromArgb(255, 255, 255)
                    BSHeightLightControlColorSecond = Color.FromArgb(255, 255, 255)
                    BSFocusedControlColorSecond = Color.FromArgb(255, 255, 255)
                    BSLine_FocusedControlColorSecond = Color.FromArgb(9, 109, 207)
                    BSLine_HeightLightControlColorSecond = Color.FromArgb(64, 169, 255)
                    BSLine_DefaultControlColorSecond = Color.FromArgb(217, 217, 217)


                    BSDefaultTxtColor = Color.FromArgb(95, 95, 95)
                    BSHeightLightTxtColor = Color.FromArgb(64, 169, 255)
                    BSFocusedTxtColor = Color.FromArgb(9, 109, 207)

                Case BSCOLORTYPR.DELETE
                    BSDefaultControlColorFirst = Color.FromArgb(255, 255, 255)
                    BSFocusedControlColorFirst = Color.FromArgb(255, 255, 255)
                    BSHeightLightControlColorFirst = Color.FromArgb(255, 255, 255)
                    ' DELETE shows its red only at rest; hover and press use the same blue border
                    ' and text colors as QUXIAO.
                    BSLine_DefaultControlColorFirst = Color.FromArgb(245, 35, 48)
                    BSLine_FocusedControlColorFirst = Color.FromArgb(9, 109, 207)
                    BSLine_HeightLightControlColorFirst = Color.FromArgb(64, 169, 255)

                    BSDefaultControlColorSecond = Color.FromArgb(255, 255, 255)
                    BSFocusedControlColorSecond = Color.FromArgb(255, 255, 255)
                    BSHeightLightControlColorSecond = Color.FromArgb(255, 255, 255)
                    BSLine_DefaultControlColorSecond = Color.FromArgb(245, 35, 48)
                    BSLine_FocusedControlColorSecond = Color.FromArgb(9, 109, 207)
                    BSLine_HeightLightControlColorSecond = Color.FromArgb(64, 169, 255)

                    BSDefaultTxtColor = Color.FromArgb(245, 35, 48)
                    BSFocusedTxtColor = Color.FromArgb(9, 109, 207)
                    BSHeightLightTxtColor = Color.FromArgb(64, 169, 255)

                ' GREEN, RED, YELLOW and BLUE each use one darker border color for all three
                ' states and vary only the fill, with white text throughout.
                Case BSCOLORTYPR.GREEN
                    BSDefaultControlColorFirst = Color.FromArgb(7, 122, 9)
                    BSFocusedControlColorFirst = Color.FromArgb(5, 100, 5)
                    BSHeightLightControlColorFirst = Color.FromArgb(27, 142, 29)
                    BSLine_DefaultControlColorFirst = Color.FromArgb(5, 100, 5)
                    BSLine_FocusedControlColorFirst = Color.FromArgb(5, 100, 5)
                    BSLine_HeightLightControlColorFirst = Color.FromArgb(5, 100, 5)

                    BSDefaultControlColorSecond = Color.FromArgb(7, 122, 9)
                    BSFocusedControlColorSecond = Color.FromArgb(5, 100, 5)
                    BSHeightLightControlColorSecond = Color.FromArgb(27, 142, 29)
                    BSLine_DefaultControlColorSecond = Color.FromArgb(5, 100, 5)
                    BSLine_FocusedControlColorSecond = Color.FromArgb(5, 100, 5)
                    BSLine_HeightLightControlColorSecond = Color.FromArgb(5, 100, 5)

                    BSDefaultTxtColor = Color.FromArgb(255, 255, 255)
                    BSFocusedTxtColor = Color.FromArgb(255, 255, 255)
                    BSHeightLightTxtColor = Color.FromArgb(255, 255, 255)


                Case BSCOLORTYPR.RED
                    BSDefaultControlColorFirst = Color.FromArgb(246, 5, 0)
                    BSFocusedControlColorFirst = Color.FromArgb(206, 0, 0)
                    BSHeightLightControlColorFirst = Color.FromArgb(255, 35, 30)
                    BSLine_DefaultControlColorFirst = Color.FromArgb(206, 0, 0)
                    BSLine_FocusedControlColorFirst = Color.FromArgb(206, 0, 0)
                    BSLine_HeightLightControlColorFirst = Color.FromArgb(206, 0, 0)

                    BSDefaultControlColorSecond = Color.FromArgb(246, 5, 0)
                    BSFocusedControlColorSecond = Color.FromArgb(206, 0, 0)
                    BSHeightLightControlColorSecond = Color.FromArgb(255, 35, 30)
                    BSLine_DefaultControlColorSecond = Color.FromArgb(206, 0, 0)
                    BSLine_FocusedControlColorSecond = Color.FromArgb(206, 0, 0)
                    BSLine_HeightLightControlColorSecond = Color.FromArgb(206, 0, 0)

                    BSDefaultTxtColor = Color.FromArgb(255, 255, 255)
                    BSFocusedTxtColor = Color.FromArgb(255, 255, 255)
                    BSHeightLightTxtColor = Color.FromArgb(255, 255, 255)

                Case BSCOLORTYPR.YELLOW
                    BSDefaultControlColorFirst = Color.FromArgb(254, 169, 30)
                    BSFocusedControlColorFirst = Color.FromArgb(224, 119, 0)
                    BSHeightLightControlColorFirst = Color.FromArgb(255, 159, 20)
                    BSLine_DefaultControlColorFirst = Color.FromArgb(224, 119, 0)
                    BSLine_FocusedControlColorFirst = Color.FromArgb(224, 119, 0)
                    BSLine_HeightLightControlColorFirst = Color.FromArgb(224, 119, 0)

                    ' YELLOW is the only preset whose resting First and Second fill colors differ
                    ' (254,169,30 against 254,139,0); every other preset gives both ends the same
                    ' color.
                    BSDefaultControlColorSecond = Color.FromArgb(254, 139, 0)
                    BSFocusedControlColorSecond = Color.FromArgb(224, 119, 0)
                    BSHeightLightControlColorSecond = Color.FromArgb(255, 159, 20)
                    BSLine_DefaultControlColorSecond = Color.FromArgb(224, 119, 0)
                    BSLine_FocusedControlColorSecond = Color.FromArgb(224, 119, 0)
                    BSLine_HeightLightControlColorSecond = Color.FromArgb(224, 119, 0)

                    BSDefaultTxtColor = Color.FromArgb(255, 255, 255)
                    BSFocusedTxtColor = Color.FromArgb(255, 255, 255)
                    BSHeightLightTxtColor = Color.FromArgb(255, 255, 255)

                Case BSCOLORTYPR.BLUE
                    BSDefaultControlColorFirst = Color.FromArgb(65, 132, 188)
                    BSFocusedControlColorFirst = Color.FromArgb(25, 112, 168)
                    BSHeightLightControlColorFirst = Color.FromArgb(85, 152, 208)
                    BSLine_DefaultControlColorFirst = Color.FromArgb(25, 112, 168)
                    BSLine_FocusedControlColorFirst = Color.FromArgb(25, 112, 168)
                    BSLine_HeightLightControlColorFirst = Color.FromArgb(25, 112, 168)

                    BSDefaultControlColorSecond = Color.FromArgb(65, 132, 188)
                    BSFocusedControlColorSecond = Color.FromArgb(25, 112, 168)
                    BSHeightLightControlColorSecond = Color.FromArgb(85, 152, 208)
                    BSLine_DefaultControlColorSecond = Color.FromArgb(25, 112, 168)
                    BSLine_FocusedControlColorSecond = Color.FromArgb(25, 112, 168)
                    BSLine_HeightLightControlColorSecond = Color.FromArgb(25, 112, 168)

                    BSDefaultTxtColor = Color.FromArgb(255, 255, 255)
                    BSFocusedTxtColor = Color.FromArgb(255, 255, 255)
                    BSHeightLightTxtColor = Color.FromArgb(255, 255, 255)
            End Select
            ' This final repaint is the only effect of choosing None, which writes no colors.
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Fill for the Default state. The two colors and both Single arrays are handed to
    ''' GDIHelper.FillRectangle together with BSGradientAngle; the two properties below expose only
    ''' the colors.
    ''' </summary>
    Private DefaultControlColor As New GradientColor(Color.FromArgb(24, 144, 255), Color.FromArgb(24, 144, 255), New Single() {0.0F, 0.15F, 0.05F, 0.2F, 0.6F, 0.8F, 0.85F}, New Single() {0.0F, 0.2F, 0.4F, 0.6F, 0.8F, 0.9F, 1.0F})
    <Category("DALNONIX"), Description("默认按钮起始颜色")>
    Public Property BSDefaultControlColorFirst As Color
        Get
            Return DefaultControlColor.First
        End Get
        Set(color As Color)
            DefaultControlColor.First = color
            Invalidate()
        End Set
    End Property
    <Category("DALNONIX"), Description("默认按钮结束颜色")>
    Public Property BSDefaultControlColorSecond As Color
        Get
            Return DefaultControlColor.Second
        End Get
        Set(color As Color)
            DefaultControlColor.Second = color
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Fill for the HeightLight state, which is set when the pointer enters and again when the left
    ''' button is released.
    ''' </summary>
    Private HeightLightControlColor As New GradientColor(Color.FromArgb(64, 169, 255), Color.FromArgb(64, 169, 255), New Single() {0.0F, 0.7F, 1.5F}, New Single() {0.0F, 0.6F, 1.0F})
    <Category("DALNONIX"), Description("进入高亮按钮起始颜色")>
    Public Property BSHeightLightControlColorFirst As Color
        Get
            Return HeightLightControlColor.First
        End Get
        Set(color As Color)
            HeightLightControlColor.First = color
            Invalidate()
        End Set
    End Property
    <Category("DALNONIX"), Description("进入高亮按钮结束颜色")>
    Public Property BSHeightLightControlColorSecond As Color
        Get
            Return HeightLightControlColor.Second
        End Get
        Set(color As Color)
            HeightLightControlColor.Second = color
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Fill for the Focused state, which lasts while the left mouse button or Space is held down.
    ''' </summary>
    Private FocusedControlColor As New GradientColor(Color.FromArgb(9, 109, 207), Color.FromArgb(9, 109, 207), New Single() {0.2F, 0.6F, 0.8F, 0.4F, 0.2F}, New Single() {0.0F, 0.3F, 0.6F, 0.8F, 1.0F})
    <Category("DALNONIX"), Description("按下按钮起始颜色")>
    Public Property BSFocusedControlColorFirst As Color
        Get
            Return FocusedControlColor.[First]
        End Get
        Set(color As Color)
            FocusedControlColor.[First] = color
            Invalidate()
        End Set
    End Property
    <Category("DALNONIX"), Description("按下按钮结束颜色")>
    Public Property BSFocusedControlColorSecond As Color
        Get
            Return FocusedControlColor.Second
        End Get
        Set(color As Color)
            FocusedControlColor.Second = color
            Invalidate()
        End Set
    End Property

    ''外框线条颜色
    Dim Line_DefaultControlColor As New GradientColor(Color.FromArgb(24, 144, 255), Color.FromArgb(24, 144, 255), New Single() {0.0F, 0.15F, 0.05F, 0.2F, 0.6F, 0.8F, 0.85F}, New Single() {0.0F, 0.2F, 0.4F, 0.6F, 0.8F, 0.9F, 1.0F})
    ''' <summary>
    ''' DrawBackGround strokes the border with the Second color of the current state's Line_
    ''' gradient and the width in BSOutLineWidth.
    ''' </summary>
    <Category("DALNONIX"), Description("默认按钮外边框起始颜色")>
    Public Property BSLine_DefaultControlColorFirst As Color
        Get
            Return Line_DefaultControlColor.[First]
        End Get
        Set(color As Color)
            Line_DefaultControlColor.[First] = color
            Invalidate()
        End Set
    End Property
    <Category("DALNONIX"), Description("默认按钮外边框结束颜色")>
    Public Property BSLine_DefaultControlColorSecond As Color
        Get
            Return Line_DefaultControlColor.Second
        End Get
        Set(color As Color)
            Line_DefaultControlColor.Second = color
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Border gradient for the HeightLight state; its arrays match those of
    ''' HeightLightControlColor.
    ''' </summary>
    Dim Line_HeightLightControlColor As New GradientColor(Color.FromArgb(64, 169, 255), Color.FromArgb(64, 169, 255), New Single() {0.0F, 0.7F, 1.5F}, New Single() {0.0F, 0.6F, 1.0F})
    <Category("DALNONIX"), Description("进入高亮按钮外边框起始颜色")>
    Public Property BSLine_HeightLightControlColorFirst As Color
        Get
            Return Line_HeightLightControlColor.First
        End Get
        Set(color As Color)
            Line_HeightLightControlColor.First = color
            Invalidate()
        End Set
    End Property
    <Category("DALNONIX"), Description("进入高亮按钮外边框结束颜色")>
    Public Property BSLine_HeightLightControlColorSecond As Color
        Get
            Return Line_HeightLightControlColor.Second
        End Get
        Set(color As Color)
            Line_HeightLightControlColor.Second = color
            Invalidate()
        End Set
    End Property
    Dim Line_FocusedControlColor As New GradientColor(Color.FromArgb(9, 109, 207), Color.FromArgb(9, 109, 207), New Single() {0.2F, 0.6F, 0.8F, 0.4F, 0.2F}, New Single() {0.0F, 0.3F, 0.6F, 0.8F, 1.0F})
    <Category("DALNONIX"), Description("按下按钮外边框起始颜色")>
    Public Property BSLine_FocusedControlColorFirst As Color
        Get
            Return Line_FocusedControlColor.[First]
        End Get
        Set(color As Color)
            Line_FocusedControlColor.[First] = color
            Invalidate()
        End Set
    End Property
    <Category("DALNONIX"), Description("按下按钮外边框结束颜色")>
    Public Property BSLine_FocusedControlColorSecond As Color
        Get
            Return Line_FocusedControlColor.Second
        End Get
        Set(color As Color)
            Line_FocusedControlColor.Second = color
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Grey used for both strings whenever Enabled is False, whatever _ControlState holds; no
    ''' property exposes it.
    ''' </summary>
    Private DisabledTxtColor As Color = Color.FromArgb(159, 159, 159)

    Private OutLineType As BSLINETYPR = BSLINETYPR.Solid
    <Browsable(True), Category("DALNONIX"), Description("外框直线类型：实线 虚线")>
    Public Property BSOutLineType As BSLINETYPR
        Get
            Return OutLineType
        End Get
        Set(value As BSLINETYPR)
            OutLineType = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Pen width passed to both border routines in DrawBackGround.
    ''' </summary>
    Private OutLineWidth As Single = 1.0F
    <Browsable(True), Category("DALNONIX"), Description("外框线条宽度")>
    Public Property BSOutLineWidth As Single
        Get
            Return OutLineWidth
        End Get
        Set(value As Single)
            OutLineWidth = value
            Invalidate()
        End Set
    End Property

    Private DefaultTxtColor As Color = Color.FromArgb(255, 255, 255)
    <Category("DALNONIX"), Description("默认按钮文字颜色")>
    Public Property BSDefaultTxtColor As Color
        Get
            Return DefaultTxtColor
        End Get
        Set(value As Color)
            DefaultTxtColor = value
            Invalidate()
        End Set
    End Property

    Private HeightLightTxtColor As Color = Color.FromArgb(255, 255, 255)
    <Category("DALNONIX"), Description("进入按钮文字颜色")>
    Public Property BSHeightLightTxtColor As Color
        Get
            Return HeightLightTxtColor
        End Get
        Set(value As Color)
            HeightLightTxtColor = value
            Invalidate()
        End Set
    End Property

    Private FocusedTxtColor As Color = Color.FromArgb(255, 255, 255)
    <Category("DALNONIX"), Description("按下按钮文字颜色")>
    Public Property BSFocusedTxtColor As Color
        Get
            Return FocusedTxtColor
        End Get
        Set(value As Color)
            FocusedTxtColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Default is black at alpha 30. DrawHigBox lays it over the lower band after the state's fill,
    ''' so the band under BSmText comes out slightly darker than the rest of the face.
    ''' </summary>
    Private HigBoxColor As Color = Color.FromArgb(30, 0, 0, 0)
    <Category("DALNONIX"), Description("高光box的颜色")>
    Public Property BSHigBoxColor As Color
        Get
            Return HigBoxColor
        End Get
        Set(value As Color)
            HigBoxColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Drives the dotted-border animation. It ticks every 100 ms, as set in the constructor, but
    ''' only while BSRunDotted keeps it enabled.
    ''' </summary>
    Private mTime As New Timer
    ''' <summary>
    ''' Dash offset passed to the dotted-border routine; BeginTime keeps it between 0 and 29.
    ''' </summary>
    Dim DottedOff As Single = 0
    Private RunDotted As Boolean = False
    <Browsable(True), Category("DALNONIX"), Description("是否显示流动的虚线")>
    Public Property BSRunDotted As Boolean
        Get
            Return RunDotted
        End Get
        Set(value As Boolean)
            RunDotted = value
            ' The timer follows the flag directly. Turning it off freezes DottedOff at its current
            ' value rather than resetting it, and the movement only shows when BSOutLineType is
            ' Dotted.
            mTime.Enabled = RunDotted
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Angle passed to GDIHelper.FillRectangle for the fill in every state.
    ''' </summary>
    Dim mGradientAngle As Single = 90
    <Browsable(True), Category("DALNONIX"), Description("渐变方向线的角度（以 X 轴的顺时针角度计算）。")>
    Public Property BSGradientAngle As Single
        Get
            Return mGradientAngle
        End Get
        Set(value As Single)
            mGradientAngle = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Font for BSmText in the lower band; the upper line uses the inherited Font.
    ''' </summary>
    Dim mFont As Font = New Font("微软雅黑", 8)
    <Browsable(True), Category("DALNONIX"), Description("小字体的字体样式")>
    Public Property BSmFont() As Font
        Get
            Return mFont
        End Get
        Set(value As Font)
            mFont = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Drawn in the lower band with BSmFont, in the same color and alignment as Text.
    ''' </summary>
    Dim mText As String = ""
    <Description("小字体显示文本"), Category("DALNONIX"), Browsable(True)>
    Public Property BSmText() As String
        Get
            Return mText
        End Get
        Set(value As String)
            mText = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Used both for the window region in ResetRegion and for the painted face and band paths.
    ''' </summary>
    Dim _CornerRadius As Integer = 2
    <Description("圆角的半径值"), DefaultValue(2), Category("DALNONIX")>
    Public Property CornerRadius() As Integer
        Get
            Return _CornerRadius
        End Get
        Set(value As Integer)
            ' ResetRegion runs before Invalidate so the next paint is already clipped by the new
            ' outline.
            _CornerRadius = value
            ResetRegion()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gap in pixels applied around and between the rectangles in CalculateRect.
    ''' </summary>
    Dim _Margin As Integer = 10
    ''' <summary>
    ''' Width divided by imgbili gives the image column, e.g. 120 / 4 = 30 pixels.
    ''' </summary>
    Dim imgbili As Single = 4 '图片的比例
    ''' <summary>
    ''' Height divided by txtbili gives the lower band used by CalculateRect and DrawHigBox, e.g. 40
    ''' / 3 = 13.33, which becomes 13 when stored in a Rectangle.
    ''' </summary>
    Dim txtbili As Single = 3 'txt文字的比例
    ''' <summary>
    ''' The image is stretched to this size when drawn, whatever its own dimensions. Changing it
    ''' only repaints, because CalculateRect reads it on each paint.
    ''' </summary>
    Dim _ImageSize As Size = New Size(16, 16)
    <Description("图标大小"), DefaultValue(GetType(Size), "16,16"), Category("DALNONIX"), Browsable(True)>
    Public Property ImageSize() As Size
        Get
            Return _ImageSize
        End Get
        Set(value As Size)
            _ImageSize = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Hides the base Image only to add a repaint on set; the image itself stays stored in the base
    ''' Button.
    ''' </summary>
    <Description("图标"), Category("DALNONIX"), Browsable(True)>
    Public Overloads Property Image() As Image
        Get
            Return MyBase.Image
        End Get
        Set(value As Image)
            MyBase.Image = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to the base; CalculateRect and DrawContent read it to pick the
    ''' layout and the text alignment.
    ''' </summary>
    <Browsable(True), Category("DALNONIX"), Description("文字和图标的对其方式"), DefaultValue(GetType(TextImageRelation), "ImageBeforeText")>
    Public Overloads Property TextImageRelation() As TextImageRelation
        Get
            Return MyBase.TextImageRelation
        End Get
        Set(value As TextImageRelation)
            MyBase.TextImageRelation = value
        End Set
    End Property

    ''' <summary>
    ''' BackColor, TextAlign and ImageAlign are hidden from the designer and read-only through this
    ''' type, so assigning them on a variable of this type does not compile; code holding the
    ''' control as a Button still reaches the base setters.
    ''' </summary>
    <Browsable(False)>
    Public Overloads ReadOnly Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
    End Property

    <Browsable(False)>
    Public Overloads ReadOnly Property TextAlign() As ContentAlignment
        Get
            Return MyBase.TextAlign
        End Get
    End Property

    <Browsable(False)>
    Public Overloads ReadOnly Property ImageAlign() As ContentAlignment
        Get
            Return MyBase.ImageAlign
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Visual state read by DrawBackGround and DrawContent; only the mouse, key and focus overrides
    ''' below change it.
    ''' </summary>
    Private _ControlState As EnumControlState = EnumControlState.[Default]
    Public Sub New()
        ' UserPaint with AllPaintingInWmPaint puts all drawing in OnPaint, and double buffering
        ' keeps the timer's repaints every 100 ms from flickering. ResizeRedraw repaints the whole
        ' face after a size change, and SupportsTransparentBackColor lets BackColor carry alpha.
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Set on the base directly to match the DefaultValue declared on the TextImageRelation
        ' property.
        MyBase.TextImageRelation = TextImageRelation.ImageBeforeText
        Size = New Size(100, 28)
        ' Builds the region for the 100 x 28 start size; OnResize and OnCreateControl rebuild it
        ' later.
        ResetRegion()
        Cursor = Cursors.Hand
        mTime.Interval = 100
        ' The handler is attached once here; the timer stays disabled until BSRunDotted turns it
        ' on.
        AddHandler mTime.Tick, AddressOf BeginTime
    End Sub

    ''' <summary>
    ''' Advances the dash offset by one per tick and wraps it: 29 becomes 30 and is reset to 0, so
    ''' the pattern repeats every 30 ticks, 3 seconds at 100 ms.
    ''' </summary>
    Private Sub BeginTime()
        DottedOff = DottedOff + 1
        If DottedOff = 30 Then DottedOff = 0
        Invalidate()
    End Sub

    ''' <summary>
    ''' Pointer entry always shows the hover look, even if Space is being held at that moment.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        _ControlState = EnumControlState.HeightLight
        Invalidate()
    End Sub

    ''' <summary>
    ''' Only the left button presses the face; other buttons keep the current look.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = MouseButtons.Left Then
            _ControlState = EnumControlState.Focused
            Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Leaving resets to Default even with the left button still down, so the pressed look does not
    ''' stay after dragging off.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        _ControlState = EnumControlState.[Default]
        Invalidate()
    End Sub

    ''' <summary>
    ''' Release returns to HeightLight rather than Default, taking the pointer to be still over the
    ''' control.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = MouseButtons.Left Then
            _ControlState = EnumControlState.HeightLight
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Space shows the pressed look, as it is the key that makes the base Button click.
        If e.KeyCode = Keys.Space Then
            _ControlState = EnumControlState.Focused
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
        MyBase.OnKeyUp(e)
        If e.KeyCode = Keys.Space Then
            ' Releasing Space goes back to the default look, not to the highlight used after a
            ' mouse release. The base Button raises Click for the key itself.
            _ControlState = EnumControlState.[Default]
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        ' Gaining focus only repaints; the state stays as it was.
        MyBase.OnGotFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        ' Losing focus clears a pressed or hover look, e.g. when Tab moves away while Space is
        ' held.
        _ControlState = EnumControlState.[Default]
        Invalidate()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' Only the region is rebuilt here; the ResizeRedraw style already triggers the repaint.
        ResetRegion()
    End Sub

    Protected Overrides Sub OnCreateControl()
        ' The region is rebuilt once the handle exists, in case the size changed before that.
        MyBase.OnCreateControl()
        ResetRegion()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The base paint runs first and the background is painted over it, so DrawBackGround and
        ' DrawContent start from the control's background rather than the stock Button face.
        MyBase.OnPaint(e)
        MyBase.OnPaintBackground(e)
        Dim g As Graphics = e.Graphics
        DrawBackGround(g)
        DrawContent(g)
    End Sub

#Region "绘制背景"
    ''' <summary>
    ''' Fills the inset rounded path with the current state's gradient, lays the DrawHigBox band on
    ''' it, and then draws the border with the routine chosen by BSOutLineType.
    ''' </summary>
    Private Sub DrawBackGround(g As Graphics)
        GDIHelper.InitializeGraphics(g)
        ' Inset by one pixel on each side; for a 120 x 40 control this gives (1, 1, 117, 37).
        Dim rect = New Rectangle(1, 1, Width - 3, Height - 3) ''内边框

        Dim path = New RoundRectangle(rect, New CornerRadius(_CornerRadius))
        Select Case _ControlState
            Case EnumControlState.[Default]
                ' With FlatStyle.Flat the resting state draws nothing over the background, while
                ' hover and press still draw fill, band and border.
                If FlatStyle <> FlatStyle.Flat Then
                    GDIHelper.FillRectangle(g, path, DefaultControlColor, BSGradientAngle)
                    DrawHigBox(g)
                    If BSOutLineType = BSLINETYPR.Solid Then
                        GDIHelper.DrawPathInnerBorder(g, path, Line_DefaultControlColor.Second, BSOutLineWidth)
                    Else
                        ' DottedOff shifts the dash pattern, so while the timer runs each repaint
                        ' moves the dashes.
                        GDIHelper.DrawPathOuterBorderXuXian(g, path, Line_DefaultControlColor.Second, BSOutLineWidth, DottedOff)
                    End If

                End If
            Case EnumControlState.HeightLight
                GDIHelper.FillRectangle(g, path, HeightLightControlColor, BSGradientAngle)
                DrawHigBox(g)
                If BSOutLineType = BSLINETYPR.Solid Then
                    GDIHelper.DrawPathInnerBorder(g, path, Line_HeightLightControlColor.Second, BSOutLineWidth)
                Else
                    GDIHelper.DrawPathOuterBorderXuXian(g, path, Line_HeightLightControlColor.Second, BSOutLineWidth, DottedOff)
                End If
            Case EnumControlState.Focused
                GDIHelper.FillRectangle(g, path, FocusedControlColor, BSGradientAngle)
                DrawHigBox(g)
                If BSOutLineType = BSLINETYPR.Solid Then
                    GDIHelper.DrawPathInnerBorder(g, path, Line_FocusedControlColor.Second, BSOutLineWidth)
                Else
                    GDIHelper.DrawPathOuterBorderXuXian(g, path, Line_FocusedControlColor.Second, BSOutLineWidth, DottedOff)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds the lower band from txtbili. For 120 x 40, Y = 40 - 13.33 = 26.67, stored as 27, and
    ''' the height is 13.33 - 3 = 10.33, stored as 10, giving (1, 27, 117, 10) with the same corner
    ''' radius as the face.
    ''' </summary>
    Private Sub DrawHigBox(g As Graphics)
        Dim rect = New Rectangle(1, Height - Height / txtbili, Width - 3, Height / txtbili - 3) ''内边框
        Dim path = New RoundRectangle(rect, New CornerRadius(_CornerRadius))
        ' Both gradient ends are BSHigBoxColor, and each array holds a single element.
        Dim color = New GradientColor(BSHigBoxColor, BSHigBoxColor, New Single(0) {}, New Single(0) {})
        GDIHelper.FillRectangleButtonEXB1(g, path, color)
    End Sub


    ''' <summary>
    ''' Draws the image first, then both strings over it in one color chosen from Enabled and
    ''' _ControlState.
    ''' </summary>
    Private Sub DrawContent(g As Graphics)
        Dim imgRct As Rectangle
        Dim txtRct As Rectangle
        Dim txtRct2 As Rectangle ''第二个文字位置..直接画
        ' The rectangles are recomputed on every paint from the current size, image, Font and
        ' Text.
        CalculateRect(imgRct, txtRct, txtRct2)
        ''计算图片位置
        ''计算文字位置
        ''取得文字颜色
        If Not IsNothing(Image) Then
            ' The whole image is scaled to ImageSize.
            g.DrawImage(Image, imgRct)
        End If
        ' A disabled control always uses the grey in DisabledTxtColor, whatever the state. ForeColor
        ' applies only if the state is none of the three handled below.
        Dim textColor As Color = If(Me.Enabled, ForeColor, DisabledTxtColor) ''默认颜色
        ' Each handled state replaces the ForeColor fallback with its own text color, or with the
        ' grey when disabled.
        Select Case _ControlState
            Case EnumControlState.[Default]
                textColor = If(Me.Enabled, DefaultTxtColor, DisabledTxtColor)
            Case EnumControlState.HeightLight
                textColor = If(Me.Enabled, HeightLightTxtColor, DisabledTxtColor)
            Case EnumControlState.Focused
                textColor = If(Me.Enabled, FocusedTxtColor, DisabledTxtColor)
        End Select

        ' Both strings share one set of flags: ImageAboveText and ImageBeforeText align them to
        ' the right edge of their rectangles, the other three align them left, and all are
        ' centered vertically.
        Select Case TextImageRelation
            Case TextImageRelation.Overlay
                TextRenderer.DrawText(g, Text, Font, txtRct, textColor, TextFormatFlags.VerticalCenter)
                TextRenderer.DrawText(g, BSmText, BSmFont, txtRct2, textColor, TextFormatFlags.VerticalCenter)
            Case TextImageRelation.ImageAboveText
                TextRenderer.DrawText(g, Text, Font, txtRct, textColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
                TextRenderer.DrawText(g, BSmText, BSmFont, txtRct2, textColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            Case TextImageRelation.ImageBeforeText
                TextRenderer.DrawText(g, Text, Font, txtRct, textColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
                TextRenderer.DrawText(g, BSmText, BSmFont, txtRct2, textColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            Case TextImageRelation.TextAboveImage
                TextRenderer.DrawText(g, Text, Font, txtRct, textColor, TextFormatFlags.VerticalCenter)
                TextRenderer.DrawText(g, BSmText, BSmFont, txtRct2, textColor, TextFormatFlags.VerticalCenter)
            Case TextImageRelation.TextBeforeImage
                TextRenderer.DrawText(g, Text, Font, txtRct, textColor, TextFormatFlags.VerticalCenter)
                TextRenderer.DrawText(g, BSmText, BSmFont, txtRct2, textColor, TextFormatFlags.VerticalCenter)
        End Select
    End Sub

    ''' <summary>
    ''' Fills the three ByRef rectangles for the image, the upper text and the lower text. The upper
    ''' line starts below the top margin and ends where the lower band of Height / txtbili begins.
    ''' With an image, the five TextImageRelation values reduce to two layouts: a left image column
    ''' for ImageAboveText and ImageBeforeText, a right column for the other three.
    ''' </summary>
    Private Sub CalculateRect(ByRef imageRect As Rectangle, ByRef textRect As Rectangle, ByRef textRectmin As Rectangle)
        imageRect = Rectangle.Empty
        textRect = Rectangle.Empty
        textRectmin = Rectangle.Empty
        If Image Is Nothing Then
            ' Without an image both strings span the width between the margins; for 120 x 40,
            ' textRect is (10, 10, 100, 17) and textRectmin is (10, 27, 100, 13).
            textRect = New Rectangle(_Margin, _Margin, Width - _Margin * 2, Height - Height / txtbili - _Margin)
            textRectmin = New Rectangle(_Margin, Height - Height / txtbili, Width - _Margin * 2, Height / txtbili)
        Else
            ' Measured only to cap the upper text width in the right-column layouts.
            Dim textSize As Size = TextRenderer.MeasureText(Text, Font) '第一段文字的长度

            ' jLg is the measured width capped at the room left of the image column. For width
            ' 120, tuW = 120 - 30 - 30 = 60, so text measured at 80 gets 60 and text measured at
            ' 45 keeps 45.
            Dim tuW As Integer = Width - Width / imgbili - _Margin * 3
            Dim wzW = textSize.Width
            Dim jLg = If(wzW >= tuW, tuW, wzW)

            ' In the right-column layouts the lower text runs between the margins under the image
            ' column, 100 pixels for width 120.
            Dim textWidth23 As Integer = Width - _Margin * 2

            Select Case TextImageRelation
                '可接收的 Me.TextImageRelation 值包括：Overlay、ImageAboveText、ImageBeforeText、TextAboveImage 和 TextBeforeImage
                Case TextImageRelation.Overlay
                    ' The image is centered on a point one eighth of the width in from the right,
                    ' less the margin. For 120 x 40, X = 120 - 15 - 8 - 10 = 87 and Y = (26.67 -
                    ' 16) / 2 = 5.33, stored as 5, giving (87, 5, 16, 16).
                    imageRect = New Rectangle(Width - Width / imgbili / 2 - _ImageSize.Width / 2 - _Margin, (Height - Height / txtbili - _ImageSize.Height) / 2, _ImageSize.Width, _ImageSize.Height)
                    textRect = New Rectangle(_Margin, _Margin, jLg, Height - Height / txtbili - _Margin)
                    textRectmin = New Rectangle(_Margin, Height - Height / txtbili, textWidth23, Height / txtbili)
                Case TextImageRelation.ImageAboveText
                    ' Left column: the image is centered in the first Width / imgbili pixels and
                    ' shifted by the margin. For 120 x 40, X = (30 - 16) / 2 + 10 = 17, so the
                    ' image ends at 33, the upper text is (43, 10, 67, 17) and the lower text is
                    ' (43, 27, 77, 13).
                    imageRect = New Rectangle((Width / imgbili - _ImageSize.Width) / 2 + _Margin, (Height - Height / txtbili - _ImageSize.Height) / 2, _ImageSize.Width, _ImageSize.Height)
                    textRect = New Rectangle(imageRect.Right + _Margin, _Margin, Width - imageRect.Right - _Margin * 2, Height - Height / txtbili - _Margin)
                    textRectmin = New Rectangle(imageRect.Right + _Margin, (Height - Height / txtbili), Width - imageRect.Right - _Margin, Height / txtbili)
                Case TextImageRelation.ImageBeforeText
                    imageRect = New Rectangle((Width / imgbili - _ImageSize.Width) / 2 + _Margin, (Height - Height / txtbili - _ImageSize.Height) / 2, _ImageSize.Width, _ImageSize.Height)
                    textRect = New Rectangle(imageRect.Right + _Margin, _Margin, Width - imageRect.Right - _Margin * 2, Height - Height / txtbili - _Margin)
                    textRectmin = New Rectangle(imageRect.Right + _Margin, (Height - Height / txtbili), Width - imageRect.Right - _Margin, Height / txtbili)
                Case TextImageRelation.TextAboveImage
                    imageRect = New Rectangle(Width - Width / imgbili / 2 - _ImageSize.Width / 2 - _Margin, (Height - Height / txtbili - _ImageSize.Height) / 2, _ImageSize.Width, _ImageSize.Height)
                    textRect = New Rectangle(_Margin, _Margin, jLg, Height - Height / txtbili - _Margin)
                    textRectmin = New Rectangle(_Margin, Height - Height / txtbili, textWidth23, Height / txtbili)
                Case TextImageRelation.TextBeforeImage
                    imageRect = New Rectangle(Width - Width / imgbili / 2 - _ImageSize.Width / 2 - _Margin, (Height - Height / txtbili - _ImageSize.Height) / 2, _ImageSize.Width, _ImageSize.Height)
                    textRect = New Rectangle(_Margin, _Margin, jLg, Height - Height / txtbili - _Margin)
                    textRectmin = New Rectangle(_Margin, Height - Height / txtbili, textWidth23, Height / txtbili)
            End Select

            ' Right-to-left mirrors the image and the upper text horizontally: X becomes Width -
            ' Right, so an image spanning 17 to 33 moves to X = 87. The lower text rectangle keeps
            ' its position.
            If RightToLeft = RightToLeft.Yes Then
                imageRect.X = Width - imageRect.Right
                textRect.X = Width - textRect.Right
            End If
        End If
    End Sub

#End Region
    
    ''' <summary>
    ''' Clips the control's window to the rounded outline, so the corners outside the path are
    ''' neither painted nor hit. The previous region is disposed before it is replaced. A radius of
    ''' zero or less removes the region, so the control is square again.
    ''' </summary>
    Private Sub ResetRegion()
        If _CornerRadius > 0 Then
            ' The region covers the full control from (0, 0), while the painted paths are inset by
            ' one pixel, so the drawn outline falls inside the clip.
            Dim rect = New Rectangle(Point.Empty, Size)
            Dim path = New RoundRectangle(rect, New CornerRadius(_CornerRadius))
            If Not (Region Is Nothing) Then
                Region.Dispose()
            End If

            Region = New Region(path.ToGraphicsBezierPath())
        Else
            Region = Nothing
        End If
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Disposing the timer stops further ticks, and with them the Invalidate calls from
        ' BeginTime.
        If disposing Then mTime.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class

End Namespace
