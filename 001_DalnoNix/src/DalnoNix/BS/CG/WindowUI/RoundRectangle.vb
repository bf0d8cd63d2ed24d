' Builds closed GraphicsPath outlines for a rectangle whose four corners can each have their own
' radius. The Rectangle and CornerRadius are stored through the constructors or the Set methods.
' Each Create method reads the bounds once into locals and then goes clockwise from the top-left
' corner: top edge, right edge, bottom edge, left edge, then it closes the figure. The three
' builders differ in how the corners are shaped. Each call returns a new path, which the caller
' owns and disposes.
Namespace DalnoNix.BS.CG.WindowUI
    Friend Class RoundRectangle

#Region " Fields "

        ''' <summary>
        ''' Both fields are hidden from the debugger's variable windows. They are read and written
        ''' only through the Get and Set methods, and those methods do no validation.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Private _bounds As Rectangle
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Private _cornerRadius As CornerRadius

#End Region

#Region " Constructors "

        Sub New(ByVal bounds As Rectangle, ByVal radius As CornerRadius)
            MyBase.New()
            SetBounds(bounds)
            SetCornerRadius(radius)
        End Sub

        ''' <summary>
        ''' 四个角使用同一个圆角值.
        ''' </summary>
        Sub New(ByVal bounds As Rectangle, ByVal radius As Integer)
            Me.New(bounds, New CornerRadius(radius))
        End Sub

#End Region

#Region " Properties "

        Public Function GetBounds() As Rectangle
            Return _bounds
        End Function

        Public Sub SetBounds(ByVal value As Rectangle)
            _bounds = value
        End Sub

        Public Function GetCornerRadius() As CornerRadius
            Return _cornerRadius
        End Function

        Public Sub SetCornerRadius(ByVal value As CornerRadius)
            _cornerRadius = value
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Each corner is a cubic Bezier curve, joined to the next by straight edges. The first
        ''' control point is the rectangle's corner, and the second control point equals the curve's
        ''' end point. Example: bounds (0, 0, 100, 50) with TopLeft 8 and TopRight 6 give a curve
        ''' from (0, 8), pulled toward (0, 0), ending at (8, 0), then a line to (94, 0). A zero
        ''' radius collapses that corner's curve to the corner point itself.
        ''' </summary>
        Public Function CreateBezierCornerPath() As Drawing2D.GraphicsPath

            Dim path As New Drawing2D.GraphicsPath
            Dim x As Integer = GetBounds().X
            Dim y As Integer = GetBounds().Y
            Dim width As Integer = GetBounds().Width
            Dim height As Integer = GetBounds().Height

            path.AddBezier(x, y + GetCornerRadius().TopLeft, _
                        x, y, _
                        x + GetCornerRadius().TopLeft, y, _
                        x + GetCornerRadius().TopLeft, y)

            path.AddLine((x + GetCornerRadius().TopLeft), y, (x + width - GetCornerRadius().TopRight), y)

            path.AddBezier(x + width - GetCornerRadius().TopRight, y, _
                        x + width, y, _
                        x + width, y + GetCornerRadius().TopRight, _
                        x + width, y + GetCornerRadius().TopRight)

            path.AddLine(x + width, y + GetCornerRadius().TopRight, _
                      x + width, (y + height - GetCornerRadius().BottomRigth))

            path.AddBezier(x + width, y + height - GetCornerRadius().BottomRigth, _
                        x + width, y + height, _
                        x + width - GetCornerRadius().BottomRigth, y + height, _
                        x + width - GetCornerRadius().BottomRigth, y + height)

            path.AddLine((x + width - GetCornerRadius().BottomRigth), y + height, _
                      (x + GetCornerRadius().BottomLeft), y + height)

            path.AddBezier(x + GetCornerRadius().BottomLeft, y + height, _
                        x, y + height, _
                        x, y + height - GetCornerRadius().BottomLeft, _
                        x, y + height - GetCornerRadius().BottomLeft)

            ' Ends exactly where the first curve began, so CloseFigure adds only a zero-length
            ' segment.
            path.AddLine(x, y + height - GetCornerRadius().BottomLeft, x, (y + GetCornerRadius().TopLeft))

            path.CloseFigure()

            Return path

        End Function

        ''' <summary>
        ''' Each corner is a 90-degree arc drawn in an r-by-r box placed inside that corner.
        ''' GraphicsPath joins consecutive arcs in one figure with straight lines, and those lines
        ''' become the edges. Angles run clockwise from the positive x axis, so the top-left arc
        ''' sweeps from 180 (left side) to 270 (top). Example: bounds (10, 10, 80, 40) with TopRight
        ''' 12 put that arc's box at (78, 10), sized 12 by 12.
        ''' </summary>
        Public Function CreateArcCornerPath() As Drawing2D.GraphicsPath

            Dim path As New Drawing2D.GraphicsPath
            Dim x As Integer = GetBounds().X
            Dim y As Integer = GetBounds().Y
            Dim width As Integer = GetBounds().Width
            Dim height As Integer = GetBounds().Height

            ' A zero radius is a square corner: the corner point itself, since AddArc refuses a zero size.
            If GetCornerRadius().TopLeft > 0 Then path.AddArc(x, y, GetCornerRadius().TopLeft, GetCornerRadius().TopLeft, 180, 90) Else path.AddLine(x, y, x, y)

            If GetCornerRadius().TopRight > 0 Then path.AddArc(x + width - GetCornerRadius().TopRight, y, GetCornerRadius().TopRight, GetCornerRadius().TopRight, 270, 90) Else path.AddLine(x + width, y, x + width, y)

            If GetCornerRadius().BottomRigth > 0 Then path.AddArc(x + width - GetCornerRadius().BottomRigth, y + height - GetCornerRadius().BottomRigth, GetCornerRadius().BottomRigth, GetCornerRadius().BottomRigth, 0, 90) Else path.AddLine(x + width, y + height, x + width, y + height)

            If GetCornerRadius().BottomLeft > 0 Then path.AddArc(x, y + height - GetCornerRadius().BottomLeft, GetCornerRadius().BottomLeft, GetCornerRadius().BottomLeft, 90, 90) Else path.AddLine(x, y + height, x, y + height)

            path.CloseFigure()

            Return path

        End Function

        ''' <summary>
        ''' The top corners and the right edge match CreateBezierCornerPath, but the bottom corners
        ''' bend outward. The bottom-right curve ends at x + width + BottomRigth, and the
        ''' bottom-left curve starts at x - BottomLeft, so the figure is wider than the bounds along
        ''' its bottom. Example: bounds (0, 0, 100, 50) with both bottom radii 5 give a bottom edge
        ''' from (105, 50) to (-5, 50).
        ''' </summary>
        Public Function CreateOvershootCornerPath() As Drawing2D.GraphicsPath

            Dim path As New Drawing2D.GraphicsPath
            Dim x As Integer = GetBounds().X
            Dim y As Integer = GetBounds().Y
            Dim width As Integer = GetBounds().Width
            Dim height As Integer = GetBounds().Height

            path.AddBezier(x, y + GetCornerRadius().TopLeft, _
                        x, y, _
                        x + GetCornerRadius().TopLeft, y, _
                        x + GetCornerRadius().TopLeft, y)
            path.AddLine((x + GetCornerRadius().TopLeft), y, (x + width - GetCornerRadius().TopRight), y)

            path.AddBezier(x + width - GetCornerRadius().TopRight, y, _
                        x + width, y, _
                        x + width, y + GetCornerRadius().TopRight, _
                        x + width, y + GetCornerRadius().TopRight)
            path.AddLine(x + width, y + GetCornerRadius().TopRight, _
                      x + width, (y + height - GetCornerRadius().BottomRigth))

            path.AddBezier(x + width, y + height - GetCornerRadius().BottomRigth, _
                        x + width, y + height, _
                        x + width + GetCornerRadius().BottomRigth, y + height, _
                        x + width + GetCornerRadius().BottomRigth, y + height)
            path.AddLine((x + width + GetCornerRadius().BottomRigth), y + height, _
                      (x - GetCornerRadius().BottomLeft), y + height)

            path.AddBezier(x - GetCornerRadius().BottomLeft, y + height, _
                        x, y + height, _
                        x, y + height - GetCornerRadius().BottomLeft, _
                        x, y + height - GetCornerRadius().BottomLeft)
            path.AddLine(x, y + height - GetCornerRadius().BottomLeft, x, (y + GetCornerRadius().TopLeft))

            path.CloseFigure()

            Return path

        End Function

#End Region

    End Class
End Namespace
