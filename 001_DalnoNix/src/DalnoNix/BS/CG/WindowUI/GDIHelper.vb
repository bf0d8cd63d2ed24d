Imports System.Drawing.Drawing2D

Namespace DalnoNix.BS.CG.WindowUI

''' <summary>
''' GDI+ 绘图辅助: 圆角矩形的填充与边框.
''' </summary>
Friend NotInheritable Class GDIHelper

    ''' <summary>
    ''' 抗锯齿、高质量绘图.
    ''' </summary>
    Public Shared Sub InitializeGraphics(ByVal g As Graphics)
        ' These settings stay on the Graphics for the rest of the paint call, so they also affect
        ' drawing done after this helper returns.
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.CompositingQuality = CompositingQuality.HighQuality
        g.PixelOffsetMode = PixelOffsetMode.HighQuality
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
    End Sub

    ''' <summary>
    ''' 纯色填充圆角矩形.
    ''' </summary>
    Public Shared Sub FillRectangle(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As Color)
        ' The Bezier outline is rebuilt on every call, and the Using disposes both the path and
        ' the brush when the call ends.
        Using path As GraphicsPath = roundRect.CreateBezierCornerPath(), brush As New SolidBrush(color)
            g.FillPath(brush, path)
        End Using
    End Sub

    ''' <summary>
    ''' 从 First 到 Second 自上而下渐变填充圆角矩形.
    ''' </summary>
    Public Shared Sub FillRectangle(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As GradientColor)
        ' First becomes the top colour and Second the bottom colour.
        FillPath(g, roundRect, color.First, color.Second)
    End Sub

    ''' <summary>
    ''' 从 color1 到 color2 自上而下渐变填充圆角矩形.
    ''' </summary>
    Public Shared Sub FillPath(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color1 As Color, ByVal color2 As Color)
        Dim bounds As Rectangle = roundRect.GetBounds()
        ' LinearGradientBrush throws on a rectangle of zero width or height, so an empty or
        ' inverted outline draws nothing instead.
        If bounds.Width <= 0 OrElse bounds.Height <= 0 Then
            Return
        End If
        ' The gradient is laid out over the outline's bounding rectangle, from color1 at its top
        ' edge to color2 at its bottom.
        Using path As GraphicsPath = roundRect.CreateBezierCornerPath(), brush As New LinearGradientBrush(bounds, color1, color2, LinearGradientMode.Vertical)
            g.FillPath(brush, path)
        End Using
    End Sub

    ''' <summary>
    ''' 沿圆角矩形绘制边框.
    ''' </summary>
    Public Shared Sub DrawPathBorder(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As Color, Optional ByVal borderWidth As Integer = 1)
        ' The pen is centred on the outline, so for borderWidth above 1 half the stroke falls
        ' outside the bounds.
        Using path As GraphicsPath = roundRect.CreateBezierCornerPath(), pen As New Pen(color, borderWidth)
            g.DrawPath(pen, path)
        End Using
    End Sub

    ''' <summary>
    ''' 紧贴圆角矩形外侧绘制边框.
    ''' </summary>
    Public Shared Sub DrawPathOuterBorder(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As Color, ByVal borderWidth As Integer)
        Dim bounds As Rectangle = roundRect.GetBounds()
        ' Growing the bounds by borderWidth on each side moves the centred stroke outward. For
        ' example, bounds 10,10,100,50 with width 2 become 8,8,104,54 with the same corner values.
        bounds.Inflate(borderWidth, borderWidth)
        DrawPathBorder(g, New RoundRectangle(bounds, roundRect.GetCornerRadius()), color, borderWidth)
    End Sub

End Class

''' <summary>
''' 四个角各自的圆角值.
''' </summary>
Public Structure CornerRadius
    ''' <summary>
    ''' Each corner is set independently; the Integer constructor gives all four the same value.
    ''' </summary>
    Public TopLeft As Integer
    Public TopRight As Integer
    Public BottomLeft As Integer
    Public BottomRigth As Integer

    Public Sub New(ByVal radius As Integer)
        Me.TopLeft = radius
        Me.TopRight = radius
        Me.BottomLeft = radius
        Me.BottomRigth = radius
    End Sub
End Structure

''' <summary>
''' 渐变色.
''' </summary>
Friend Structure GradientColor
    Public First As Color
    Public Second As Color
    Public Factors As Single()
    Public Positions As Single()

    Public Sub New(ByVal color1 As Color, ByVal color2 As Color, ByVal factors As Single(), ByVal positions As Single())
        Me.First = color1
        Me.Second = color2
        ' New Single(-1) {} is an empty array, so after this constructor Factors and Positions are
        ' never Nothing. A default-initialised GradientColor still holds Nothing in both.
        Me.Factors = If(factors Is Nothing, New Single(-1) {}, factors)
        Me.Positions = If(positions Is Nothing, New Single(-1) {}, positions)
    End Sub
End Structure

End Namespace
