Namespace DalnoNix.DALNONIXWin

''' <summary>
''' 九宫格绘制皮肤图片: 四角保持原大小, 四边与中间拉伸.
''' </summary>
Friend NotInheritable Class ImageDrawRect

    ''' <summary>
    ''' 把 img 的第 index 帧 (共 totalIndex 帧, 横向排列) 画满 destRect.
    ''' margins 的 Left/Top/Right/Bottom 是四边固定不拉伸的宽度.
    ''' </summary>
    Public Shared Sub DrawRect(ByVal g As Graphics, ByVal img As Bitmap, ByVal destRect As Rectangle, ByVal margins As Rectangle, ByVal index As Integer, ByVal totalIndex As Integer)
        ' Each frame's width is the integer quotient of the image width by totalIndex, so leftover
        ' pixels on the right are never drawn. For example, width 100 with 3 frames gives frames
        ' 33 wide. A totalIndex of zero throws.
        Dim w As Integer = img.Width \ totalIndex
        ' index counts from 1, so frame 1 starts at x 0 and frame 2 starts at x w.
        Dim src As New Rectangle((index - 1) * w, 0, w, img.Height)
        ' Rectangle.Right is X + Width and Bottom is Y + Height, so the right and bottom fixed
        ' widths come from those sums.
        Dim l As Integer = margins.Left, t As Integer = margins.Top, r As Integer = margins.Right, b As Integer = margins.Bottom
        ' Each array holds four cut lines, and cell (i, j) spans from line i to line i + 1.
        Dim srcX() As Integer = {src.Left, src.Left + l, src.Right - r, src.Right}
        Dim srcY() As Integer = {src.Top, src.Top + t, src.Bottom - b, src.Bottom}
        Dim dstX() As Integer = {destRect.Left, destRect.Left + l, destRect.Right - r, destRect.Right}
        Dim dstY() As Integer = {destRect.Top, destRect.Top + t, destRect.Bottom - b, destRect.Bottom}
        For i As Integer = 0 To 2
            For j As Integer = 0 To 2
                Dim d As Rectangle = Rectangle.FromLTRB(dstX(i), dstY(j), dstX(i + 1), dstY(j + 1))
                Dim s As Rectangle = Rectangle.FromLTRB(srcX(i), srcY(j), srcX(i + 1), srcY(j + 1))
                ' Cells with no positive size are skipped. With a destination 10 wide and l = r =
                ' 8, the middle column would run from 8 to 2, so it is not drawn.
                If d.Width > 0 AndAlso d.Height > 0 AndAlso s.Width > 0 AndAlso s.Height > 0 Then
                    g.DrawImage(img, d, s, GraphicsUnit.Pixel)
                End If
            Next
        Next
    End Sub

End Class

End Namespace
