Imports System.Drawing.Drawing2D

Namespace ALLENEX.BS.CG.WindowUI

''' <summary>
''' 控件的三种状态: 默认、鼠标进入高亮、按下.
''' </summary>
Friend Enum EnumControlState
    [Default]
    HeightLight
    Focused
End Enum

''' <summary>
''' GDI+ 绘图辅助: 圆角矩形的填充、边框, 椭圆与图片.
''' </summary>
Friend NotInheritable Class GDIHelper

    ''' <summary>
    ''' 抗锯齿、高质量绘图.
    ''' </summary>
    Public Shared Sub InitializeGraphics(ByVal g As Graphics)
        ' These settings stay on g until they are changed, so they must be applied before drawing.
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
        ' ToGraphicsBezierPath builds a new path on each call, and Using disposes it together with
        ' the brush.
        Using path As GraphicsPath = roundRect.ToGraphicsBezierPath(), brush As New SolidBrush(color)
            g.FillPath(brush, path)
        End Using
    End Sub

    ''' <summary>
    ''' 按角度从 First 到 Second 线性渐变填充圆角矩形; Factors 与 Positions 给出两个以上时按它们过渡.
    ''' </summary>
    Public Shared Sub FillRectangle(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As GradientColor, Optional ByVal angle As Single = 90.0F)
        Dim bounds As Rectangle = roundRect.GetBounds()
        ' A LinearGradientBrush cannot be built over a zero-width or zero-height rectangle, so
        ' such bounds draw nothing.
        If bounds.Width <= 0 OrElse bounds.Height <= 0 Then
            Return
        End If
        Using path As GraphicsPath = roundRect.ToGraphicsBezierPath(), brush As New LinearGradientBrush(bounds, color.First, color.Second, angle)
            ' A Blend is used only when both arrays exist, have equal length and hold at least two
            ' entries. Otherwise the fill is a plain two-colour gradient.
            If color.Factors IsNot Nothing AndAlso color.Positions IsNot Nothing AndAlso color.Factors.Length >= 2 AndAlso color.Factors.Length = color.Positions.Length Then
                brush.Blend = New Blend() With {.Factors = color.Factors, .Positions = color.Positions}
            End If
            g.FillPath(brush, path)
        End Using
    End Sub

    ''' <summary>
    ''' BSButtonEXB 下部三分之一的半透明高光带.
    ''' </summary>
    Public Shared Sub FillRectangleButtonEXB1(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As GradientColor)
        ' This draws the same gradient as FillRectangle, at the default angle of 90.
        FillRectangle(g, roundRect, color)
    End Sub

    ''' <summary>
    ''' 从 color1 到 color2 自上而下渐变填充圆角矩形.
    ''' </summary>
    Public Shared Sub FillPath(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color1 As Color, ByVal color2 As Color)
        ' Both arrays are Nothing, so no Blend is used, and the default angle of 90 runs from
        ' color1 at the top to color2 at the bottom.
        FillRectangle(g, roundRect, New GradientColor(color1, color2, Nothing, Nothing))
    End Sub

    Public Shared Sub FillEllipse(ByVal g As Graphics, ByVal rect As RectangleF, ByVal color As Color)
        Using brush As New SolidBrush(color)
            g.FillEllipse(brush, rect)
        End Using
    End Sub

    ''' <summary>
    ''' 在 rect 的位置绘制图片: 给出 size 时按 size 大小, 否则填满 rect.
    ''' </summary>
    Public Shared Sub DrawImage(ByVal g As Graphics, ByVal rect As Rectangle, ByVal img As Image, Optional ByVal size As Size = Nothing)
        ' An omitted size is Size.Empty, so the image fills rect. Size(10, 0) is not empty, so it
        ' is drawn with zero height.
        If size.IsEmpty Then
            size = rect.Size
        End If
        g.DrawImage(img, New Rectangle(rect.Location, size))
    End Sub

    ''' <summary>
    ''' 沿圆角矩形绘制边框.
    ''' </summary>
    Public Shared Sub DrawPathBorder(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As Color, Optional ByVal borderWidth As Integer = 1)
        ' With grow 0 the pen is centred on the outline, so half of its width falls outside the
        ' shape.
        DrawBorder(g, roundRect, 0, color, borderWidth, Nothing)
    End Sub

    ''' <summary>
    ''' 紧贴圆角矩形外侧绘制边框.
    ''' </summary>
    Public Shared Sub DrawPathOuterBorder(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As Color, ByVal borderWidth As Integer)
        ' The bounds grow by borderWidth on every side. With width 2, the outline sits 2 pixels
        ' outside each edge.
        DrawBorder(g, roundRect, borderWidth, color, borderWidth, Nothing)
    End Sub

    ''' <summary>
    ''' 紧贴圆角矩形内侧绘制边框.
    ''' </summary>
    Public Shared Sub DrawPathInnerBorder(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As Color, ByVal borderWidth As Single)
        ' The outline moves inward by floor(width / 2). A width of 3 gives 1 pixel, and a width of
        ' 2.5 also gives 1.
        DrawBorder(g, roundRect, -CInt(Math.Floor(borderWidth / 2)), color, borderWidth, Nothing)
    End Sub

    ''' <summary>
    ''' 内边框里侧的一圈淡色光晕.
    ''' </summary>
    Public Shared Sub DrawPathInnerBorderOut(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As Color, ByVal borderWidth As Integer)
        ' The outline moves inward by floor(w / 2) + w, which is 3 pixels for w = 2. The colour
        ' keeps its RGB values but takes alpha 60.
        DrawBorder(g, roundRect, -CInt(Math.Floor(borderWidth / 2)) - borderWidth, Drawing.Color.FromArgb(60, color), borderWidth, Nothing)
    End Sub

    ''' <summary>
    ''' 外侧虚线边框; dashOffset 为虚线起点的偏移, 改变它虚线就流动.
    ''' </summary>
    Public Shared Sub DrawPathOuterBorderXuXian(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal color As Color, ByVal borderWidth As Single, ByVal dashOffset As Single)
        ' The outline grows by ceiling(width / 2), which is 1 for width 1. dashOffset always has a
        ' value here, so this border is always dashed.
        DrawBorder(g, roundRect, CInt(Math.Ceiling(borderWidth / 2)), color, borderWidth, dashOffset)
    End Sub

    ''' <summary>
    ''' 把圆角矩形向外扩 grow 像素 (负数向内收) 后描边; dashOffset 不为 Nothing 时用虚线.
    ''' </summary>
    Private Shared Sub DrawBorder(ByVal g As Graphics, ByVal roundRect As RoundRectangle, ByVal grow As Integer, ByVal color As Color, ByVal width As Single, ByVal dashOffset As Single?)
        Dim bounds As Rectangle = roundRect.GetBounds()
        ' Inflate adds grow on each side, so the width and height change by 2 * grow. The corner
        ' radius is not rescaled.
        bounds.Inflate(grow, grow)
        ' A new RoundRectangle is built, so the caller's rectangle keeps its bounds.
        Using path As GraphicsPath = New RoundRectangle(bounds, roundRect.GetCornerRadius()).ToGraphicsBezierPath(), pen As New Pen(color, width)
            ' The three solid-border callers pass Nothing here.
            If dashOffset.HasValue Then
                pen.DashStyle = DashStyle.Dash
                pen.DashOffset = dashOffset.Value
            End If
            g.DrawPath(pen, path)
        End Using
    End Sub

End Class

End Namespace
