<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' 测试用: 把控件放到一个显示出来的窗体上, 移动指针, 读取像素.
''' </summary>
Friend Module Support

    Friend Function Host(ByVal ParamArray controls As Control()) As Form
        ' The form is placed at the screen origin. Its 700x500 client area covers every layout the
        ' tests use.
        Dim form As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .ClientSize = New Size(700, 500)}
        form.Controls.AddRange(controls)
        ' Parking the cursor near the bottom-right keeps it off controls placed near the top-left,
        ' so nothing starts hovered.
        Cursor.Position = New Point(690, 490)
        form.Show()
        ' Pumping after Show lets pending layout and paint messages run before the caller inspects
        ' anything. The caller disposes the returned form.
        Pump()
        Return form
    End Function

    Friend Sub Pump()
        ' This is a fixed five passes, not a loop until the queue is empty.
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>把指针移到控件内的一点 (客户区坐标).</summary>
    Friend Sub PointAt(ByVal c As Control, ByVal x As Integer, ByVal y As Integer)
        Cursor.Position = c.PointToScreen(New Point(x, y))
        ' The 40 ms wait lets the hover and leave messages from the move be processed.
        Wait(40)
    End Sub

    ''' <summary>MouseLeave 只在指针真正离开面板 (及其子控件) 时发生, 移到子控件上不算.</summary>
    Friend Sub AssertLeavesOnlyWhenOutside(ByVal panel As Panel)
        ' (30,30) lies on the child label (20..70 by 20..50), (150,80) lies on the panel itself,
        ' and (400,300) lies outside the 200x100 panel.
        panel.Location = New Point(10, 10)
        panel.Size = New Size(200, 100)
        panel.Controls.Add(New Label With {.Location = New Point(20, 20), .Size = New Size(50, 30)})
        Dim left As Integer = 0
        AddHandler panel.MouseLeave, Sub() left += 1
        Using Host(panel)
            PointAt(panel, 150, 80)
            PointAt(panel, 30, 30)
            PointAt(panel, 150, 80)
            Assert.Equal(0, left)
            PointAt(panel, 30, 30)
            PointAt(panel, 400, 300)
            Assert.True(left >= 1)
        End Using
    End Sub

    ''' <summary>把一条窗口消息直接交给控件的 WndProc, 与系统发来的消息走同一条路.</summary>
    Friend Sub Send(ByVal c As Control, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
        Dim m As Message = Message.Create(c.Handle, msg, New IntPtr(wParam), New IntPtr(lParam))
        ' WndProc is protected, so it is reached through reflection on Control. Because it is
        ' overridable, Invoke runs the control's own override.
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {m})
        Pump()
    End Sub

    ''' <summary>在控件内的一点按下并松开鼠标左键.</summary>
    Friend Sub ClickAt(ByVal c As Control, ByVal x As Integer, ByVal y As Integer)
        ' x goes in the low word and y in the high word. For example, (2,10) becomes (10 << 16) Or
        ' 2 = 655362.
        Send(c, &H201, 1, (y << 16) Or x)
        Send(c, &H202, 0, (y << 16) Or x)
    End Sub

    ''' <summary>向控件逐个发送字符.</summary>
    Friend Sub TypeText(ByVal c As Control, ByVal text As String)
        For Each ch As Char In text
            ' 0x102 is WM_CHAR. An lParam of 1 is a repeat count of one.
            Send(c, &H102, AscW(ch), 1)
        Next
    End Sub

    Friend Function Snapshot(ByVal c As Control) As Bitmap
        Dim b As New Bitmap(c.Width, c.Height)
        ' DrawToBitmap renders through the control's own painting, so windows overlapping it on
        ' screen do not affect the pixels.
        c.DrawToBitmap(b, New Rectangle(0, 0, c.Width, c.Height))
        Return b
    End Function

    ''' <summary>处理消息 ms 毫秒, 让计时器走动.</summary>
    Friend Sub Wait(ByVal ms As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>区域内满足条件的像素个数.</summary>
    Friend Function Count(ByVal b As Bitmap, ByVal area As Rectangle, ByVal test As Func(Of Color, Boolean)) As Integer
        Dim n As Integer = 0
        ' The area is clamped to the bitmap. Right and Bottom are exclusive, so an area partly
        ' outside counts only the overlapping pixels.
        For x As Integer = Math.Max(area.Left, 0) To Math.Min(area.Right, b.Width) - 1
            For y As Integer = Math.Max(area.Top, 0) To Math.Min(area.Bottom, b.Height) - 1
                If test(b.GetPixel(x, y)) Then n += 1
            Next
        Next
        Return n
    End Function

    Friend Function Flat(ByVal c As Color, Optional ByVal w As Integer = 8, Optional ByVal h As Integer = 8) As Bitmap
        Dim b As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    Friend Function Same(ByVal a As Color, ByVal b As Color, Optional ByVal tolerance As Integer = 8) As Boolean
        ' Only R, G and B are compared, so alpha is ignored. Each channel may differ by up to the
        ' tolerance.
        Return Math.Abs(CInt(a.R) - b.R) <= tolerance AndAlso Math.Abs(CInt(a.G) - b.G) <= tolerance AndAlso Math.Abs(CInt(a.B) - b.B) <= tolerance
    End Function

End Module
