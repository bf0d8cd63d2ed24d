' A Panel that paints itself in a fixed order: a rounded background filled from two colors, an
' optional horizontal line, an optional rounded border, an icon with a caption beside it, and
' optional one-pixel lines along any of the four edges. Each appearance property stores its value
' in a private field and calls Invalidate, so the next OnPaint reads every field again and redraws
' everything, with later layers covering earlier ones. Separately, it hooks MouseLeave on each
' child so that the panel reports leaving only when the cursor is outside its client area, not
' when the cursor merely moves onto a child.
Imports System.ComponentModel

Namespace ALLENEX.BS.CG.WindowUI
<Description("容器控件")>
Public Class BSPanel
    Inherits Panel

#Region "Declaration"
    ''' <summary>
    ''' Radius shared by the background fill and the border path; the setter turns any negative
    ''' value into 0.
    ''' </summary>
    Private _CornerRadius As Integer = 1
    ''' <summary>
    ''' 0 means OnPaint skips the border entirely; the setter clamps negatives to 0.
    ''' </summary>
    Private _BorderWidth As Integer = 0
    Private _BorderColor As Color = Color.FromArgb(24, 144, 255)
    Private _BackBeginColor As Color = Color.White
    Private _BackEndColor As Color = Color.White
    Private _BSTopLineColor As Color = Color.FromArgb(232, 232, 232)
    ''' <summary>
    ''' This is the y coordinate at which the line is drawn, not its thickness.
    ''' </summary>
    Private _TopLineHeight As Integer = 35 '顶部线条高度
    ''' <summary>
    ''' Pen thickness of that line; at the default 0 OnPaint skips the line.
    ''' </summary>
    Private _TopLinewidth As Integer = 0 '顶部线条宽度
    Private _BSTextColor As Color = Color.FromArgb(102, 102, 102)
    Private _BSTextFont As Font = New Font("微软雅黑", 10, FontStyle.Bold)
    Private _BSText As String = ""
    ''' <summary>
    ''' Starts as Nothing, and while it is Nothing no icon is drawn.
    ''' </summary>
    Private _BSIcoImage As Bitmap
    ''' <summary>
    ''' The caption is placed after this width even when there is no icon, so it also acts as a left
    ''' indent for the text.
    ''' </summary>
    Private _BSIcoSize As Size = New Size(16, 16)
    Private _Offset As Point = New Point(15, 15)  '控件内部的偏移量
    Private _BSSegmentingLineColor As Color = Color.FromArgb(220, 220, 220)
    Private _BSFrameTop As Boolean = False   '顶部边框线显示
    Private _BSFrameButton As Boolean = False   '底部边框线显示
    Private _BSFrameLeft As Boolean = False   '左边框线显示
    Private _BSFrameRight As Boolean = False   '右边框线显示
    ''' <summary>
    ''' Hidden from the designer's property grid; the border OnPaint draws comes from BorderWidth
    ''' and BorderColor instead.
    ''' </summary>
    <Browsable(False)>
    Property BorderStyle As BorderStyle
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()
        ' UserPaint together with AllPaintingInWmPaint and double buffering lets OnPaint draw
        ' every layer off-screen in one pass, which avoids flicker.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        ' The background, border and edge lines all depend on the control's size, so the whole
        ' control must repaint on every resize.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.UpdateStyles()
    End Sub
#End Region

#Region "Painter"

    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        '鼠标离开事件  传入子控件的鼠标离开事件
        AddHandler e.Control.MouseLeave, AddressOf SubControlLeave
        MyBase.OnControlAdded(e)
    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
        ' Without this, a removed child would still call SubControlLeave, and the subscription
        ' would keep a reference from that child to this panel.
        RemoveHandler e.Control.MouseLeave, AddressOf SubControlLeave
        MyBase.OnControlRemoved(e)
    End Sub

    '移除Panel的鼠标离开事件
    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        ' MousePosition is in screen coordinates, so the client area is converted to match. The
        ' panel gets a leave when the cursor moves onto a child; in that case the base call, which
        ' raises MouseLeave, is skipped.
        If Me.RectangleToScreen(Me.ClientRectangle).Contains(System.Windows.Forms.Control.MousePosition) Then
        Else
            MyBase.OnMouseLeave(e)
        End If
    End Sub

    '子控件鼠标离开事件
    Sub SubControlLeave(sender As Object, e As EventArgs)
        ' If the cursor has gone from a child back onto the panel or onto another child, nothing
        ' happens. If it has left through an edge the child shares with the panel, the panel's
        ' MouseLeave is raised here with the child's event args.
        If Me.RectangleToScreen(Me.ClientRectangle).Contains(System.Windows.Forms.Control.MousePosition) Then
        Else
            MyBase.OnMouseLeave(e)
        End If
    End Sub


#Region "Property"

    <Category("DALNONIX")>
    <DefaultValue(1)>
    <Description("圆角值")>
    Public Property CornerRadius() As Integer
        Get
            Return _CornerRadius
        End Get
        Set(ByVal value As Integer)
            ' For example, -5 is stored as 0, which gives square corners.
            _CornerRadius = If(value > 0, value, 0)
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <DefaultValue(GetType(Color), "White")>
    <Description("背景色1")>
    Public Property BackBeginColor() As Color
        Get
            Return _BackBeginColor
        End Get
        Set(ByVal value As Color)
            _BackBeginColor = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <DefaultValue(GetType(Color), "White")>
    <Description("背景色2")>
    Public Property BackEndColor() As Color
        Get
            Return _BackEndColor
        End Get
        Set(ByVal value As Color)
            _BackEndColor = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <DefaultValue(0)>
    <Description("边框宽度，若为0则无边框")>
    Public Property BorderWidth() As Integer
        Get
            Return _BorderWidth
        End Get
        Set(ByVal value As Integer)
            _BorderWidth = If(value > 0, value, 0)
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Description("边框颜色")>
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Color)
            _BorderColor = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    <DefaultValue(35)>
    <Description("线条高度")>
    Public Property BSTopLineHeight() As Integer
        Get
            Return _TopLineHeight
        End Get
        Set(ByVal value As Integer)
            ' Not clamped; a value larger than Height is accepted, and the line is then drawn
            ' outside the visible area.
            _TopLineHeight = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    <DefaultValue(0)>
    <Description("线条宽度")>
    Public Property BSTopLinewidth() As Integer
        Get
            Return _TopLinewidth
        End Get
        Set(ByVal value As Integer)
            ' Negative values behave like 0, because OnPaint draws the line only when this is
            ' greater than 0.
            _TopLinewidth = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    <Description("顶部线条颜色")>
    Public Property BSTopLineColor() As Color
        Get
            Return _BSTopLineColor
        End Get
        Set(ByVal value As Color)
            _BSTopLineColor = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    <DefaultValue(GetType(Point), "15,15")>
    <Description("控件内部的偏移量")>
    Public Property Offset() As Point
        Get
            Return _Offset
        End Get
        Set(ByVal value As Point)
            _Offset = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Description("图标")>
    Public Property BSIcoImage() As Bitmap
        Get
            Return _BSIcoImage
        End Get
        Set(ByVal value As Bitmap)
            ' Both branches store the value, so assigning Nothing clears the icon.
            If value Is Nothing Then
                _BSIcoImage = Nothing
            Else
                _BSIcoImage = value
            End If
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    <Description("显示文字")>
    Public Property BSText() As String
        Get
            Return _BSText
        End Get
        Set(ByVal value As String)
            _BSText = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    <Description("字体")>
    Public Property BSTextFont() As Font
        Get
            Return _BSTextFont
        End Get
        Set(ByVal value As Font)
            _BSTextFont = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    <Description("字体颜色")>
    Public Property BSTextColor() As Color
        Get
            Return _BSTextColor
        End Get
        Set(ByVal value As Color)
            _BSTextColor = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Description("图标大小")>
    Public Property BSIcoSize() As Size
        Get
            Return _BSIcoSize
        End Get
        Set(ByVal value As Size)
            ' This moves the caption as well, since the text rectangle starts after the icon width
            ' and is centred on the icon height.
            _BSIcoSize = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Each of the four BSFrame flags adds a one-pixel line in BSSegmentingLineColor along one
    ''' edge, independent of BorderWidth.
    ''' </summary>
    <Category("DALNONIX")>
    <Browsable(True)>
    Public Property BSFrameRight() As Boolean
        Get
            Return _BSFrameRight
        End Get
        Set(ByVal value As Boolean)
            _BSFrameRight = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    Public Property BSFrameLeft() As Boolean
        Get
            Return _BSFrameLeft
        End Get
        Set(ByVal value As Boolean)
            _BSFrameLeft = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    Public Property BSFrameButton() As Boolean
        Get
            Return _BSFrameButton
        End Get
        Set(ByVal value As Boolean)
            _BSFrameButton = value
            Invalidate()
        End Set
    End Property


    <Category("DALNONIX")>
    <Browsable(True)>
    Public Property BSFrameTop() As Boolean
        Get
            Return _BSFrameTop
        End Get
        Set(ByVal value As Boolean)
            _BSFrameTop = value
            Invalidate()
        End Set
    End Property

    <Category("DALNONIX")>
    <Browsable(True)>
    <Description("单边边框颜色")>
    Public Property BSSegmentingLineColor() As Color
        Get
            Return _BSSegmentingLineColor
        End Get
        Set(ByVal value As Color)
            _BSSegmentingLineColor = value
            Invalidate()
        End Set
    End Property

#End Region

#Region "OnPaint"
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' The base call raises the Paint event first, so anything drawn by Paint handlers is
        ' covered by the layers below.
        MyBase.OnPaint(e)
        Dim penwidth As Integer = If(BorderWidth > 0, BorderWidth, 0)
        Dim g As Graphics = e.Graphics
        GDIHelper.InitializeGraphics(g)
        '画控件背景色
        Dim gradientColor As New GradientColor(_BackBeginColor, _BackEndColor, Nothing, Nothing)
        ' Subtracting 1 keeps the right and bottom strokes on pixels the control owns; a 200x100
        ' panel gives a 199x99 rectangle.
        Dim rect As Rectangle = New Rectangle(0, 0, Size.Width - 1, Size.Height - 1)
        Dim path As RoundRectangle = New RoundRectangle(rect, New CornerRadius(_CornerRadius))


        ' The background is filled first; every later layer is drawn on top of it.
        GDIHelper.FillRectangle(g, path, gradientColor)

        '顶部线条是否显示
        If Not BSTopLinewidth <= 0 Then
            Dim mypen As Pen = New Pen(BSTopLineColor, _TopLinewidth)
            ' Spans the full width at y = _TopLineHeight, so the default of 35 puts it 35 pixels
            ' from the top; the border drawn next can cover its ends.
            g.DrawLine(mypen, New Point(0, _TopLineHeight), New Point(Me.Width, _TopLineHeight))
            mypen.Dispose()
        End If
        '画边框
        If _BorderWidth > 0 Then
            ' The rectangle moves in by width-1 and shrinks by twice that, so all four strokes stay
            ' inside. For width 3 on 199x99 this gives X=2, Y=2, 195x95. A width of 1 leaves it
            ' unchanged.
            rect.X += _BorderWidth - 1
            rect.Y += _BorderWidth - 1
            rect.Width -= 2 * (_BorderWidth - 1)
            rect.Height -= 2 * (_BorderWidth - 1)
            GDIHelper.DrawPathBorder(g, New RoundRectangle(rect, New CornerRadius(_CornerRadius)), _BorderColor, BorderWidth)
        End If
        '画图标
        Dim iconSize As Size = BSIcoSize
        If _BSIcoImage IsNot Nothing Then
            Dim location As Point = Offset
            ' The icon is scaled to BSIcoSize rather than drawn at its own pixel size.
            g.DrawImage(_BSIcoImage, New Rectangle(location.X, location.Y, iconSize.Width, iconSize.Height))
        End If

        '显示文字
        Dim bgTextHeight As Integer = 60
        ' With defaults the box starts at x = 16 + 15 + 10 = 41 and y = 15 + 8 - 30 = -7, and is
        ' 60 high, so its vertical centre of 23 matches the icon's centre (15 + 8). Its width
        ' equals the whole control, so the part past the right edge is clipped.
        Dim rectText As Rectangle = New Rectangle(iconSize.Width + Offset.X + 10, CInt(Offset.Y + iconSize.Height / 2 - bgTextHeight / 2), Me.Width, bgTextHeight)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Near
        ' Centred vertically inside the 60-pixel box, which keeps the caption level with the
        ' icon's middle for any font that fits.
        sf.LineAlignment = StringAlignment.Center
        '字体颜色
        Dim solidBrush As New SolidBrush(BSTextColor)
        '画字符串
        g.DrawString(BSText, BSTextFont, solidBrush, rectText, sf)
        ' The brush and format are created on every paint, so they are released here rather than
        ' kept as fields.
        solidBrush.Dispose()
        sf.Dispose()

        '显示边及颜色 边的顺序是：上 下 左 右
        If BSFrameTop = True Then
            ' The edge lines are drawn last so they sit above the border and caption; they use
            ' Width-1 and Height-1 so that they fall on the last visible column and row.
            Dim point1 As Point = New Point(0, 0)
            Dim point2 As Point = New Point(Me.Width - 1, 0)
            Dim mypen As Pen = New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(mypen, point1, point2)
            mypen.Dispose()
        End If

        If BSFrameButton = True Then
            Dim point1 As Point = New Point(0, Me.Height - 1)
            Dim point2 As Point = New Point(Me.Width - 1, Me.Height - 1)
            Dim mypen As Pen = New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(mypen, point1, point2)
            mypen.Dispose()
        End If

        If BSFrameLeft = True Then
            Dim point1 As Point = New Point(0, 0)
            Dim point2 As Point = New Point(0, Me.Height - 1)
            Dim mypen As Pen = New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(mypen, point1, point2)
            mypen.Dispose()
        End If

        If BSFrameRight = True Then
            Dim point1 As Point = New Point(Me.Width - 1, 0)
            Dim point2 As Point = New Point(Me.Width - 1, Me.Height - 1)
            Dim mypen As Pen = New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(mypen, point1, point2)
            mypen.Dispose()
        End If

    End Sub

#End Region

#End Region

End Class
End Namespace
