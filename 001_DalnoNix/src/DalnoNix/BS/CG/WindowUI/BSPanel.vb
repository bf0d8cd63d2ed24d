' Draws a Panel-based container with a rounded two-colour gradient background, an optional inset
' rounded border, an optional horizontal rule, an icon with a caption beside it, and optional
' one-pixel lines on any of its four edges. Each public property stores its value in a backing
' field and calls Invalidate, so all drawing happens in OnPaint, which reads those fields in a
' fixed back-to-front order. The panel also tracks its child controls. OnControlAdded and
' OnControlRemoved attach and detach SubControlLeave, which works with OnMouseLeave so that the
' panel raises MouseLeave only when the pointer has left its whole client area, not when it has
' just moved onto a child.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Namespace DalnoNix.BS.CG.WindowUI
''' <summary>
''' 容器控件
''' </summary>
<Description("容器控件"), ToolboxItem(True), ToolboxBitmap(GetType(BSPanel), "DalnoNix.BSPanel.bmp")> Public Class BSPanel : Inherits Panel
    ''' <summary>
    ''' The setters keep _CornerRadius and _BorderWidth at zero or above. The other fields are
    ''' stored exactly as given.
    ''' </summary>
    Private _CornerRadius As Integer = 1
    Private _BorderWidth As Integer = 0
    Private _BorderColor As Color = Color.FromArgb(24, 144, 255)
    Private _BackBeginColor As Color = Color.White
    Private _BackEndColor As Color = Color.White
    Private _BSTopLineColor As Color = Color.FromArgb(232, 232, 232)
    ''' <summary>
    ''' Y coordinate of the optional horizontal rule, measured from the top edge. It is not clamped,
    ''' so a value past Height puts the rule outside the panel.
    ''' </summary>
    Private _TopLineHeight As Integer = 35
    ''' <summary>
    ''' Pen width of that rule. The default of 0 makes OnPaint skip the rule entirely.
    ''' </summary>
    Private _TopLinewidth As Integer = 0
    Private _BSTextColor As Color = Color.FromArgb(102, 102, 102)
    Private _BSTextFont As Font = New Font("微软雅黑", 10, FontStyle.Bold)
    Private _BSText As String = ""
    Private _BSIcoImage As Bitmap
    ''' <summary>
    ''' Serves both as the size the icon is drawn at and as the amount the caption is pushed right,
    ''' even when no icon is set.
    ''' </summary>
    Private _BSIcoSize As Size = New Size(16, 16)
    ''' <summary>
    ''' Top-left corner of the icon, which is also the reference point for the caption's position.
    ''' </summary>
    Private _Offset As Point = New Point(15, 15)
    Private _BSSegmentingLineColor As Color = Color.FromArgb(220, 220, 220)
    Private _BSFrameTop As Boolean = False
    Private _BSFrameButton As Boolean = False
    Private _BSFrameLeft As Boolean = False
    Private _BSFrameRight As Boolean = False

    ''' <summary>
    ''' UserPaint, AllPaintingInWmPaint and double buffering let OnPaint draw everything off-screen
    ''' in one pass, without a separate background erase. ResizeRedraw repaints the whole surface on
    ''' resize, because the gradient, corners and edge lines depend on the full size.
    ''' SupportsTransparentBackColor allows a BackColor with alpha.
    ''' </summary>
    Public Sub New()
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' UpdateStyles pushes the style bits set above to the control.
        UpdateStyles()
    End Sub

    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        Dim addedControl As Control = e.Control
        ' Each child gets the panel's leave check. Leaving a child toward outside the panel
        ' therefore still raises the panel's MouseLeave, which OnMouseLeave would otherwise have
        ' suppressed while the pointer was over the child.
        AddHandler addedControl.MouseLeave, AddressOf SubControlLeave
        MyBase.OnControlAdded(e)
    End Sub

    Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
        ' Detaches the handler attached in OnControlAdded, so a removed control no longer triggers
        ' the panel's leave logic.
        RemoveHandler e.Control.MouseLeave, AddressOf SubControlLeave
        MyBase.OnControlRemoved(e)
    End Sub

    ''' <summary>
    ''' 当鼠标离开当前控件时
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        ' Windows reports a leave when the pointer moves from the panel onto a child. Comparing
        ' the screen position against the client rectangle converted to screen coordinates
        ' suppresses that case, so MouseLeave fires only when the pointer is truly outside.
        If Not RectangleToScreen(ClientRectangle).Contains(MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for every child's MouseLeave. It raises the panel's own MouseLeave through
    ''' the base class only when the pointer is also outside the panel, not when it has moved to
    ''' another child or to the panel's background.
    ''' </summary>
    Public Sub SubControlLeave(sender As Object, e As EventArgs)
        If Not RectangleToScreen(ClientRectangle).Contains(MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub

    ''' <summary>
    ''' 圆角值
    ''' </summary>
    <Category("DALNONIX"), DefaultValue(1), Description("圆角值")> _
    Public Property CornerRadius() As Integer
        Get
            Return _CornerRadius
        End Get
        Set(ByVal Value As Integer)
            ' Negative radii are stored as 0.
            _CornerRadius = If(Value > 0, Value, 0)
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), DefaultValue(GetType(Color), "White"), Description("背景色1")> _
    Public Property BackBeginColor() As Color
        Get
            Return _BackBeginColor
        End Get
        Set(ByVal value_ As Color)
            _BackBeginColor = value_
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), DefaultValue(GetType(Color), "White"), Description("背景色2")> _
    Public Property BackEndColor() As Color
        Get
            Return _BackEndColor
        End Get
        Set(ByVal value_ As Color)
            _BackEndColor = value_
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), DefaultValue(0), Description("边框宽度，若为0则无边框")> _
    Public Property BorderWidth() As Integer
        Get
            Return _BorderWidth
        End Get
        Set(ByVal Value As Integer)
            ' Negative widths become 0, which OnPaint treats as no border.
            _BorderWidth = If(Value > 0, Value, 0)
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("边框颜色")> _
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value__ As Color)
            _BorderColor = value__
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), DefaultValue(35), Browsable(True), Description("线条高度")> _
    Public Property BSTopLineHeight() As Integer
        Get
            Return _TopLineHeight
        End Get
        Set(ByVal value__ As Integer)
            ' Changing the height only moves the rule. Nothing is drawn unless BSTopLinewidth is
            ' above 0.
            _TopLineHeight = value__
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), DefaultValue(0), Browsable(True), Description("线条宽度")> _
    Public Property BSTopLinewidth() As Integer
        Get
            Return _TopLinewidth
        End Get
        Set(ByVal value__ As Integer)
            _TopLinewidth = value__
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 顶部线条颜色
    ''' </summary>
    <Category("DALNONIX"), Browsable(True), Description("顶部线条颜色")> _
    Public Property BSTopLineColor() As Color
        Get
            Return _BSTopLineColor
        End Get
        Set(ByVal value_ As Color)
            _BSTopLineColor = value_
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), DefaultValue(GetType(Point), "15,15"), Browsable(True), Description("控件内部的偏移量")> _
    Public Property Offset() As Point
        Get
            Return _Offset
        End Get
        Set(ByVal value__ As Point)
            _Offset = value__
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("图标")> _
    Public Property BSIcoImage() As Bitmap
        Get
            Return _BSIcoImage
        End Get
        Set(ByVal value As Bitmap)
            ' Both branches store the value. Nothing means no icon is drawn, but BSIcoSize still
            ' offsets the caption.
            If value Is Nothing Then
                _BSIcoImage = Nothing
            Else
                _BSIcoImage = value
            End If
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 显示文字
    ''' </summary>
    <Category("DALNONIX"), Browsable(True), Description("显示文字")> _
    Public Property BSText() As String
        Get
            Return _BSText
        End Get
        Set(ByVal value_ As String)
            _BSText = value_
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 字体
    ''' </summary>
    <Category("DALNONIX"), Browsable(True), Description("字体")> _
    Public Property BSTextFont() As Font
        Get
            Return _BSTextFont
        End Get
        Set(ByVal value_ As Font)
            ' OnPaint passes this font to DrawString, which rejects Nothing, so a null font makes
            ' painting fail.
            _BSTextFont = value_
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 字体颜色
    ''' </summary>
    <Category("DALNONIX"), Browsable(True), Description("字体颜色")> _
    Public Property BSTextColor() As Color
        Get
            Return _BSTextColor
        End Get
        Set(ByVal value_ As Color)
            _BSTextColor = value_
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("图标大小")> _
    Public Property BSIcoSize() As Size
        Get
            Return _BSIcoSize
        End Get
        Set(ByVal value As Size)
            _BSIcoSize = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Browsable(True)> _
    Public Property BSFrameRight() As Boolean
        Get
            Return _BSFrameRight
        End Get
        Set(ByVal value__ As Boolean)
            _BSFrameRight = value__
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Browsable(True)> _
    Public Property BSFrameLeft() As Boolean
        Get
            Return _BSFrameLeft
        End Get
        Set(ByVal value__ As Boolean)
            _BSFrameLeft = value__
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Browsable(True)> _
    Public Property BSFrameButton() As Boolean
        Get
            Return _BSFrameButton
        End Get
        Set(ByVal value__ As Boolean)
            _BSFrameButton = value__
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Browsable(True)> _
    Public Property BSFrameTop() As Boolean
        Get
            Return _BSFrameTop
        End Get
        Set(ByVal value__ As Boolean)
            _BSFrameTop = value__
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 单边边框颜色
    ''' </summary>
    <Category("DALNONIX"), Browsable(True), Description("单边边框颜色")> _
    Public Property BSSegmentingLineColor() As Color
        Get
            Return _BSSegmentingLineColor
        End Get
        Set(ByVal value_ As Color)
            _BSSegmentingLineColor = value_
            Invalidate()
        End Set
    End Property

    <Browsable(False)> _
    Public Overloads Property BorderStyle() As BorderStyle

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Local copy with the same clamp as the setter. It shadows the property for the rest of
        ' the method and is passed as the border pen width.
        Dim BorderWidth As Integer = If(Me.BorderWidth > 0, Me.BorderWidth, 0)
        Dim g As Graphics = e.Graphics
        GDIHelper.InitializeGraphics(g)

        Dim colorBG As GradientColor = New GradientColor(_BackBeginColor, _BackEndColor, Nothing, Nothing) '背景渐变色
        ' Width and height are reduced by 1 so that the right and bottom edges of the outline fall
        ' on the last visible pixel column and row rather than just outside the control.
        Dim rect As Rectangle = New Rectangle(0, 0, Size.Width - 1, Size.Height - 1) '背景矩形
        ' The background path uses the same corner radius as the border, so the fill and the
        ' outline share one rounded shape.
        Dim rectPath_ As RoundRectangle = New RoundRectangle(rect, New Global.DalnoNix.BS.CG.WindowUI.CornerRadius(_CornerRadius))

        '填充背景色
        GDIHelper.FillRectangle(g, rectPath_, colorBG)

        ' Drawn after the background so the fill does not cover it. The line runs from x 0 to
        ' Width, across the whole panel.
        If BSTopLinewidth > 0 Then
            '绘制顶部线条
            Dim BSTopLine = New Pen(BSTopLineColor, BSTopLinewidth)
            g.DrawLine(BSTopLine, New Point(0, BSTopLineHeight), New Point(Width, BSTopLineHeight))
            BSTopLine.Dispose()
        End If

        If _BorderWidth > 0 Then
            ' Every side moves inward by BorderWidth - 1. For BorderWidth 3 on a 200x100 panel,
            ' the rectangle 0,0,199,99 becomes 2,2,195,95, so the right edge moves to 197. A width
            ' of 1 leaves the rectangle unchanged.
            rect.X += (_BorderWidth - 1)                                            '绘制边框
            rect.Y += (_BorderWidth - 1)                                            '绘制边框
            rect.Width -= 2 * (_BorderWidth - 1)                                    '绘制边框
            rect.Height -= 2 * (_BorderWidth - 1)                                   '绘制边框
            GDIHelper.DrawPathBorder(g, New RoundRectangle(rect, New Global.DalnoNix.BS.CG.WindowUI.CornerRadius(_CornerRadius)), _BorderColor, BorderWidth) '绘制边框
        End If

        '绘制图标
        Dim icosize As Size = BSIcoSize
        ' The image is scaled into a rectangle of BSIcoSize at Offset, whatever its own pixel
        ' size.
        If _BSIcoImage IsNot Nothing Then
            With Me
                g.DrawImage(_BSIcoImage, New Rectangle(Offset.X, Offset.Y, icosize.Width, icosize.Height))
            End With
        End If

        '绘制标题文字
        Dim titleheight As Integer = 60
        ' The caption box is 60 pixels tall and centred on the icon's vertical middle. With Offset
        ' 15,15 and a 16x16 icon, X = 16+15+10 = 41 and Y = CInt(15+8-30) = -7, so with
        ' LineAlignment Center the text is centred at y 23, level with the icon's centre.
        Dim rect_ As Rectangle = New Rectangle(icosize.Width + Offset.X + 10, CInt(Offset.Y + icosize.Height / 2 - titleheight / 2), Width, titleheight)
        Dim sf As New System.Drawing.StringFormat()
        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Center
        Dim b As New SolidBrush(BSTextColor)
        g.DrawString(BSText, BSTextFont, b, rect_, sf)
        b.Dispose()
        sf.Dispose()

        ' The four edge lines are drawn last, on top of everything else, each one pixel wide in
        ' BSSegmentingLineColor. They run along row 0, row Height-1, column 0 and column Width-1,
        ' independently of BorderWidth and CornerRadius.
        If BSFrameTop Then
            '上
            Dim pointTopLeft As New Point(0, 0)
            Dim pointTopRight As New Point(Width - 1, 0)
            Dim PenTop As New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(PenTop, pointTopLeft, pointTopRight)
            PenTop.Dispose()
        End If

        If BSFrameButton Then
            '下
            Dim pointBottomLeft As New Point(0, Height - 1)
            Dim pointBottomRight As New Point(Width - 1, Height - 1)
            Dim PenBottom As New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(PenBottom, pointBottomLeft, pointBottomRight)
            PenBottom.Dispose()
        End If

        If BSFrameLeft Then
            '左
            Dim pointleftTop As New Point(0, 0)
            Dim pointleftBottom As New Point(0, Height - 1)
            Dim PenLeft As New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(PenLeft, pointleftTop, pointleftBottom)
            PenLeft.Dispose()
        End If

        If BSFrameRight Then
            '右
            Dim pointrightRight As New Point(Width - 1, 0)
            Dim pointrightBottom As New Point(Width - 1, Height - 1)
            Dim PenRight As New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(PenRight, pointrightRight, pointrightBottom)
            PenRight.Dispose()
        End If

    End Sub

End Class
End Namespace
