<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' 测试用: 把控件放到一个显示出来的窗体上, 移动指针, 读取像素.
''' </summary>
Friend Module Support

    Friend Function Host(ByVal ParamArray controls As Control()) As Form
        Dim form As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .ClientSize = New Size(700, 500)}
        form.Controls.AddRange(controls)
        form.Show()
        Pump()
        Return form
    End Function

    Friend Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>把指针移到控件内的一点 (客户区坐标).</summary>
    Friend Sub PointAt(ByVal c As Control, ByVal x As Integer, ByVal y As Integer)
        Cursor.Position = c.PointToScreen(New Point(x, y))
        Pump()
    End Sub

    Friend Function Snapshot(ByVal c As Control) As Bitmap
        Dim b As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(b, New Rectangle(0, 0, c.Width, c.Height))
        Return b
    End Function

    Friend Function Flat(ByVal c As Color) As Bitmap
        Dim b As New Bitmap(8, 8)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    Friend Function Same(ByVal a As Color, ByVal b As Color, Optional ByVal tolerance As Integer = 8) As Boolean
        Return Math.Abs(CInt(a.R) - b.R) <= tolerance AndAlso Math.Abs(CInt(a.G) - b.G) <= tolerance AndAlso Math.Abs(CInt(a.B) - b.B) <= tolerance
    End Function

End Module
