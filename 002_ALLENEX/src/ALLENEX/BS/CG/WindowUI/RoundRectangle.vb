' Builds GDI+ GraphicsPath outlines of a rectangle with rounded corners from a stored bounds
' rectangle and a per-corner CornerRadius. Every path method reads both values afresh through
' GetBounds and GetCornerRadius. Each method traces the outline from the top-left, going right,
' then down, then left, alternating straight edges with corner curves, and closes the figure. Most
' corners are cubic Beziers whose second control point equals the end point, while GetArcPath uses
' elliptical arcs. Each call returns a new path, which the caller owns and should dispose.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace ALLENEX.BS.CG.WindowUI
''' <summary>
''' Class to  draw basics and advanced control shapes
''' </summary>
Friend Class RoundRectangle
    Private _bounds As Rectangle
    ''' <summary>
    ''' Per-corner values: the Bezier builders use each one as the distance from the corner at which
    ''' its curve starts, and GetArcPath uses it as the size of the ellipse the arc follows.
    ''' </summary>
    Private _cornerRadius As CornerRadius

    ''' <summary>
    ''' Initializes a new instance of the <see cref="RoundRectangle"/> class.
    ''' </summary>
    ''' <param name="r">The rectangle to fit the figure.</param>
    ''' <param name="radius">The corners radius.</param>
	Public Sub New(ByVal r As Rectangle,ByVal radius As CornerRadius)
        ' Neither setter checks its value, so a radius larger than half the width or height is
        ' kept as given.
        SetBounds(r)
        SetCornerRadius(radius)
	End Sub

    ''' <summary>
    ''' 四个角使用同一个圆角值.
    ''' </summary>
    Public Sub New(ByVal r As Rectangle, ByVal radius As Integer)
        ' Wraps the integer in a CornerRadius and delegates to the main constructor.
        Me.New(r, New CornerRadius(radius))
    End Sub

    ''' <summary>
    ''' Gets the rectangle to draw the figure into.
    ''' </summary>
    Public Function GetBounds() As Rectangle
        ' Rectangle is a value type, so callers get a copy, and changing it does not move the
        ' outline.
        Return _bounds
    End Function

    ''' <summary>
    ''' Sets the rectangle to draw the figure into.
    ''' </summary>
    Public Sub SetBounds(ByVal value As Rectangle)
        _bounds = value
    End Sub

    ''' <summary>
    ''' Gets the corner radaius of the figure
    ''' </summary>
    Public Function GetCornerRadius() As CornerRadius
        Return _cornerRadius
    End Function

    ''' <summary>
    ''' Sets the corner radaius of the figure
    ''' </summary>
    Public Sub SetCornerRadius(ByVal value As CornerRadius)
        _cornerRadius = value
    End Sub

    ''' <summary>
    ''' Constructs a path what draws a rectangle with 
    ''' all the corners rounded
    ''' </summary>
    ''' <returns>The <see cref="GraphicsPath"/></returns>
	Public Function ToGraphicsBezierPath() As GraphicsPath
        ' Each call builds a new path; it is returned undisposed.
        Dim path As New GraphicsPath()

        Dim x As Integer = GetBounds().X
        Dim y As Integer = GetBounds().Y
        Dim width As Integer = GetBounds().Width
        Dim height As Integer = GetBounds().Height

        ' Top-left corner: a Bezier from (x, y+TL) to (x+TL, y) with its first control point at
        ' the corner (x, y); for bounds (0,0,100,40) and TL 10 it runs from (0,10) to (10,0),
        ' bending toward (0,0).
        path.AddBezier(x, y + GetCornerRadius().TopLeft, x, y, x + GetCornerRadius().TopLeft, y, x + GetCornerRadius().TopLeft, y)
        ' Top edge from the end of that curve to the start of the top-right curve: (10,0) to
        ' (90,0) in the example when TR is 10.
        path.AddLine(x + GetCornerRadius().TopLeft, y, x + width - GetCornerRadius().TopRight, y)
        ' Top-right corner, mirrored: it bends toward (x+width, y) and ends TR pixels down the
        ' right edge.
        path.AddBezier(x + width - GetCornerRadius().TopRight, y, x + width, y, x + width, y + GetCornerRadius().TopRight, x + width, y + GetCornerRadius().TopRight)
        path.AddLine(x + width, y + GetCornerRadius().TopRight, x + width, y + height - GetCornerRadius().BottomRigth)
        path.AddBezier(x + width, y + height - GetCornerRadius().BottomRigth, x + width, y + height, x + width - GetCornerRadius().BottomRigth, y + height, x + width - GetCornerRadius().BottomRigth, y + height)
        path.AddLine(x + width - GetCornerRadius().BottomRigth, y + height, x + GetCornerRadius().BottomLeft, y + height)
        path.AddBezier(x + GetCornerRadius().BottomLeft, y + height, x, y + height, x, y + height - GetCornerRadius().BottomLeft, x, y + height - GetCornerRadius().BottomLeft)
        ' Left edge rises back to the first point, so CloseFigure joins two points that coincide.
        path.AddLine(x, y + height - GetCornerRadius().BottomLeft, x, y + GetCornerRadius().TopLeft)
        path.CloseFigure()

        Return path
    End Function

    ''' <summary>
    ''' Constructs a path what draws a rectangle with 
    ''' only the right corners rounded
    ''' </summary>
    ''' <returns>The <see cref="GraphicsPath"/></returns>
	Public Function GetLeftSquaredPath() As GraphicsPath
        ' Same walk, but the left corners stay sharp and only TopRight and BottomRight are read.
        Dim path As New GraphicsPath()

        Dim x As Integer = GetBounds().X
        Dim y As Integer = GetBounds().Y
        Dim width As Integer = GetBounds().Width
        Dim height As Integer = GetBounds().Height

        path.AddLine(x, y, x + width - GetCornerRadius().TopRight, y)
        path.AddBezier(x + width - GetCornerRadius().TopRight, y, x + width, y, x + width, y + GetCornerRadius().TopRight, x + width, y + GetCornerRadius().TopRight)
        path.AddLine(x + width, y + GetCornerRadius().TopRight, x + width, y + height - GetCornerRadius().BottomRigth)
        path.AddBezier(x + width, y + height - GetCornerRadius().BottomRigth, x + width, y + height, x + width - GetCornerRadius().BottomRigth, y + height, x + width - GetCornerRadius().BottomRigth, y + height)
        ' Bottom edge runs all the way to (x, y+height), leaving the bottom-left corner square.
        path.AddLine(x + width - GetCornerRadius().BottomRigth, y + height, x, y + height)
        path.AddLine(x, y + height, x, y)
        path.CloseFigure()

        Return path
    End Function


    ''' <summary>
    ''' Constructs a path what draws a rectangle with 
    ''' only the left corners rounded
    ''' </summary>
    ''' <returns>The <see cref="GraphicsPath"/></returns>
	Public Function GetLeftRoundedPath() As GraphicsPath
        ' Right corners are sharp here; only TopLeft and BottomLeft are read.
        Dim path As New GraphicsPath()

        Dim x As Integer = GetBounds().X
        Dim y As Integer = GetBounds().Y
        Dim width As Integer = GetBounds().Width
        Dim height As Integer = GetBounds().Height

        path.AddBezier(x, y + GetCornerRadius().TopLeft, x, y, x + GetCornerRadius().TopLeft, y, x + GetCornerRadius().TopLeft, y)
        path.AddLine(x + GetCornerRadius().TopLeft, y, x + width, y)
        ' The right edge is one straight line, so both right corners are square.
        path.AddLine(x + width, y, x + width, y + height)
        path.AddLine(x + width, y + height, x + GetCornerRadius().BottomLeft, y + height)
        path.AddBezier(x + GetCornerRadius().BottomLeft, y + height, x, y + height, x, y + height - GetCornerRadius().BottomLeft, x, y + height - GetCornerRadius().BottomLeft)
        path.AddLine(x, y + height - GetCornerRadius().BottomLeft, x, y + GetCornerRadius().TopLeft)
        path.CloseFigure()

        Return path
    End Function

    ''' <summary>
    ''' Constructs a path what draws a rectangle with 
    ''' only the bottom corners rounded
    ''' </summary>
    ''' <returns>The <see cref="GraphicsPath"/></returns>
    Public Function GetBottomRoundedPath() As GraphicsPath
        Dim path As New GraphicsPath()

        Dim x As Integer = GetBounds().X
        Dim y As Integer = GetBounds().Y
        Dim width As Integer = GetBounds().Width
        Dim height As Integer = GetBounds().Height

        ' Top edge spans the full width from (x, y).
        path.AddLine(x, y, x + width, y)
        path.AddLine(x + width, y, x + width, y + height - GetCornerRadius().BottomRigth)
        path.AddBezier(x + width, y + height - GetCornerRadius().BottomRigth, x + width, y + height, x + width - GetCornerRadius().BottomRigth, y + height, x + width - GetCornerRadius().BottomRigth, y + height)
        path.AddLine(x + width - GetCornerRadius().BottomRigth, y + height, x + GetCornerRadius().BottomLeft, y + height)
        path.AddBezier(x + GetCornerRadius().BottomLeft, y + height, x, y + height, x, y + height - GetCornerRadius().BottomLeft, x, y + height - GetCornerRadius().BottomLeft)
        ' The left edge stops TopLeft pixels below y, although the top-left corner is not curved;
        ' CloseFigure then adds the last straight segment back to (x, y).
        path.AddLine(x, y + height - GetCornerRadius().BottomLeft, x, y + GetCornerRadius().TopLeft)
        path.CloseFigure()

        Return path
    End Function

    ''' <summary>
    ''' Constructs a path what draws a rectangle with 
    ''' all the corners rounded using arcs
    ''' </summary>
    Public Function GetArcPath() As GraphicsPath
        ' With AddArc, each corner value is the width and height of the bounding ellipse, so it
        ' acts as a diameter.
        Dim path As New GraphicsPath()

        Dim x As Integer = GetBounds().X
        Dim y As Integer = GetBounds().Y
        Dim width As Integer = GetBounds().Width
        Dim height As Integer = GetBounds().Height

        ' Quarter arc from 180° to 270° in a TL-by-TL box at (x, y); TL 10 rounds the corner with
        ' a radius of 5 pixels.
        path.AddArc(x, y, GetCornerRadius().TopLeft, GetCornerRadius().TopLeft, 180.0F, 90.0F)
        ' GraphicsPath joins each new arc to the previous point with a straight line, and that
        ' line is the top edge; the right and bottom edges form the same way.
        path.AddArc(x + width - GetCornerRadius().TopRight, y, GetCornerRadius().TopRight, GetCornerRadius().TopRight, 270.0F, 90.0F)
        path.AddArc(x + width - GetCornerRadius().BottomRigth, y + height - GetCornerRadius().BottomRigth, GetCornerRadius().BottomRigth, GetCornerRadius().BottomRigth, 0.0F, 90.0F)
        path.AddArc(x, y + height - GetCornerRadius().BottomLeft, GetCornerRadius().BottomLeft, GetCornerRadius().BottomLeft, 90.0F, 90.0F)
        ' CloseFigure adds the left edge back to the start of the top-left arc.
        path.CloseFigure()

        Return path
    End Function

    ''' <summary>
    ''' Top corners match ToGraphicsBezierPath, but the bottom corners curve outward. The bottom
    ''' edge runs from x+width+BR to x-BL, past the bounds on both sides: for bounds (0,0,100,40)
    ''' with both bottom values 10, it goes from (110,40) to (-10,40).
    ''' </summary>
    Public Function GetAlternatePath() As GraphicsPath
        Dim path As New GraphicsPath()

        Dim x As Integer = GetBounds().X
        Dim y As Integer = GetBounds().Y
        Dim width As Integer = GetBounds().Width
        Dim height As Integer = GetBounds().Height

        path.AddBezier(x, y + GetCornerRadius().TopLeft, x, y, x + GetCornerRadius().TopLeft, y, x + GetCornerRadius().TopLeft, y)
        path.AddLine(x + GetCornerRadius().TopLeft, y, x + width - GetCornerRadius().TopRight, y)
        path.AddBezier(x + width - GetCornerRadius().TopRight, y, x + width, y, x + width, y + GetCornerRadius().TopRight, x + width, y + GetCornerRadius().TopRight)
        path.AddLine(x + width, y + GetCornerRadius().TopRight, x + width, y + height - GetCornerRadius().BottomRigth)
        ' Bends out to (x+width+BR, y+height), outside the bounds.
        path.AddBezier(x + width, y + height - GetCornerRadius().BottomRigth, x + width, y + height, x + width + GetCornerRadius().BottomRigth, y + height, x + width + GetCornerRadius().BottomRigth, y + height)
        path.AddLine(x + width + GetCornerRadius().BottomRigth, y + height, x - GetCornerRadius().BottomLeft, y + height)
        ' Starts BL pixels left of x and turns up into the left edge.
        path.AddBezier(x - GetCornerRadius().BottomLeft, y + height, x, y + height, x, y + height - GetCornerRadius().BottomLeft, x, y + height - GetCornerRadius().BottomLeft)
        path.AddLine(x, y + height - GetCornerRadius().BottomLeft, x, y + GetCornerRadius().TopLeft)
        path.CloseFigure()

        Return path
    End Function

End Class
End Namespace
