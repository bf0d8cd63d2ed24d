Imports ALLENEX

Public Class BSTimeFormTests
    ''' <summary>
    ''' Each BSGetDatetime from a form built by Picker is logged here as start and end in yyyy-MM-dd
    ''' HH:mm:ss; xUnit makes a new instance per test, so the list starts empty each time.
    ''' </summary>
    Private ReadOnly picked As New List(Of String)

    Private Function Picker(ByVal qishi As Date, ByVal jieshu As Date) As BSTimeForm
        Dim p As New BSTimeForm(qishi, jieshu)
        AddHandler p.BSGetDatetime, Sub(a As Date, b As Date) picked.Add(a.ToString("yyyy-MM-dd HH:mm:ss") & " " & b.ToString("yyyy-MM-dd HH:mm:ss"))
        Return p
    End Function

    ''' <summary>
    ''' Children are found by designer name, so renaming a control inside BSTimeForm breaks these
    ''' lookups.
    ''' </summary>
    Private Shared Function Part(Of T As Control)(ByVal picker As BSTimeForm, ByVal name As String) As T
        Return Find(Of T)(picker).First(Function(c) c.Name = name)
    End Function

    ''' <summary>
    ''' Cells 1 to 7 and 8 to 14 are the weekday headers of the start and end months, 15 to 45 the
    ''' start month's days and 46 to 76 the end month's; cell 15 is day 1.
    ''' </summary>
    Private Shared Function Cell(ByVal picker As BSTimeForm, ByVal number As Integer) As BSMPanel
        Return Part(Of BSMPanel)(picker, "BsmPanel" & number)
    End Function

    Private Shared Function Labels(ByVal picker As BSTimeForm) As String()
        ' The labels hold start year, start month, end year and end month, in that order.
        Return Enumerable.Range(1, 4).Select(Function(i) Part(Of BSLabel)(picker, "BsLabel" & i).BSText).ToArray()
    End Function

    <Fact>
    Public Sub ShowsBothMonthsWithTheirHeadersDaysAndChosenDay()
        Dim p As BSTimeForm = Picker(#2/10/2023#, #2/20/2024#)
        Using Host(p)
            Assert.Equal({"2023", "2", "2024", "2"}, Labels(p))
            ' Each header row begins at the weekday of its month's first day: 1 February 2023 was
            ' a Wednesday (三), and 1 February 2024 a Thursday (四).
            Assert.Equal({"三", "四", "五", "六", "日", "一", "二"}, Enumerable.Range(1, 7).Select(Function(i) Cell(p, i).BSText).ToArray())
            Assert.Equal({"四", "五", "六", "日", "一", "二", "三"}, Enumerable.Range(8, 7).Select(Function(i) Cell(p, i).BSText).ToArray())
            ' Unused day cells are hidden: February 2023 shows 28 and leap-year February 2024
            ' shows 29. The chosen days 10 and 20 are cells 15 + 9 = 24 and 46 + 19 = 65.
            Assert.Equal(28, Enumerable.Range(15, 31).Count(Function(i) Cell(p, i).Visible))
            Assert.Equal(29, Enumerable.Range(46, 31).Count(Function(i) Cell(p, i).Visible))
            Assert.Equal({24}, Enumerable.Range(15, 31).Where(Function(i) Cell(p, i).IsFocus).ToArray())
            Assert.Equal({65}, Enumerable.Range(46, 31).Where(Function(i) Cell(p, i).IsFocus).ToArray())
            Dim blue = Function(c As Color) Same(c, Color.FromArgb(24, 144, 255), 10)
            Assert.True(blue(Snapshot(Cell(p, 24)).GetPixel(8, 16)))
            Assert.False(blue(Snapshot(Cell(p, 25)).GetPixel(8, 16)))
        End Using
    End Sub

    <Fact>
    Public Sub HighlightFrameOffIsKeptByTheDesigner()
        Dim p As New BSTimeForm(#1/31/2023#, #1/31/2023#)
        Dim frame As ComponentModel.PropertyDescriptor = ComponentModel.TypeDescriptor.GetProperties(p)("Highlightframe")
        ' The default True is not saved by the designer; False is saved, and reset brings back
        ' True.
        Assert.False(frame.ShouldSerializeValue(p))
        p.Highlightframe = False
        Assert.True(frame.ShouldSerializeValue(p))
        frame.ResetValue(p)
        Assert.True(p.Highlightframe)
    End Sub

    <Fact>
    Public Sub ArrowsAndWheelMoveYearOrMonth()
        Dim p As BSTimeForm = Picker(#1/31/2023#, #1/31/2023#)
        Using Host(p)
            Dim press = Sub(i As Integer) ClickAt(Part(Of BSButtonImgAuto)(p, "BsImgAutoButton" & i), 10, 10)
            ' Buttons 1 to 4 step the start and 5 to 8 the end. Button 3 moves the start a month
            ' on, clamping 31 January to 28 February, and the day stays 28 through every later
            ' step.
            press(3)
            Assert.Equal(#2/28/2023#, p.QiShiTime)
            press(4)
            press(2)
            Assert.Equal(#1/28/2024#, p.QiShiTime)
            press(1)
            Assert.Equal(#1/28/2023#, p.QiShiTime)
            press(7)
            press(8)
            Assert.Equal(#2/28/2024#, p.JieShuTime)
            press(6)
            press(5)
            Assert.Equal(#1/28/2023#, p.JieShuTime)
            ' This sends WM_MOUSEWHEEL with the delta in the high word of wParam. A positive notch
            ' on a year label adds a year and a negative notch on a month label subtracts a month,
            ' so 28 January 2023 becomes 28 January 2024 and then 28 December 2023.
            Dim wheel = Sub(i As Integer, delta As Integer) Send(Part(Of BSLabel)(p, "BsLabel" & i), &H20A, delta << 16, (10 << 16) Or 10)
            wheel(1, 120)
            wheel(2, -120)
            Assert.Equal(#12/28/2023#, p.QiShiTime)
            wheel(3, -120)
            wheel(4, 120)
            Assert.Equal(#2/28/2022#, p.JieShuTime)
            Assert.Equal({"2023", "12", "2022", "2"}, Labels(p))
        End Using
    End Sub

    <Fact>
    Public Sub ClickingADayPicksItAndDoubleClickingCloses()
        Dim p As BSTimeForm = Picker(#3/10/2023 8:30:00 AM#, #4/20/2023#)
        Using Host(p)
            ' One click on 30 March and one on 5 April each raise the event once; the start keeps
            ' its 08:30 while the end, given without a time, stays at midnight.
            ClickAt(Cell(p, 15 + 29), 10, 10)
            ClickAt(Cell(p, 46 + 4), 10, 10)
            Assert.Equal({"2023-03-30 08:30:00 2023-04-20 00:00:00", "2023-03-30 08:30:00 2023-04-05 00:00:00"}, picked.ToArray())
            Assert.True(Cell(p, 44).IsFocus)
            Assert.False(Cell(p, 24).IsFocus)
            Dim target As BSMPanel = Cell(p, 15 + 21)
            ' The sequence is down, up, double-click, up; the double-click picks day 22 (cell 36)
            ' and disposes the form.
            Send(target, &H201, 1, (10 << 16) Or 10)
            Send(target, &H202, 0, (10 << 16) Or 10)
            Send(target, &H203, 1, (10 << 16) Or 10)
            Send(target, &H202, 0, (10 << 16) Or 10)
            Assert.Equal("2023-03-22 08:30:00 2023-04-05 00:00:00", picked.Last())
            Assert.True(p.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub PresetsSetTheRangeAndConfirmCloses()
        Dim p As BSTimeForm = Picker(#3/10/2023#, #4/20/2023#)
        Dim today As Date = Date.Today
        Dim last As Integer = Date.DaysInMonth(today.Year, today.Month)
        Using Host(p)
            For Each name As String In {"今天", "本月", "本年"}
                ' Each preset raises the event once, with whole days from 00:00:00 to 23:59:59:
                ' today, the current month up to its last day, and the current year.
                Find(Of Button)(p).First(Function(b) b.Text = name).PerformClick()
            Next
            Assert.Equal({today.ToString("yyyy-MM-dd") & " 00:00:00 " & today.ToString("yyyy-MM-dd") & " 23:59:59",
                          today.ToString("yyyy-MM-01") & " 00:00:00 " & today.ToString("yyyy-MM-") & last & " 23:59:59",
                          today.Year & "-01-01 00:00:00 " & today.Year & "-12-31 23:59:59"}, picked.ToArray())
            ' Confirming raises the event a fourth time and disposes the form.
            Find(Of Button)(p).First(Function(b) b.Text = "确定").PerformClick()
            Assert.Equal(4, picked.Count)
            Assert.True(p.IsDisposed)
        End Using
    End Sub
End Class
