Imports System.ComponentModel

Namespace DalnoNix.BS.CG.WindowUI
''' <summary>
''' 圆角按钮: 平时用 Default 颜色, 鼠标进入用 HeightLight 颜色, 按下用 Focused 颜色,
''' 每种状态各有底色、边框色和文字色.
''' </summary>
<ToolboxBitmap(GetType(System.Windows.Forms.Button))>
<DefaultEvent("Click")>
<Description("圆角按钮控件")>
Public Class BSButton
    Inherits Button

    ''' <summary>
    ''' Preset themes applied by BSColorMode. None applies nothing.
    ''' </summary>
    Public Enum BSCOLORTYPR
        ''' <summary>
        ''' The BSColorMode setter has no case for None, so choosing it keeps the nine current
        ''' colours while still storing the mode and repainting.
        ''' </summary>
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
    ''' Selects which of the three colour sets OnPaint uses. The value changes only through
    ''' SetState.
    ''' </summary>
    Private Enum ButtonState
        [Default]
        HeightLight
        Focused
    End Enum

    Private _State As ButtonState = ButtonState.[Default]
    Private _BSColorMode As BSCOLORTYPR = BSCOLORTYPR.None
    ''' <summary>
    ''' The nine colour fields start with exactly the values QUEREN sets, so a new button looks like
    ''' QUEREN even though BSColorMode reads None.
    ''' </summary>
    Private _DefaultControlColor As Color = Color.FromArgb(24, 144, 255)
    Private _HeightLightControlColor As Color = Color.FromArgb(64, 169, 255)
    Private _FocusedControlColor As Color = Color.FromArgb(9, 109, 207)
    Private _Line_DefaultControlColor As Color = Color.FromArgb(24, 144, 255)
    Private _Line_HeightLightControlColor As Color = Color.FromArgb(64, 169, 255)
    Private _Line_FocusedControlColor As Color = Color.FromArgb(9, 109, 207)
    Private _DefaultTxtColor As Color = Color.FromArgb(255, 255, 255)
    Private _HeightLightTxtColor As Color = Color.FromArgb(255, 255, 255)
    Private _FocusedTxtColor As Color = Color.FromArgb(255, 255, 255)

    ''' <summary>
    ''' UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer means the whole face is drawn
    ''' off-screen in OnPaint. ResizeRedraw is needed because the rounded outline is computed from
    ''' Width and Height.
    ''' </summary>
    Public Sub New()
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' The default size is 100x32, which gives a rounded outline of 99x31 in OnPaint.
        Me.Size = New Size(100, 32)
        Me.Cursor = Cursors.Hand
    End Sub

#Region "属性"
    <Category("DALNONIX"), Description("颜色显示的模板")>
    Public Property BSColorMode As BSCOLORTYPR
        Get
            Return Me._BSColorMode
        End Get
        Set(ByVal value As BSCOLORTYPR)
            ' The mode is stored first. For any preset the nine colour fields are then
            ' overwritten, including colours set one by one earlier, so set the mode first and
            ' adjust single colours afterwards.
            Me._BSColorMode = value
            ' 顺序: 默认、进入、按下的底色, 默认、进入、按下的边框色, 默认、进入、按下的文字色.
            Dim white As Color = Color.FromArgb(255, 255, 255)
            Select Case value
                Case BSCOLORTYPR.QUEREN
                    SetColors(Color.FromArgb(24, 144, 255), Color.FromArgb(64, 169, 255), Color.FromArgb(9, 109, 207), Color.FromArgb(24, 144, 255), Color.FromArgb(64, 169, 255), Color.FromArgb(9, 109, 207), white, white, white)
                Case BSCOLORTYPR.QUXIAO
                    ' QUXIAO and DELETE keep a white fill in every state; only the border and text
                    ' colours change on hover and press.
                    SetColors(white, white, white, Color.FromArgb(217, 217, 217), Color.FromArgb(64, 169, 255), Color.FromArgb(9, 109, 207), Color.FromArgb(95, 95, 95), Color.FromArgb(64, 169, 255), Color.FromArgb(9, 109, 207))
                Case BSCOLORTYPR.DELETE
                    SetColors(white, white, white, Color.FromArgb(245, 35, 48), Color.FromArgb(64, 169, 255), Color.FromArgb(9, 109, 207), Color.FromArgb(245, 35, 48), Color.FromArgb(64, 169, 255), Color.FromArgb(9, 109, 207))
                Case BSCOLORTYPR.GREEN
                    SetColors(Color.FromArgb(7, 122, 9), Color.FromArgb(27, 142, 29), Color.FromArgb(5, 100, 5), Color.FromArgb(5, 100, 5), Color.FromArgb(5, 100, 5), Color.FromArgb(5, 100, 5), white, white, white)
                Case BSCOLORTYPR.RED
                    SetColors(Color.FromArgb(246, 5, 0), Color.FromArgb(255, 35, 30), Color.FromArgb(206, 0, 0), Color.FromArgb(206, 0, 0), Color.FromArgb(206, 0, 0), Color.FromArgb(206, 0, 0), white, white, white)
                Case BSCOLORTYPR.YELLOW
                    SetColors(Color.FromArgb(254, 139, 0), Color.FromArgb(255, 159, 20), Color.FromArgb(224, 119, 0), Color.FromArgb(224, 119, 0), Color.FromArgb(224, 119, 0), Color.FromArgb(224, 119, 0), white, white, white)
                Case BSCOLORTYPR.BLUE
                    SetColors(Color.FromArgb(65, 132, 188), Color.FromArgb(85, 152, 208), Color.FromArgb(25, 112, 168), Color.FromArgb(25, 112, 168), Color.FromArgb(25, 112, 168), Color.FromArgb(25, 112, 168), white, white, white)
            End Select
            ' A single repaint covers all nine writes, because SetColors writes the fields
            ' directly without invalidating.
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Each single-colour setter changes one field and repaints but leaves BSColorMode alone. The
    ''' mode can therefore name a preset whose colours no longer match.
    ''' </summary>
    <Category("DALNONIX"), Description("默认按钮颜色")>
    Public Property BSDefaultControlColor As Color
        Get
            Return Me._DefaultControlColor
        End Get
        Set(ByVal value As Color)
            Me._DefaultControlColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("进入高亮按钮颜色")>
    Public Property BSHeightLightControlColor As Color
        Get
            Return Me._HeightLightControlColor
        End Get
        Set(ByVal value As Color)
            Me._HeightLightControlColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("按下按钮颜色")>
    Public Property BSFocusedControlColor As Color
        Get
            Return Me._FocusedControlColor
        End Get
        Set(ByVal value As Color)
            Me._FocusedControlColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("默认按钮外边框颜色")>
    Public Property BSLine_DefaultControlColor As Color
        Get
            Return Me._Line_DefaultControlColor
        End Get
        Set(ByVal value As Color)
            Me._Line_DefaultControlColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("进入高亮按钮外边框颜色")>
    Public Property BSLine_HeightLightControlColor As Color
        Get
            Return Me._Line_HeightLightControlColor
        End Get
        Set(ByVal value As Color)
            Me._Line_HeightLightControlColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("按下按钮外边框颜色")>
    Public Property BSLine_FocusedControlColor As Color
        Get
            Return Me._Line_FocusedControlColor
        End Get
        Set(ByVal value As Color)
            Me._Line_FocusedControlColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("默认文字颜色")>
    Public Property BSDefaultTxtColor As Color
        Get
            Return Me._DefaultTxtColor
        End Get
        Set(ByVal value As Color)
            Me._DefaultTxtColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("进入高亮文字颜色")>
    Public Property BSHeightLightTxtColor As Color
        Get
            Return Me._HeightLightTxtColor
        End Get
        Set(ByVal value As Color)
            Me._HeightLightTxtColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("按下文字颜色")>
    Public Property BSFocusedTxtColor As Color
        Get
            Return Me._FocusedTxtColor
        End Get
        Set(ByVal value As Color)
            Me._FocusedTxtColor = value
            Me.Invalidate()
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The arguments come in three groups of three (fills, borders, texts), each ordered default,
    ''' hover, pressed. Nothing is repainted here.
    ''' </summary>
    Private Sub SetColors(ByVal fill As Color, ByVal fillHeightLight As Color, ByVal fillFocused As Color, ByVal line As Color, ByVal lineHeightLight As Color, ByVal lineFocused As Color, ByVal txt As Color, ByVal txtHeightLight As Color, ByVal txtFocused As Color)
        Me._DefaultControlColor = fill
        Me._HeightLightControlColor = fillHeightLight
        Me._FocusedControlColor = fillFocused
        Me._Line_DefaultControlColor = line
        Me._Line_HeightLightControlColor = lineHeightLight
        Me._Line_FocusedControlColor = lineFocused
        Me._DefaultTxtColor = txt
        Me._HeightLightTxtColor = txtHeightLight
        Me._FocusedTxtColor = txtFocused
    End Sub

    ' 状态: 进入高亮, 左键按下为按下状态, 松开回到高亮; 离开或失去焦点回到默认.
    Private Sub SetState(ByVal state As ButtonState)
        ' Every call repaints, even when the state does not change.
        Me._State = state
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        ' Pointer entry switches to the hover colours regardless of the current state.
        SetState(ButtonState.HeightLight)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        SetState(ButtonState.[Default])
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Only the left button presses the face; other buttons leave the state as it is.
        If e.Button = MouseButtons.Left Then SetState(ButtonState.Focused)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Releasing the left button returns to hover, not default, since the pointer is normally
        ' still over the button.
        If e.Button = MouseButtons.Left Then SetState(ButtonState.HeightLight)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Space gives the same pressed look as a left click; other keys leave the state unchanged.
        If e.KeyCode = Keys.Space Then SetState(ButtonState.Focused)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        MyBase.OnKeyUp(e)
        ' Releasing Space goes straight to the default colours, not hover, even if the pointer is
        ' over the button.
        If e.KeyCode = Keys.Space Then SetState(ButtonState.[Default])
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        ' Losing focus also clears a pressed look left by a Space key that was released elsewhere.
        SetState(ButtonState.[Default])
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base paint runs first, raising Paint, and the background is then painted over it
        ' before the rounded face is drawn.
        MyBase.OnPaint(e)
        MyBase.OnPaintBackground(e)
        Dim g As Graphics = e.Graphics
        GDIHelper.InitializeGraphics(g)
        ' Default colours are taken first and replaced only for the HeightLight or Focused states.
        Dim fill As Color = Me._DefaultControlColor, line As Color = Me._Line_DefaultControlColor, txt As Color = Me._DefaultTxtColor
        If Me._State = ButtonState.HeightLight Then
            fill = Me._HeightLightControlColor : line = Me._Line_HeightLightControlColor : txt = Me._HeightLightTxtColor
        ElseIf Me._State = ButtonState.Focused Then
            fill = Me._FocusedControlColor : line = Me._Line_FocusedControlColor : txt = Me._FocusedTxtColor
        End If
        ' Width-1 and Height-1 keep the one-pixel border inside the client area. All four corners
        ' use radius 2; for 100x32 the outline spans 0,0 to 99,31.
        Dim path As New RoundRectangle(New Rectangle(0, 0, Me.Width - 1, Me.Height - 1), 2)
        ' The fill comes before the border so the border line sits on top of the fill's edge.
        GDIHelper.FillRectangle(g, path, fill)
        GDIHelper.DrawPathBorder(g, path, line)
        ' Text is centred over the whole client rectangle. A disabled button draws its text in
        ' fixed grey 159, while fill and border still follow the state.
        TextRenderer.DrawText(g, Me.Text, Me.Font, Me.ClientRectangle, If(Me.Enabled, txt, Color.FromArgb(159, 159, 159)), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub

End Class
End Namespace
