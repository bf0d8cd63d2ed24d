' Implements a bordered, optionally rounded text input control that hosts an inner TextEdit editor
' and paints its own background, border and optional left and right icons around it. Most public
' properties either forward to the inner editor or store a drawing setting and call Invalidate.
' Each OnPaint fills the background, picks a border from hover state, focus, line type and the
' regex result, draws the icons, and then lays the inner editor out between them. Focus, mouse and
' text events from the inner editor are wired in OnControlAdded, so the outer control raises its
' own events and repaints. A timer advances a dash offset to animate the dotted border, and an
' optional regular expression marks non-matching input with an error border and tooltip.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace ALLENEX.BS.CG.WindowUI
    <ToolboxBitmap(GetType(Panel))>
    <Description("百思控件文本输入框")>
    <DefaultEvent("TextChanged")>
    Public Class BSTextBoxEX
        Inherits Control
        ''' <summary>
        ''' Platform call into user32 used by SetWatermark to send a window message carrying a
        ''' string to the inner editor's handle.
        ''' </summary>
        <Runtime.InteropServices.DllImport("user32", EntryPoint:="SendMessageA", CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)>
        Public Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal lParam As String) As IntPtr
        End Function
        ''' <summary>
        ''' 外框直线类型：实线 虚线
        ''' </summary>
        Public Enum BSLINETYPR
            Solid
            Dotted
        End Enum
        ''' <summary>
        ''' BSInputType converts this enum to TextEdit.EditType and back by numeric value, so
        ''' members must stay in the same order as that enum; inserting or reordering members here
        ''' silently maps to a different input type.
        ''' </summary>
        Public Enum EditType
            BSCurrency
            BSDecimal
            BSSingle
            BSDouble
            BSSmallInteger
            BSInteger
            BSLargeInteger
            BSString
        End Enum
        ''' <summary>
        ''' Styles are set first so all painting goes through OnPaint with double buffering, and
        ''' ResizeRedraw makes every resize repaint and therefore re-run the inner editor layout.
        ''' ResetRegion runs while the corner radius is still 0, so no clipping region exists yet.
        ''' The inner editor is configured before Controls.Add, because adding it triggers
        ''' OnControlAdded, which attaches the hover, focus and text handlers.
        ''' </summary>
        Sub New()
            SetStyle(ControlStyles.UserPaint, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            SetStyle(ControlStyles.DoubleBuffer, True)
            SetStyle(ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Me._ControlState = EnumControlState.Default
            Me.Size = New Size(180, 30)
            ResetRegion()
            Me.Cursor = System.Windows.Forms.Cursors.IBeam
            ' The 100 ms tick drives BeginTime; the timer only starts when BSRunDotted is set to
            ' True.
            Me.mTime.Interval = 100
            AddHandler Me.mTime.Tick, AddressOf Me.BeginTime
            Me.TextBox.BorderStyle = BorderStyle.None
            ' Starts the inner editor at the full control width; DuiQiTextBox resizes it on the
            ' first paint.
            Me.TextBox.Size = New Size(Me.Width, Me.TextBox.Size.Height)
            AddHandler Me.TextBox.KeyPress, AddressOf _DownEnter
            AddHandler Me.TextBox.KeyUp, AddressOf _DownUp
            Me.Controls.Add(Me.TextBox)
        End Sub
        ''' <summary>
        ''' BSDownEnter and BSDownKeyUp pass on the inner editor as sender, not this control.
        ''' </summary>
        Public Event BSDownEnter As KeyPressEventHandler
        Public Event BSDownKeyUp As KeyEventHandler
        ''' <summary>
        ''' Forwards every key-up from the inner editor without filtering.
        ''' </summary>
        Private Sub _DownUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            RaiseEvent BSDownKeyUp(sender, e)
        End Sub
        Private Sub _DownEnter(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            ' Only Enter (a carriage return) raises BSDownEnter. The sender passed on is the inner box,
            ' not this control.
            If e.KeyChar = ControlChars.Cr Then
                RaiseEvent BSDownEnter(sender, e)
            End If
        End Sub
        ''' <summary>
        ''' The inner editor that owns the actual text, selection, length, password character and
        ''' input type; the properties of this control that read or write those values go straight
        ''' to it.
        ''' </summary>
        Private TextBox As New TextEdit
        Private _CornerRadius As Integer = 0
        ''' <summary>
        ''' Animation timer; disposed in Dispose.
        ''' </summary>
        Private mTime As New Timer
        ''' <summary>
        ''' Dash offset for the dotted border, cycling through 0 to 29 in steps of 1 as BeginTime
        ''' runs.
        ''' </summary>
        Private DottedOff As Single = 0.0F
        Private RunDotted As Boolean = False
        Private OutLineType As BSLINETYPR = BSLINETYPR.Solid
        ''' <summary>
        ''' Stored as Single but exposed as Integer through BSOutLineWidth.
        ''' </summary>
        Private OutLineWidth As Single = 1.0F
        Private LeftImageSize As New Size(16, 16)
        Private RightImageSize As New Size(16, 16)
        Private LeftImage As Image
        Private RightImage As Image
        ''' <summary>
        ''' Hover state that chooses the DrawBackGround branch; this code only ever sets Default or
        ''' HeightLight.
        ''' </summary>
        Private _ControlState As EnumControlState
        Private mOutLineColor As Color = Color.FromArgb(255, 192, 192, 192)
        Private mBackColor As Color = Color.FromArgb(255, 255, 255, 255)
        ''' <summary>
        ''' First is the inner border colour and Second the outer one, as drawn by DrawBackGround.
        ''' </summary>
        Private mFocusedColor As New GradientColor(Color.FromArgb(160, 30, 144, 255), Color.FromArgb(30, 144, 255), Nothing, Nothing)
        Private mErrColor As New GradientColor(Color.FromArgb(140, 245, 34, 45), Color.FromArgb(245, 34, 45), Nothing, Nothing)
        Private mFocusedLine As Boolean = False
        ''' <summary>
        ''' Tracks focus of the inner editor, set by its GotFocus and LostFocus handlers, not by the
        ''' outer control's own focus.
        ''' </summary>
        Private mIsFocused As Boolean = False
        ''' <summary>
        ''' Gap in pixels used by DuiQiTextBox and CalculateRect between the control edges and the
        ''' icons or editor.
        ''' </summary>
        Private m_Margin As Integer = 8
        ''' <summary>
        ''' Watermark text behind SelmeLix.
        ''' </summary>
        Private _Tooltip As String = ""
        Private mTooltip As New ToolTip
        Private mText As String = ""
        ''' <summary>
        ''' The inner editor receives this font only when BSFont is assigned; the constructor does
        ''' not apply it.
        ''' </summary>
        Private mFont As Font = New Font(MyLang.FONTSTYLE, 9)
        Private _BSRegexOnfoo As Boolean = False
        ''' <summary>
        ''' Starts as Nothing; while unset, Regex.IsMatch throws inside BSGoRegex, which then
        ''' reports no error, so enabling BSRegexOnfoo alone never shows the error border.
        ''' </summary>
        Private _BSRegexTxt As String
        Private _BSRegexTxtTooltip As String
        Private _BSRegexTxtTooltipTitle As String = MyLang.TOOLSTITLE
        ''' <summary>
        ''' 正则表达式框颜色
        ''' </summary>
        <Description("正则表达式框颜色")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSmErrColor As Color
            Set(value As Color)
                ' The setter derives Second from the new colour at alpha 245, so setting opaque
                ' (255, 200, 0, 0) stores First = (255, 200, 0, 0) and Second = (245, 200, 0, 0).
                ' The getter returns only First.
                mErrColor.First = value
                mErrColor.Second = Color.FromArgb(245, value.R, value.G, value.B)
                Invalidate()
            End Set
            Get
                Return mErrColor.First
            End Get
        End Property
        ''' <summary>
        ''' 正则表达式错误时显示的文本
        ''' </summary>
        <Description("正则表达式错误时提示的文本")>
        <Browsable(True)>
        <Category("DALNONIX")>
        Public Property BSRegexTxtTooltip As String
            Set(value As String)
                ' Only repaints; the tooltip text shown for an error is read again on the next
                ' TextChanged of the inner editor.
                _BSRegexTxtTooltip = value
                Invalidate()
            End Set
            Get
                Return _BSRegexTxtTooltip
            End Get
        End Property
        <Description("正则表达式错误时提示的标题")>
        <Browsable(True)>
        <DefaultValue("输入错误")>
        <Category("DALNONIX")>
        Public Property BSRegexTxtTooltipTitle As String
            Set(value As String)
                _BSRegexTxtTooltipTitle = value
                Invalidate()
            End Set
            Get
                Return _BSRegexTxtTooltipTitle
            End Get
        End Property
        ''' <summary>
        ''' 正则表达式
        ''' </summary>
        <Description("正则表达式")>
        <Browsable(True)>
        <Category("DALNONIX")>
        Public Property BSRegexTxt As String
            Set(value As String)
                ' Invalidate re-evaluates the border against the new pattern at once, but the
                ' error tooltip is only refreshed on the next text change.
                _BSRegexTxt = value
                Invalidate()
            End Set
            Get
                Return _BSRegexTxt
            End Get
        End Property
        ''' <summary>
        ''' 是否开启正则表达式
        ''' </summary>
        <Description("是否开启正则表达式")>
        <Browsable(True)>
        <Category("DALNONIX")>
        Public Property BSRegexOnfoo As Boolean
            Set(value As Boolean)
                _BSRegexOnfoo = value
                Invalidate()
            End Set
            Get
                Return _BSRegexOnfoo
            End Get
        End Property
        ''' <summary>
        ''' 设置允许的数据类型
        ''' </summary>
        <Browsable(True)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        <Description("设置允许的数据类型")>
        <Category("DALNONIX")>
        Public Property BSInputType As EditType
            Set(value As EditType)
                ' Numeric cast between two separate enums; see the member order rule on EditType.
                Me.TextBox.InputType = CType(value, TextEdit.EditType)
            End Set
            Get
                Return CType(Me.TextBox.InputType, EditType)
            End Get
        End Property
        ''' <summary>
        ''' Overloads hides the base property instead of overriding it, so the inner editor is
        ''' mirrored only when the property is set through this class's type; a Control-typed
        ''' reference sets only the base value.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        <Browsable(False)>
        <Category("DALNONIX")>
        Public Overloads Property RightToLeft() As RightToLeft
            Get
                Return MyBase.RightToLeft
            End Get
            Set(ByVal value As RightToLeft)
                MyBase.RightToLeft = value
                TextBox.RightToLeft = value
            End Set
        End Property

        ''' <summary>
        ''' Behaves exactly like the base property; the override only supplies designer attributes.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        <Browsable(True)>
        <Category("DALNONIX")>
        <Description("填充区域")>
        Public Overrides Property Dock() As DockStyle
            Get
                Return MyBase.Dock
            End Get
            Set(ByVal value As DockStyle)
                MyBase.Dock = value
            End Set
        End Property
        ''' <summary>
        ''' 最大输入的长度
        ''' </summary>
        <Description("最大输入字符数")>
        <DefaultValue(32767)>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSMaxLength() As Integer
            Get
                Return TextBox.MaxLength
            End Get
            Set(ByVal value As Integer)
                ' Zero and negative values are stored as 0, e.g. -5 becomes 0 on the inner editor.
                TextBox.MaxLength = If(value > 0, value, 0)
            End Set
        End Property
        ''' <summary>
        ''' 是否可以在文本中包含多行信息
        ''' </summary>
        <Description("是否支持多行输入")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        <DefaultValue(False)>
        Public Property BSMultiline() As Boolean
            Get
                Return TextBox.Multiline
            End Get
            Set(ByVal value As Boolean)
                TextBox.Multiline = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 密码字符，多行输入时无效
        ''' </summary>
        <Description("密码字符")>
        <DefaultValue("")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSPasswordChar() As Char
            Get
                Return TextBox.PasswordChar
            End Get
            Set(ByVal value As Char)
                TextBox.PasswordChar = value
            End Set
        End Property
        ''' <summary>
        ''' 是否启用只读模式
        ''' </summary>
        <Description("是否只读")>
        <DefaultValue(False)>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property [ReadOnly]() As Boolean
            Get
                Return TextBox.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                TextBox.ReadOnly = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 指示哪些滚动条应附加到控件上，多行输入时有效
        ''' </summary>
        <Description("多行输入时的滚动条显示")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        <DefaultValue(GetType(ScrollBars), "None")>
        Public Property BSScrollBars() As ScrollBars
            Get
                Return TextBox.ScrollBars
            End Get
            Set(ByVal value As ScrollBars)
                TextBox.ScrollBars = value
            End Set
        End Property
        ''' <summary>
        ''' 文本长度
        ''' </summary>
        <Description("文本长度")>
        <Browsable(False)>
        <Category("DALNONIX")>
        Public ReadOnly Property TextLength() As Integer
            Get
                Return TextBox.TextLength
            End Get
        End Property
        ''' <summary>
        ''' 获取或设置当前选定文本起始点的索引
        ''' </summary>
        <Description("选择文字的起始点")>
        <Browsable(False)>
        <Category("DALNONIX")>
        Public Property SelectionStart() As Integer
            Get
                Return TextBox.SelectionStart
            End Get
            Set(ByVal value As Integer)
                TextBox.SelectionStart = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置包含在控件中所选择文本的字符串
        ''' </summary>
        <Description("设置选择的文字内容")>
        <Browsable(False)>
        <Category("DALNONIX")>
        Public Property SelectedText() As String
            Get
                Return TextBox.SelectedText
            End Get
            Set(ByVal value As String)
                TextBox.SelectedText = value
            End Set
        End Property
        ''' <summary>
        ''' Shadowed like RightToLeft: the colour reaches the inner editor only when set through
        ''' this class's type.
        ''' </summary>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overloads Property ForeColor() As Color
            Get
                Return MyBase.ForeColor
            End Get
            Set(ByVal value As Color)
                MyBase.ForeColor = value
                TextBox.ForeColor = value
            End Set
        End Property
        ''' <summary>
        ''' 文本字体
        ''' </summary>
        <Description("字体")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSFont As Font
            Set(value As Font)
                ' Applies the font to the inner editor, whose height then feeds DuiQiTextBox's
                ' vertical centring on the next paint.
                mFont = value
                TextBox.Font = mFont
                Invalidate()
            End Set
            Get
                Return mFont
            End Get
        End Property
        ''' <summary>
        ''' 焦点外框
        ''' </summary>
        <Description("是否显示焦点外框线")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSFocusedLine As Boolean
            Set(value As Boolean)
                mFocusedLine = value
                Invalidate()
            End Set
            Get
                Return mFocusedLine
            End Get
        End Property
        ''' <summary>
        ''' 焦点外框颜色
        ''' </summary>
        <Description("焦点框颜色")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSFocusedColor As Color
            Set(value As Color)
                mFocusedColor.First = value
                ' Second is the same colour at alpha 120, e.g. (255, 30, 144, 255) gives (120, 30,
                ' 144, 255); DrawBackGround uses Second for the outer ring and First for the inner
                ' one.
                mFocusedColor.Second = Color.FromArgb(120, value.R, value.G, value.B)
                Invalidate()
            End Set
            Get
                Return mFocusedColor.First
            End Get
        End Property
        ''' <summary>
        ''' 圆角半径
        ''' </summary>
        <Description("圆角的半径值")>
        <DefaultValue(0)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSCornerRadius As Integer
            Get
                Return _CornerRadius
            End Get
            Set(value As Integer)
                ' Rebuilding the region is needed because it is the region, not the painting, that
                ' clips the control to rounded corners.
                _CornerRadius = value
                ResetRegion()
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 流动的虚线
        ''' </summary>
        <Description("是否显示流动的虚线")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSRunDotted As Boolean
            Get
                Return RunDotted
            End Get
            Set(value As Boolean)
                ' The timer runs while this is True regardless of BSOutLineType, though the offset
                ' is only used for the dotted border.
                RunDotted = value
                mTime.Enabled = RunDotted
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 外框线条类型
        ''' </summary>
        <Description("外框直线类型：实线 虚线")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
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
        ''' 外框线条宽度
        ''' </summary>
        <Description("外框线条宽度")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSOutLineWidth As Integer
            Get
                ' CInt rounds the stored Single; since the setter accepts only Integers, the value
                ' read back equals the value set.
                Return CInt(OutLineWidth)
            End Get
            Set(value As Integer)
                OutLineWidth = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 左图标大小
        ''' </summary>
        <Description("左图标大小")>
        <DefaultValue(GetType(Size), "16,16")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSLeftImageSize As Size
            Get
                Return LeftImageSize
            End Get
            Set(value As Size)
                LeftImageSize = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 左图标
        ''' </summary>
        <Description("左图标")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSLeftImage As Image
            Get
                Return LeftImage
            End Get
            Set(value As Image)
                LeftImage = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 右图标大小
        ''' </summary>
        <Description("右图标大小")>
        <DefaultValue(GetType(Size), "16,16")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSRightImageSize As Size
            Get
                Return RightImageSize
            End Get
            Set(value As Size)
                RightImageSize = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 右图标
        ''' </summary>
        <Description("右图标")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSRightImage As Image
            Get
                Return RightImage
            End Get
            Set(value As Image)
                RightImage = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 外框线条颜色
        ''' </summary>
        <Description("外框线条颜色")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSmOutLineColor As Color
            Set(value As Color)
                mOutLineColor = value
                Invalidate()
            End Set
            Get
                Return mOutLineColor
            End Get
        End Property

        ''' <summary>
        ''' 背景颜色
        ''' </summary>
        <Description("背景颜色")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSBackColor As Color
            Set(value As Color)
                mBackColor = value
                ' Also applied during every paint, where DrawBackGround may replace it with the
                ' disabled or read-only fill colour.
                TextBox.BackColor = value
                Invalidate()
            End Set
            Get
                Return mBackColor
            End Get
        End Property
        ''' <summary>
        ''' 边距
        ''' </summary>
        <Description("边距")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property BSMargin As Integer
            Set(value As Integer)
                m_Margin = value
                Invalidate()
            End Set
            Get
                Return m_Margin
            End Get
        End Property
        ''' <summary>
        ''' 提示文本
        ''' </summary>
        <Description("提示文本")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property [SelmeLix]() As String
            Get
                Return _Tooltip
            End Get
            Set(ByVal value As String)
                _Tooltip = value
                ' Sent to the inner editor straight away; reading its Handle creates the window
                ' handle first if it does not exist yet.
                SetWatermark(_Tooltip)
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' 文本框内容
        ''' </summary>
        <Description("文本")>
        <Browsable(True)>
        <Category("DALNONIX")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Property [BSText]() As String
            Get
                Return Me.TextBox.Text
            End Get
            Set(ByVal value As String)
                Me.TextBox.Text = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' Shadows the base Text with Overloads, so reads and writes through this class go to the
        ''' inner editor, while a Control-typed reference still reaches the base Text.
        ''' </summary>
        <Browsable(False)>
        Public Overloads Property Text As String
            Get
                Return Me.TextBox.Text
            End Get
            Set(ByVal value As String)
                Me.TextBox.Text = value
                Invalidate()
            End Set
        End Property
        ''' <summary>
        ''' Returns the base font, which is not the inner editor's font; BSFont is the one applied
        ''' to the text.
        ''' </summary>
        <Browsable(False)>
        Public Overloads ReadOnly Property [Font]() As Font
            Get
                Return MyBase.Font
            End Get
        End Property
        <Browsable(False)>
        Public Overloads ReadOnly Property BackgroundImage As Image
            Get
                Return MyBase.BackgroundImage
            End Get
        End Property
        ''' <summary>
        ''' Returns the base back colour only; painting uses BSBackColor or the disabled colour
        ''' instead.
        ''' </summary>
        <Browsable(False)>
        Public Overloads ReadOnly Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
        End Property
        ''' <summary>
        ''' Runs for every child added, including the inner editor from the constructor, so any
        ''' child's hover, focus and text changes feed the handlers below.
        ''' </summary>
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            Dim ctl As Control = e.Control
            AddHandler ctl.MouseLeave, AddressOf SubControlLeave
            AddHandler ctl.MouseEnter, AddressOf SubControlEnter
            AddHandler ctl.GotFocus, AddressOf SubControlGotFocus
            AddHandler ctl.LostFocus, AddressOf SubControlLostFocus
            AddHandler ctl.TextChanged, AddressOf SubControlTextChanged

            MyBase.OnControlAdded(e)
        End Sub
        ''' <summary>
        ''' Raises this control's TextChanged for each inner edit. The error tooltip is set only
        ''' when regex checking is on, the text is not empty and BSGoRegex reports a mismatch;
        ''' otherwise all tooltips are removed. Because the condition uses And rather than AndAlso,
        ''' BSGoRegex is evaluated on each call.
        ''' </summary>
        Public Sub SubControlTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If BSRegexOnfoo And TextBox.Text <> "" And BSGoRegex() Then
                ' Clearing first keeps only one tooltip text registered before it is set on both
                ' the editor and this control.
                mTooltip.RemoveAll()
                mTooltip.SetToolTip(Me.TextBox, BSRegexTxtTooltip)
                mTooltip.SetToolTip(Me, BSRegexTxtTooltip)
                Invalidate()
            Else
                mTooltip.RemoveAll()
                Invalidate()
            End If
        End Sub
        ''' <summary>
        ''' The flag drives the focus border in DrawBackGround, so a repaint follows each change.
        ''' </summary>
        Public Sub SubControlLostFocus(ByVal sender As Object, ByVal e As EventArgs)
            mIsFocused = False
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
        Public Sub SubControlGotFocus(ByVal sender As Object, ByVal e As EventArgs)
            mIsFocused = True
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub
        ''' <summary>
        ''' When the pointer leaves the inner editor but is still over this control's client area,
        ''' the hover state is kept; only a real exit resets it and raises MouseLeave.
        ''' </summary>
        Public Sub SubControlLeave(ByVal sender As Object, ByVal e As EventArgs)
            If Not RectangleToScreen(ClientRectangle).Contains(MousePosition) Then
                Me._ControlState = EnumControlState.Default

                MyBase.OnMouseLeave(e)
                Invalidate()
            End If
        End Sub
        ''' <summary>
        ''' Highlight is set only if the pointer, in screen coordinates, is inside this control's
        ''' client rectangle.
        ''' </summary>
        Public Sub SubControlEnter(ByVal sender As Object, ByVal e As EventArgs)
            If RectangleToScreen(ClientRectangle).Contains(MousePosition) Then
                Me._ControlState = EnumControlState.HeightLight
                MyBase.OnMouseEnter(e)
                Invalidate()
            End If
        End Sub
        ''' <summary>
        ''' Moving from this control onto the inner editor also raises MouseLeave here; the screen
        ''' check keeps the highlight and suppresses the base MouseLeave event in that case.
        ''' </summary>
        Protected Overrides Sub OnMouseLeave(e As EventArgs)

            If Not RectangleToScreen(ClientRectangle).Contains(MousePosition) Then
                Me._ControlState = EnumControlState.Default

                MyBase.OnMouseLeave(e)
                Invalidate()
            End If

        End Sub

        ''' <summary>
        ''' Clicks on the margins or icons pass focus to the inner editor, so the user can type
        ''' right away.
        ''' </summary>
        Private Sub BSTextBoxEX_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
            Me._ControlState = EnumControlState.HeightLight
            TextBox.Focus()

            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)

            MyBase.OnMouseEnter(e)
            Me._ControlState = EnumControlState.HeightLight

            Invalidate()
        End Sub

        ''' <summary>
        ''' Focus given to the outer control is handed on to the inner editor, whose GotFocus then
        ''' sets mIsFocused.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(e As EventArgs)

            MyBase.OnGotFocus(e)

            TextBox.Focus()
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)

            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        ''' <summary>
        ''' The clipping region is sized from Me.Size, so it is rebuilt on every resize.
        ''' </summary>
        Protected Overrides Sub OnResize(e As EventArgs)

            MyBase.OnResize(e)
            ResetRegion()
            Invalidate()
        End Sub
        ''' <summary>
        ''' Rebuilds the region once the control exists, covering radius and size values set before
        ''' creation.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ResetRegion()
            Invalidate()
        End Sub

        ''' <summary>
        ''' Focuses the outer control first, then the inner editor, so the caret ends up in the
        ''' text.
        ''' </summary>
        Public Sub BSGetFocus()
            MyBase.Focus()
            TextBox.Focus()
        End Sub
        ''' <summary>
        ''' Order matters: background and border first, then icons over them, then DuiQiTextBox
        ''' repositions the inner editor. Layout therefore happens on every paint, which is how
        ''' margin, icon and multiline changes take effect after Invalidate.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            MyBase.OnPaintBackground(e)
            Dim g As Graphics = e.Graphics
            DrawBackGround(g)
            DrawContent(g)
            DuiQiTextBox()
        End Sub
        Public Sub SetWatermark(ByVal watermark As String)
            BSTextBoxEX.SendMessage(Me.TextBox.Handle, &H1501, 0, watermark)
        End Sub
        ''' <summary>
        ''' The region covers Point.Empty to Me.Size with the current radius and is built from the
        ''' Bezier path of RoundRectangle.
        ''' </summary>
        Private Sub ResetRegion()
            ' Only a positive radius clips the control; zero removes the clipping. The previous
            ' Region is disposed before it is replaced, so repeated rebuilds do not pile up region
            ' handles.
            If _CornerRadius > 0 Then
                Dim rect As Rectangle = New Rectangle(Point.Empty, Me.Size)
                Dim rr As RoundRectangle = New RoundRectangle(rect, New CornerRadius(_CornerRadius))
                If Not Me.Region Is Nothing Then
                    Me.Region.Dispose()
                End If

                Me.Region = New Region(rr.ToGraphicsBezierPath())
            Else
                Me.Region = Nothing
            End If
        End Sub
        ''' <summary>
        ''' The timer is released only on explicit disposal; base disposal handles the child
        ''' controls.
        ''' </summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Me.mTime.Dispose()
            MyBase.Dispose(disposing)
        End Sub
        ''' <summary>
        ''' Runs once per tick: the offset goes 0, 1, ..., 29 and then back to 0, so with the 100 ms
        ''' interval a full dash cycle takes 3 seconds. The equality test is exact because adding
        ''' 1.0 to a small Single stays a whole number.
        ''' </summary>
        Private Sub BeginTime()
            DottedOff += 1.0F

            If DottedOff = 30.0F Then
                DottedOff = 0.0F
            End If

            Invalidate()
        End Sub

        Private Sub DrawBackGround(g As Graphics)
            GDIHelper.InitializeGraphics(g)
            ' The border rectangle is one pixel smaller than the control so the stroke stays on
            ' visible pixels; for 180 by 30 it is (0, 0, 179, 29), and the fill below is (1, 1,
            ' 177, 27).
            Dim border As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
            Dim bor As RoundRectangle = New RoundRectangle(border, New CornerRadius(_CornerRadius))
            Dim rect As Rectangle = New Rectangle(1, 1, Me.Width - 3, Me.Height - 3)       '调整填充区域，不超出边框
            Dim rr As RoundRectangle = New RoundRectangle(rect, New CornerRadius(_CornerRadius))
            ' Disabled or read-only editors get the fixed colour (215, 250, 243) instead of
            ' BSBackColor, and the inner editor is set to the same colour so its box blends into
            ' the fill.
            Dim nfoocolor As Color = If(TextBox.Enabled AndAlso Not TextBox.ReadOnly, BSBackColor, Color.FromArgb(215, 250, 243))
            Dim fillColor As GradientColor = New GradientColor(nfoocolor, nfoocolor, New Single(0) {}, New Single(0) {})
            TextBox.BackColor = nfoocolor
            ' Both states draw the same: the regex error ring takes priority, then a solid line
            ' with a focus ring when BSFocusedLine is on and the editor is focused, otherwise the
            ' dotted line, which ignores focus. Any other state value draws neither fill nor
            ' border.
            Select Case Me._ControlState
                Case EnumControlState.Default
                    GDIHelper.FillRectangle(g, rr, fillColor)    '填充背景色
                    If BSRegexOnfoo And TextBox.Text <> "" And BSGoRegex() Then
                        ' Second is drawn as the outer ring and First inside it, both at the
                        ' current line width.
                        GDIHelper.DrawPathInnerBorderOut(g, bor, mErrColor.Second, BSOutLineWidth)
                        GDIHelper.DrawPathInnerBorder(g, bor, mErrColor.First, BSOutLineWidth)
                    Else
                        If BSOutLineType = BSLINETYPR.Solid Then
                            If BSFocusedLine And mIsFocused Then
                                GDIHelper.DrawPathInnerBorderOut(g, bor, mFocusedColor.Second, BSOutLineWidth)
                                GDIHelper.DrawPathInnerBorder(g, bor, mFocusedColor.First, BSOutLineWidth)
                            Else
                                GDIHelper.DrawPathInnerBorder(g, bor, BSmOutLineColor, BSOutLineWidth)
                            End If
                        Else
                            ' DottedOff shifts the dash pattern, so the line appears to move each
                            ' time the timer repaints.
                            GDIHelper.DrawPathOuterBorderXuXian(g, bor, BSmOutLineColor, BSOutLineWidth, DottedOff)
                        End If
                    End If
                Case EnumControlState.HeightLight
                    GDIHelper.FillRectangle(g, rr, fillColor)    '填充背景色
                    If BSRegexOnfoo And TextBox.Text <> "" And BSGoRegex() Then
                        GDIHelper.DrawPathInnerBorderOut(g, bor, mErrColor.Second, BSOutLineWidth)
                        GDIHelper.DrawPathInnerBorder(g, bor, mErrColor.First, BSOutLineWidth)
                    Else
                        If BSOutLineType = BSLINETYPR.Solid Then
                            If BSFocusedLine And mIsFocused Then
                                GDIHelper.DrawPathInnerBorderOut(g, bor, mFocusedColor.Second, BSOutLineWidth)
                                GDIHelper.DrawPathInnerBorder(g, bor, mFocusedColor.First, BSOutLineWidth)
                            Else
                                GDIHelper.DrawPathInnerBorder(g, bor, BSmOutLineColor, BSOutLineWidth)
                            End If
                        Else
                            GDIHelper.DrawPathOuterBorderXuXian(g, bor, BSmOutLineColor, BSOutLineWidth, DottedOff)
                        End If
                    End If
            End Select
        End Sub
        ''' <summary>
        ''' Icons are scaled from their full pixel size into the rectangles from CalculateRect, so
        ''' BSLeftImageSize and BSRightImageSize set the drawn size, not the image's own size.
        ''' </summary>
        Private Sub DrawContent(g As Graphics)
            Dim imageRectLeft As Rectangle
            Dim imageRectRight As Rectangle
            CalculateRect(imageRectLeft, imageRectRight)

            If BSLeftImage IsNot Nothing Then
                '绘制左边的图标
                g.DrawImage(BSLeftImage, imageRectLeft, 0, 0, BSLeftImage.Width, BSLeftImage.Height, GraphicsUnit.Pixel)
            End If
            If BSRightImage IsNot Nothing Then
                '绘制右边的图标
                g.DrawImage(BSRightImage, imageRectRight, 0, 0, BSRightImage.Width, BSRightImage.Height, GraphicsUnit.Pixel)
            End If
        End Sub
        ''' <summary>
        ''' Places the inner editor between the icons. Example, single-line, 180 by 30, margin 8,
        ''' both icons 16 wide, editor 21 high: X = 16 + 8 + 5 = 29, Y = CInt(9 / 2) = 4 (CInt
        ''' rounds halves to even), width = 180 - 29 - 16 - 8 = 127. The right edge then meets the
        ''' right icon's left edge, and only the left side has the extra 5-pixel gap.
        ''' </summary>
        Private Sub DuiQiTextBox()


            Dim ContrlRect As New Point(0, 0)
            Dim TextSize As New Size(0, 0)
            ' Multiline fills the height between the margins, e.g. 30 - 8 * 2 = 14; single-line
            ' keeps the editor's own height and centres it.
            If BSMultiline Then
                If BSLeftImage IsNot Nothing Then
                    ContrlRect.X = BSLeftImageSize.Width + BSMargin + 5
                    ContrlRect.Y = BSMargin
                Else
                    ContrlRect.X = BSMargin
                    ContrlRect.Y = BSMargin
                End If

                If BSRightImage IsNot Nothing Then
                    TextSize.Width = Width - ContrlRect.X - BSRightImageSize.Width - BSMargin
                    TextSize.Height = Height - (BSMargin * 2)
                Else
                    TextSize.Width = Width - ContrlRect.X - BSMargin
                    TextSize.Height = Height - (BSMargin * 2)
                End If

            Else
                If BSLeftImage IsNot Nothing Then
                    ContrlRect.X = BSLeftImageSize.Width + BSMargin + 5
                    ContrlRect.Y = CInt((Height - TextBox.Height) / 2)
                Else
                    ContrlRect.X = BSMargin
                    ContrlRect.Y = CInt((Height - TextBox.Height) / 2)
                End If

                If BSRightImage IsNot Nothing Then
                    TextSize.Width = Width - ContrlRect.X - BSRightImageSize.Width - BSMargin
                    TextSize.Height = TextBox.Height
                Else
                    TextSize.Width = Width - ContrlRect.X - BSMargin
                    TextSize.Height = TextBox.Height
                End If
            End If

            TextBox.Location = ContrlRect
            TextBox.Size = TextSize

        End Sub
        ''' <summary>
        ''' Icons sit one margin in from each side and are centred vertically; for height 30 and a
        ''' 16-pixel icon, Y = CInt(14 / 2) = 7. A missing image leaves its rectangle empty.
        ''' </summary>
        Private Sub CalculateRect(ByRef imageRectLeft As Rectangle, ByRef imageRectRight As Rectangle)
            imageRectLeft = Rectangle.Empty

            imageRectRight = Rectangle.Empty

            If BSLeftImage IsNot Nothing Then
                imageRectLeft = New Rectangle(BSMargin, CInt((Height - BSLeftImageSize.Height) / 2), BSLeftImageSize.Width, BSLeftImageSize.Height)

            End If

            If BSRightImage IsNot Nothing Then
                imageRectRight = New Rectangle(Width - BSRightImageSize.Width - BSMargin, CInt((Height - BSRightImageSize.Height) / 2), BSRightImageSize.Width, BSRightImageSize.Height)
            End If

        End Sub
        ''' <summary>
        ''' Returns True when the text does not match BSRegexTxt, which is the error case used by
        ''' the border and tooltip. A pattern that makes Regex.IsMatch throw, including an unset
        ''' one, counts as no error. Empty text is tested here too; callers exclude it themselves.
        ''' </summary>
        Public Function BSGoRegex() As Boolean
            Try
                Return Not Regex.IsMatch(TextBox.Text, BSRegexTxt)
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
