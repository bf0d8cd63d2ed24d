' A toggle switch control that draws a rounded track with a round knob, which slides between the
' left and right ends. Clicking flips BSCheck. That starts a 10 ms timer, and on each tick
' BeginTime moves the knob 5 pixels and repaints, stopping the timer once the knob reaches an end.
' Property setters raise BSChange and invalidate when the value differs. Radian changes and
' resizes rebuild the rounded window region through ResetRegion. All rendering goes through
' Drawing, which picks its colours from the check state.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design

Namespace ALLENEX.BS.CG.WindowUI
Public Class BSCheckBoxEX
    Inherits Control
    ''' <summary>
    ''' Drives the knob animation. The BSCheck setter starts it, BeginTime stops it at either end,
    ''' and Dispose releases it.
    ''' </summary>
    Private mTime As New System.Windows.Forms.Timer

    ''' <summary>
    ''' In every setter except BSCheck, this is raised before the backing field is assigned, so a
    ''' handler that reads the property still sees the old value.
    ''' </summary>
    Public Event BSChange()
    ''' <summary>
    ''' Raised only on a real change of BSCheck, after the new value is stored.
    ''' </summary>
    Public Event BSCheckChange()

    ''' <summary>
    ''' Shifts only the track's origin in Drawing; the knob ellipse is positioned without it.
    ''' </summary>
    Private _position As Point
    <Browsable(True), Description("位置."), DefaultValue(GetType(Point), "0,0")>
    <Category("文本设置")>
    Public Property Position() As Point
        Get
            Return _position
        End Get
        Set(ByVal value As Point)
            If _position <> value Then
                RaiseEvent BSChange()
            End If
            _position = value
        End Set
    End Property
    Private _size As New Size(58, 25)
    <Browsable(True), Description("大小."), DefaultValue(GetType(Size), "58,25")>
    <Category("文本设置")>
    Public Property mSize() As Size
        Get
            Return _size
        End Get
        Set(ByVal value As Size)
            If _size <> value Then
                RaiseEvent BSChange()
                Invalidate()
            End If
            _size = value
            ' Resizing the control fires OnResize, which rebuilds the region and repaints.
            Me.Size = _size
        End Set
    End Property
    Private _radian As Integer = 10
    <Browsable(True), Description("边角弧度."), DefaultValue(GetType(Integer), "10")>
    <Category("文本设置")>
    Public Property Radian() As Integer
        Get
            Return _radian
        End Get
        Set(ByVal value As Integer)
            If _radian <> value Then
                RaiseEvent BSChange()
                Invalidate()
            End If
            _radian = value
            ' The region is rebuilt at once so the clipped corners follow the new radius.
            ResetRegion()
        End Set
    End Property
    Private _linecolor As Color = Color.FromArgb(255, 192, 192, 192)
    <Browsable(True), Description("外框颜色."), DefaultValue(GetType(Color), "255,192,192,192")>
    <Category("文本设置")>
    Public Property LineColor() As Color
        Get
            Return _linecolor
        End Get
        Set(ByVal value As Color)
            If _linecolor <> value Then
                RaiseEvent BSChange()
                Invalidate()
            End If
            _linecolor = value
        End Set
    End Property
    Private _backcolor As Color = Color.FromArgb(255, 235, 235, 235)
    <Browsable(True), Description("背景颜色."), DefaultValue(GetType(Color), "255,235,235,235")>
    <Category("文本设置")>
    Public Property mBackColor() As Color
        Get
            Return _backcolor
        End Get
        Set(ByVal value As Color)
            If _backcolor <> value Then
                RaiseEvent BSChange()
                Invalidate()
            End If
            _backcolor = value
        End Set
    End Property
    Private _focuslinecolor As Color = Color.FromArgb(255, 255, 255, 255)
    <Browsable(True), Description("焦点外框颜色."), DefaultValue(GetType(Color), "255,255,255,255")>
    <Category("文本设置")>
    Public Property FocusLineColor() As Color
        Get
            Return _focuslinecolor
        End Get
        Set(ByVal value As Color)
            If _focuslinecolor <> value Then
                RaiseEvent BSChange()
                Invalidate()
            End If
            _focuslinecolor = value
        End Set
    End Property
    Private _focusbackcolor As Color = Color.FromArgb(255, 60, 179, 113)
    <Browsable(True), Description("焦点背景颜色."), DefaultValue(GetType(Color), "255,60,179,113")>
    <Category("文本设置")>
    Public Property mFocusBackColor() As Color
        Get
            Return _focusbackcolor
        End Get
        Set(ByVal value As Color)
            If _focusbackcolor <> value Then
                RaiseEvent BSChange()
                Invalidate()
            End If
            _focusbackcolor = value
        End Set
    End Property
    Private _fullcolor As Color = Color.FromArgb(255, 255, 255, 255)
    <Browsable(True), Description("圆颜色."), DefaultValue(GetType(Color), "255,255,255,255")>
    <Category("文本设置")>
    Public Property FullColor() As Color
        Get
            Return _fullcolor
        End Get
        Set(ByVal value As Color)
            If _fullcolor <> value Then
                RaiseEvent BSChange()
                Invalidate()
            End If
            _fullcolor = value
        End Set
    End Property

    Private _lineland As Integer = 2
    <Browsable(True), Description("边框厚度."), DefaultValue(GetType(Integer), "2")>
    <Category("文本设置")>
    Public Property LineLand() As Integer
        Get
            Return _lineland
        End Get
        Set(ByVal value As Integer)
            If _lineland <> value Then
                RaiseEvent BSChange()
                Invalidate()
            End If
            _lineland = value
        End Set
    End Property
    Private _Check As Boolean = False
    <Browsable(True), Description("选中状态."), DefaultValue(GetType(Boolean), "False")>
    <Category("文本设置")>
    Public Property BSCheck() As Boolean
        Get
            Return _Check
        End Get
        Set(ByVal value As Boolean)
            If _Check <> value Then
                _Check = value
                ' The animation starts from the knob's current offset. Because BeginTime reads
                ' BSCheck on every tick, toggling again mid-slide reverses the knob from wherever
                ' it is.
                mTime.Start()
                RaiseEvent BSChange()
                RaiseEvent BSCheckChange()
                Invalidate()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Horizontal pixel offset of the knob from its left rest position. It is 0 when unchecked and
    ''' settles at the clamp computed in BeginTime when checked.
    ''' </summary>
    Private fulloffset As Integer = 0

    Public Sub New()
        MyBase.New()
        ' Double buffering and painting only in WM_PAINT keep the 10 ms animation repaints from
        ' flickering.
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.Cursor = Cursors.Hand
        mTime.Interval = 10
        AddHandler mTime.Tick, AddressOf Me.BeginTime
        ' Matches the default of the mSize backing field, so the designer default and the real
        ' size agree.
        Me.Size = New Size(58, 25)
    End Sub

    Private Sub ResetRegion()
        ' With Radian 0 or less, the region is removed.
        If Radian > 0 Then
            ' Uses the control's real Size, so the region always covers the whole client
            ' rectangle.
            Dim rect As New Rectangle(Point.Empty, Size)
            Dim roundRect As New RoundRectangle(rect, New CornerRadius(Radian))
            ' The previous region is disposed before it is replaced, because this runs on every
            ' resize.
            If Region IsNot Nothing Then Region.Dispose()
            Region = New Region(roundRect.ToGraphicsBezierPath)
        Else
            Region = Nothing
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The timer is released only on an explicit dispose, not from the finalizer path.
        If disposing Then mTime.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ResetRegion()
        Invalidate()
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ResetRegion()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        MyBase.OnPaintBackground(e)
        Dim g As Graphics = e.Graphics
        Drawing(g)
    End Sub


    Public Sub Drawing(ByVal g As Graphics)
        Dim mPo As Point = Position
        ' Moves the track inward so the border pen stays inside the control. With LineLand 2 the
        ' offset is 2/2+1 = 2. With LineLand 3 it is 2.5, which CInt rounds to even, giving 2.
        mPo.Offset(CInt(LineLand / 2 + 1), CInt(LineLand / 2 + 1))
        ' For the default 58x25 control with LineLand 2, the track is 53x20.
        Dim smSize As New Size(Size.Width - LineLand - 3, Size.Height - LineLand - 3)
        GDIHelper.InitializeGraphics(g)
        Dim rect As New Rectangle(mPo, smSize)
        Dim roundRect As New RoundRectangle(rect, New CornerRadius(Radian))
        If BSCheck Then
            GDIHelper.FillRectangle(g, roundRect, mFocusBackColor)
            GDIHelper.DrawPathOuterBorder(g, roundRect, FocusLineColor, LineLand)
        Else
            GDIHelper.FillRectangle(g, roundRect, mBackColor)
            GDIHelper.DrawPathOuterBorder(g, roundRect, LineColor, LineLand)
        End If
        ' The knob is a circle whose diameter is Height minus twice LineLand minus 5. At the
        ' defaults that is 25-4-5 = 16, placed at (4 + fulloffset, 4).
        Dim rectF As New Rectangle(LineLand + 2 + fulloffset, LineLand + 2, Height - LineLand * 2 - 5, Height - LineLand * 2 - 5)
        GDIHelper.FillEllipse(g, rectF, FullColor)
    End Sub
    Private Sub BeginTime()
        If BSCheck Then
            fulloffset += 5
            ' The right-end test uses the inset (LineLand/2+1)*2 plus the track height less both
            ' borders. At the defaults that is 4 + 21, so the knob stops once fulloffset + 25
            ' exceeds 58. Stepping 5, 10, …, 35 trips the test on the seventh tick, and the offset
            ' is clamped to 58-4-21 = 33, which puts the knob's right edge at 53.
            If Me.fulloffset + (LineLand / 2 + 1) * 2 + (Height - LineLand * 2) > Width Then
                Me.fulloffset = CInt(Width - (LineLand / 2 + 1) * 2 - (Height - LineLand * 2))
                mTime.Stop()
            End If
        Else
            fulloffset -= 5
            ' The left end is clamped to exactly 0 so the knob rests where Drawing's unchecked
            ' layout expects it.
            If Me.fulloffset < 0 Then
                Me.fulloffset = 0
                mTime.Stop()
            End If
        End If
        ' A repaint is queued on every tick, including the final one after the clamp, so the knob
        ' is drawn at its resting position.
        Invalidate()
    End Sub
    Private Sub BSCheckBoxEX_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' Going through the property, rather than the field, is what starts the animation and
        ' raises both events.
        BSCheck = Not BSCheck
    End Sub
End Class

End Namespace
