' Draws a small caption-button glyph, centered on a transparent control and painted in ForeColor.
' Mouse enter and leave set a hover flag and repaint; the hover state only switches drawing to
' anti-aliasing. The arrow style chooses between a bar over a downward triangle and an X-shaped
' polygon. Three color properties follow the designer's ShouldSerialize and Reset pattern, with
' system-color defaults.
Imports System.ComponentModel

Namespace DalnoNix
    <System.ComponentModel.ToolboxItem(False)> _
    Partial Class CaptionButtonGlyph
        Inherits Control

#Region " Fields "

        Private _isHovered As Boolean = False
        Private _fillColor As Color
        Private _shadowColor As Color
        Private _darkColor As Color
        Private _arrowStyle As ArrowStyle
        Private _renderMode As ToolStripRenderMode
        Private ReadOnly _defaultFillColor As Color = SystemColors.ControlLightLight
        Private ReadOnly _defaultShadowColor As Color = SystemColors.ControlDark
        Private ReadOnly _defaultDarkColor As Color = SystemColors.ControlDarkDark

#End Region

#Region " Methods "

        Public Sub New()
            MyBase.New()
            Me.InitializeComponent()
            SuspendLayout()
            ' This must come before the Transparent assignment below, because Windows Forms throws
            ' an ArgumentException for a transparent BackColor unless this style is on.
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            MyBase.BackColor = Color.Transparent
            ResetFillColor()
            ResetShadowColor()
            ResetDarkColor()
            ResumeLayout()
        End Sub

#Region " Render Mode "

        Friend Function GetRenderMode() As ToolStripRenderMode
            Return _renderMode
        End Function

        Friend Sub SetRenderMode(ByVal value As ToolStripRenderMode)
            _renderMode = value
            Invalidate()
        End Sub

#End Region

#Region " Public Events "

        Private Sub HandleMouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
            _isHovered = True
            Invalidate()
        End Sub

        Private Sub HandleMouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
            _isHovered = False
            Invalidate()
        End Sub

#End Region

#Region " Arrow Style "

        Public Function GetArrowStyle() As ArrowStyle
            Return _arrowStyle
        End Function

        ''' <summary>
        ''' Unlike SetRenderMode, this does not call Invalidate, so a new style appears only at the
        ''' next paint.
        ''' </summary>
        Public Sub SetArrowStyle(ByVal value As ArrowStyle)
            _arrowStyle = value
        End Sub

#End Region

#Region "Fill Color"

        <Category("Appearance")> _
        <Browsable(True)> _
        Public Property FillColor() As Color
            Get
                Return _fillColor
            End Get
            Set(ByVal value As Color)
                _fillColor = value
            End Set
        End Property

        ''' <summary>
        ''' The designer uses this to decide whether to write FillColor into generated code, and
        ''' ResetFillColor backs the property grid's Reset. ShadowColor and DarkColor repeat the
        ''' same pattern.
        ''' </summary>
        Public Function ShouldSerializeFillColor() As Boolean
            Return _fillColor <> _defaultFillColor
        End Function

        Public Sub ResetFillColor()
            _fillColor = _defaultFillColor
        End Sub

#End Region

#Region "Shadow Color"

        <Browsable(True)> _
        <Category("Appearance")> _
        Public Property ShadowColor() As Color
            Get
                Return _shadowColor
            End Get
            Set(ByVal value As Color)
                _shadowColor = value
            End Set
        End Property

        Public Function ShouldSerializeShadowColor() As Boolean
            Return _shadowColor <> _defaultShadowColor
        End Function

        Public Sub ResetShadowColor()
            _shadowColor = _defaultShadowColor
        End Sub

#End Region

#Region "Dark Color"

        <Category("Appearance")> _
        <Browsable(True)> _
        Public Property DarkColor() As Color
            Get
                Return _darkColor
            End Get
            Set(ByVal value As Color)
                _darkColor = value
            End Set
        End Property

        Public Function ShouldSerializeDarkColor() As Boolean
            Return _darkColor <> _defaultDarkColor
        End Function

        Public Sub ResetDarkColor()
            _darkColor = _defaultDarkColor
        End Sub

#End Region

        <DebuggerStepThrough()> _
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' Pixel offsets from the glyph's top-left. RestoreShape is a downward triangle 11 wide
            ' and 6 tall, and MaximumShape is an X outline 10 wide and 8 tall.
            Dim RestoreShape As Point() = {New Point(0, 0), New Point(11, 0), New Point(5, 6)}
            Dim MaximumShape As Point() = {New Point(0, 0), New Point(2, 0), New Point(5, 3), New Point(8, 0), New Point(10, 0), New Point(6, 4), New Point(10, 8), New Point(8, 8), New Point(5, 5), New Point(2, 8), New Point(0, 8), New Point(4, 4)}

            ' Rectangle Size
            Dim intRectangle As Rectangle
            intRectangle.Size = New Size(Width - 1, Height - 1)

            ' Smoothing mode
            If _isHovered Then
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Else
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.Default
            End If

            Dim gp As New Drawing2D.GraphicsPath
            Dim mt As New Drawing2D.Matrix
            Dim br As New SolidBrush(ForeColor)
            ' Centers an 11-pixel box. In VB, / yields a Double, and assigning it to an Integer
            ' rounds half to even: Width 24 gives 6.5, so ix is 6, and Width 26 gives 7.5, so ix
            ' is 8.
            Dim ix As Integer = (Width - 11) / 2
            Dim iy As Integer = (Height - 11) / 2 + 1

            If _arrowStyle = ArrowStyle.Minimum Then
                e.Graphics.FillRectangle(br, ix, iy, 11, 2)
                gp.AddPolygon(RestoreShape)
                ' The bar fills rows iy and iy + 1, and iy + 2 stays empty, so the triangle starts
                ' at iy + 3.
                mt.Translate(ix, iy + 3)
                gp.Transform(mt)
                e.Graphics.FillPolygon(br, gp.PathPoints)
            Else
                ' Any style other than Minimum lands here. The outline is drawn before the fill so
                ' that the edge pixels are covered as well.
                gp.AddPolygon(MaximumShape)
                mt.Translate(ix, iy)
                gp.Transform(mt)
                Using pn As New Pen(ForeColor)
                    e.Graphics.DrawPolygon(pn, gp.PathPoints)
                End Using
                e.Graphics.FillPolygon(br, gp.PathPoints)
            End If

            gp.Dispose()
            mt.Dispose()
            br.Dispose()

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' 标题按钮图形的样式.
    ''' </summary>
    Friend Enum ArrowStyle
        ''' <summary>
        ''' As the zero value, this is the style a new glyph starts with.
        ''' </summary>
        Minimum
    End Enum
End Namespace
