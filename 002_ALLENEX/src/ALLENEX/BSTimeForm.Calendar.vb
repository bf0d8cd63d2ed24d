' Drives a two-month date-range picker, with QiShiTime shown by Panel1 (weekday header) and Panel3
' (day cells) and JieShuTime by Panel2 and Panel4. UpTimePanel redraws the year and month labels,
' rotates the weekday headers and shows only the day cells that exist in each month. Arrow buttons
' and mouse wheels shift either date by a month or a year. Clicking a day cell sets that date's
' day and raises BSGetDatetime with both dates. Double-clicks and BsButton4 also dispose the
' control, and BsButton1 to BsButton3 set the range to today, this month or this year.
Namespace ALLENEX
Partial Public Class BSTimeForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Both sides follow the same two steps: find the weekday of the 1st to rotate the header
    ''' cells, then use the month length to hide day cells that do not exist.
    ''' </summary>
    Private Sub UpTimePanel()
        BsLabel1.BSText = QiShiTime.Year.ToString
        BsLabel3.BSText = JieShuTime.Year.ToString
        BsLabel2.BSText = QiShiTime.Month.ToString
        BsLabel4.BSText = JieShuTime.Month.ToString
        Dim t As Date = QiShiTime
        Dim k As Integer = 0
        ' Moves t back to the 1st of QiShiTime's month while keeping its time, e.g. day 17 gives
        ' AddDays(-16).
        t = t.AddDays(-QiShiTime.Day + 1)
        ' DayOfWeek counts Sunday as 0, so the next line turns Sunday into 7 and k runs from
        ' Monday=1 to Sunday=7, the same numbering NumberToWeek uses.
        k = Convert.ToInt32(t.DayOfWeek)
        If k = 0 Then k = 7
        ' The inner Try skips a single failing cell without stopping the loop, and the outer Try
        ' covers the enumeration itself; both swallow errors silently.
        Try
            For Each ctr As Control In Panel1.Controls
                Try
                    If TypeOf ctr Is BSMPanel Then
                        Dim m As BSMPanel = DirectCast(ctr, BSMPanel)
                        ' Shifts each header cell by k-1 and wraps past 7. If the 1st falls on a
                        ' Wednesday (k=3), cell 1 gets 3 (Wednesday), and cell 6 gets 8, which
                        ' wraps to 1 (Monday). The first column then always names the weekday of
                        ' the 1st.
                        If m.BSNumber + (k - 1) > 7 Then
                            m.BSText = NumberToWeek(m.BSNumber + (k - 1) - 7)
                        Else
                            m.BSText = NumberToWeek(m.BSNumber + (k - 1))
                        End If
                    End If
                Catch
                End Try
            Next
        Catch ex As Exception

        End Try
        ' Repeats the header rotation for JieShuTime's month on Panel2, independently of the
        ' QiShiTime side.
        t = JieShuTime
        t = t.AddDays(-JieShuTime.Day + 1)
        k = Convert.ToInt32(t.DayOfWeek)
        If k = 0 Then k = 7
        Try
            For Each ctr As Control In Panel2.Controls
                Try
                    If TypeOf ctr Is BSMPanel Then
                        Dim m As BSMPanel = DirectCast(ctr, BSMPanel)
                        If m.BSNumber + (k - 1) > 7 Then
                            m.BSText = NumberToWeek(m.BSNumber + (k - 1) - 7)
                        Else
                            m.BSText = NumberToWeek(m.BSNumber + (k - 1))
                        End If
                    End If
                Catch
                End Try

            Next
        Catch ex As Exception

        End Try
        Dim ii As Integer = 0
        ' Gives the highest valid day number for the QiShiTime month, e.g. 29 for February 2024,
        ' so cells 30 and 31 are hidden.
        ii = DateTime.DaysInMonth(QiShiTime.Year, QiShiTime.Month)
        Try
            For Each ctr As Control In Panel3.Controls
                Try
                    If TypeOf ctr Is BSMPanel Then
                        Dim m As BSMPanel = DirectCast(ctr, BSMPanel)
                        ' Setting the focus on the matching cell clears it on the other cells of
                        ' the same panel.
                        If m.BSNumber = QiShiTime.Day Then
                            m.IsFocus = True
                        End If
                        ' Hidden cells cannot be clicked, so the click handlers below can only
                        ' pick a day that exists in the shown month.
                        If m.BSNumber > ii Then
                            m.Visible = False
                        Else
                            m.Visible = True
                        End If
                    End If
                Catch
                End Try
            Next
        Catch ex As Exception

        End Try
        ' Same focus and visibility pass for the JieShuTime month on Panel4.
        ii = DateTime.DaysInMonth(JieShuTime.Year, JieShuTime.Month)
        Try
            For Each ctr As Control In Panel4.Controls
                Try
                    If TypeOf ctr Is BSMPanel Then
                        Dim m As BSMPanel = DirectCast(ctr, BSMPanel)
                        If m.BSNumber = JieShuTime.Day Then
                            m.IsFocus = True
                        End If
                        If m.BSNumber > ii Then
                            m.Visible = False
                        Else
                            m.Visible = True
                        End If
                    End If
                Catch
                End Try
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BsImgAutoButton3_Click(sender As Object, e As System.EventArgs) Handles BsImgAutoButton3.Click
        ' AddMonths clamps to the end of a shorter month, e.g. January 31 becomes February 28 or
        ' 29; the time of day is kept.
        QiShiTime = QiShiTime.AddMonths(1)
    End Sub

    Private Sub BsImgAutoButton2_Click(sender As Object, e As System.EventArgs) Handles BsImgAutoButton2.Click
        QiShiTime = QiShiTime.AddMonths(-1)
    End Sub

    Private Sub BsImgAutoButton4_Click(sender As Object, e As System.EventArgs) Handles BsImgAutoButton4.Click
        QiShiTime = QiShiTime.AddYears(1)
    End Sub

    Private Sub BsImgAutoButton1_Click(sender As Object, e As System.EventArgs) Handles BsImgAutoButton1.Click
        QiShiTime = QiShiTime.AddYears(-1)
    End Sub

    Private Sub BsLabel2_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles BsLabel2.MouseWheel
        ' Any positive wheel delta steps forward one month and anything else, including zero,
        ' steps back, regardless of how far the wheel moved.
        If e.Delta > 0 Then
            QiShiTime = QiShiTime.AddMonths(1)
        Else
            QiShiTime = QiShiTime.AddMonths(-1)
        End If

    End Sub

    Private Sub BsLabel1_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles BsLabel1.MouseWheel
        If e.Delta > 0 Then
            QiShiTime = QiShiTime.AddYears(1)
        Else
            QiShiTime = QiShiTime.AddYears(-1)
        End If
    End Sub

    Private Sub BsImgAutoButton7_Click(sender As Object, e As System.EventArgs) Handles BsImgAutoButton7.Click
        JieShuTime = JieShuTime.AddMonths(1)
    End Sub

    Private Sub BsImgAutoButton6_Click(sender As Object, e As System.EventArgs) Handles BsImgAutoButton6.Click
        JieShuTime = JieShuTime.AddMonths(-1)
    End Sub

    Private Sub BsImgAutoButton8_Click(sender As Object, e As System.EventArgs) Handles BsImgAutoButton8.Click
        JieShuTime = JieShuTime.AddYears(1)
    End Sub

    Private Sub BsImgAutoButton5_Click(sender As Object, e As System.EventArgs) Handles BsImgAutoButton5.Click
        JieShuTime = JieShuTime.AddYears(-1)
    End Sub

    Private Sub BsLabel4_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles BsLabel4.MouseWheel
        If e.Delta > 0 Then
            JieShuTime = JieShuTime.AddMonths(1)
        Else
            JieShuTime = JieShuTime.AddMonths(-1)
        End If
    End Sub

    Private Sub BsLabel3_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles BsLabel3.MouseWheel
        If e.Delta > 0 Then
            JieShuTime = JieShuTime.AddYears(1)
        Else
            JieShuTime = JieShuTime.AddYears(-1)
        End If
    End Sub

    ''' <summary>
    ''' Maps 1 to 7 onto one-character weekday labels, Monday through Sunday; any other value yields
    ''' an empty string.
    ''' </summary>
    Private Function NumberToWeek(vl As Integer) As String
        Select Case vl
            Case 1
                Return "一"
            Case 2
                Return "二"
            Case 3
                Return "三"
            Case 4
                Return "四"
            Case 5
                Return "五"
            Case 6
                Return "六"
            Case 7
                Return "日"
        End Select
        Return ""
    End Function

    Private Sub BsmPanel15_MouseClick(sender As BSMPanel, e As System.Windows.Forms.MouseEventArgs) Handles BsmPanel15.MouseClick, _
        BsmPanel21.MouseClick, _
        BsmPanel20.MouseClick, _
        BsmPanel19.MouseClick, _
        BsmPanel18.MouseClick, _
        BsmPanel17.MouseClick, _
        BsmPanel16.MouseClick, _
        BsmPanel28.MouseClick, _
        BsmPanel27.MouseClick, _
        BsmPanel26.MouseClick, _
        BsmPanel25.MouseClick, _
        BsmPanel22.MouseClick, BsmPanel23.MouseClick, BsmPanel24.MouseClick, BsmPanel29.MouseClick, BsmPanel30.MouseClick, BsmPanel31.MouseClick, BsmPanel32.MouseClick, BsmPanel33.MouseClick, BsmPanel34.MouseClick, BsmPanel35.MouseClick, BsmPanel36.MouseClick, BsmPanel37.MouseClick, BsmPanel38.MouseClick, BsmPanel39.MouseClick, BsmPanel40.MouseClick, BsmPanel41.MouseClick, BsmPanel42.MouseClick, BsmPanel43.MouseClick, BsmPanel44.MouseClick, BsmPanel45.MouseClick
        ' Moves only the day within the current month and keeps the time of day, e.g. on day 10 a
        ' click on cell 25 adds 15 days. BSNumber is assumed to be a valid day, which the
        ' visibility pass in UpTimePanel enforces.
        QiShiTime = QiShiTime.AddDays(sender.BSNumber - QiShiTime.Day)
        RaiseEvent BSGetDatetime(QiShiTime, JieShuTime)
    End Sub

    Private Sub BsmPanel46_MouseClick(sender As BSMPanel, e As System.Windows.Forms.MouseEventArgs) Handles BsmPanel46.MouseClick, BsmPanel47.MouseClick, BsmPanel48.MouseClick, BsmPanel49.MouseClick, BsmPanel50.MouseClick, BsmPanel51.MouseClick, BsmPanel52.MouseClick, BsmPanel53.MouseClick, BsmPanel54.MouseClick, BsmPanel55.MouseClick, BsmPanel56.MouseClick, BsmPanel57.MouseClick, BsmPanel58.MouseClick, BsmPanel59.MouseClick, BsmPanel60.MouseClick, BsmPanel61.MouseClick, BsmPanel62.MouseClick, BsmPanel63.MouseClick, BsmPanel64.MouseClick, BsmPanel65.MouseClick, BsmPanel66.MouseClick, BsmPanel67.MouseClick, BsmPanel68.MouseClick, BsmPanel69.MouseClick, BsmPanel70.MouseClick, BsmPanel71.MouseClick, BsmPanel72.MouseClick, BsmPanel73.MouseClick, BsmPanel74.MouseClick, BsmPanel75.MouseClick, BsmPanel76.MouseClick
        ' Same day change for the end date, driven by the Panel4 cells; QiShiTime is left as it
        ' is.
        JieShuTime = JieShuTime.AddDays(sender.BSNumber - JieShuTime.Day)
        RaiseEvent BSGetDatetime(QiShiTime, JieShuTime)
    End Sub

    Private Sub BsmPanel15_MouseDoubleClick(sender As BSMPanel, e As System.Windows.Forms.MouseEventArgs) Handles BsmPanel15.DoubleClick, _
              BsmPanel21.DoubleClick, _
              BsmPanel20.DoubleClick, _
              BsmPanel19.DoubleClick, _
              BsmPanel18.DoubleClick, _
              BsmPanel17.DoubleClick, _
              BsmPanel16.DoubleClick, _
              BsmPanel28.DoubleClick, _
              BsmPanel27.DoubleClick, _
              BsmPanel26.DoubleClick, _
              BsmPanel22.DoubleClick, BsmPanel23.DoubleClick, BsmPanel24.DoubleClick, BsmPanel25.DoubleClick, BsmPanel29.DoubleClick, BsmPanel30.DoubleClick, BsmPanel31.DoubleClick, BsmPanel32.DoubleClick, BsmPanel33.DoubleClick, BsmPanel34.DoubleClick, BsmPanel35.DoubleClick, BsmPanel36.DoubleClick, BsmPanel37.DoubleClick, BsmPanel38.DoubleClick, BsmPanel39.DoubleClick, BsmPanel40.DoubleClick, BsmPanel41.DoubleClick, BsmPanel42.DoubleClick, BsmPanel43.DoubleClick, BsmPanel44.DoubleClick, BsmPanel45.DoubleClick
        QiShiTime = QiShiTime.AddDays(sender.BSNumber - QiShiTime.Day)
        RaiseEvent BSGetDatetime(QiShiTime, JieShuTime)
        ' Dispose comes after RaiseEvent so listeners receive both dates before the control is
        ' torn down.
        Me.Dispose()
    End Sub

    Private Sub BsmPanel46_DoubleClick(sender As BSMPanel, e As System.Windows.Forms.MouseEventArgs) Handles BsmPanel46.DoubleClick, BsmPanel47.DoubleClick, BsmPanel48.DoubleClick, BsmPanel49.DoubleClick, BsmPanel50.DoubleClick, BsmPanel51.DoubleClick, BsmPanel52.DoubleClick, BsmPanel53.DoubleClick, BsmPanel54.DoubleClick, BsmPanel55.DoubleClick, BsmPanel56.DoubleClick, BsmPanel57.DoubleClick, BsmPanel58.DoubleClick, BsmPanel59.DoubleClick, BsmPanel60.DoubleClick, BsmPanel61.DoubleClick, BsmPanel62.DoubleClick, BsmPanel63.DoubleClick, BsmPanel64.DoubleClick, BsmPanel65.DoubleClick, BsmPanel66.DoubleClick, BsmPanel67.DoubleClick, BsmPanel68.DoubleClick, BsmPanel69.DoubleClick, BsmPanel70.DoubleClick, BsmPanel71.DoubleClick, BsmPanel72.DoubleClick, BsmPanel73.DoubleClick, BsmPanel74.DoubleClick, BsmPanel75.DoubleClick, BsmPanel76.DoubleClick
        ' Same as the start-date double-click: set the end day, report both dates, then dispose.
        JieShuTime = JieShuTime.AddDays(sender.BSNumber - JieShuTime.Day)
        RaiseEvent BSGetDatetime(QiShiTime, JieShuTime)
        Me.Dispose()
    End Sub

    Private Sub BsButton4_Click_1(sender As System.Object, e As System.EventArgs) Handles BsButton4.Click
        ' Confirms the current range without changing it and then closes the control.
        RaiseEvent BSGetDatetime(QiShiTime, JieShuTime)
        Me.Dispose()

    End Sub

    Private Sub BsButton1_Click(sender As System.Object, e As System.EventArgs) Handles BsButton1.Click
        ' Format returns a string, which is converted back to a Date on assignment, so t holds
        ' today with its time at midnight.
        Dim t As DateTime = Format(Now, "yyyy-MM-dd")
        ' The range becomes today from 00:00:00 to 23:59:59. Each date is built as text and parsed
        ' twice, so parsing depends on the current culture's date format.
        QiShiTime = Format(Convert.ToDateTime(t.Year.ToString & "-" & t.Month.ToString & "-" & t.Day.ToString & " 00:00:00"), "yyyy-MM-dd HH:mm:ss")
        JieShuTime = Format(Convert.ToDateTime(t.Year.ToString & "-" & t.Month.ToString & "-" & t.Day.ToString & " 23:59:59"), "yyyy-MM-dd HH:mm:ss")
        RaiseEvent BSGetDatetime(QiShiTime, JieShuTime)
    End Sub

    Private Sub BsButton2_Click(sender As System.Object, e As System.EventArgs) Handles BsButton2.Click
        Dim t As DateTime = Format(Now, "yyyy-MM-dd")
        ' The start date is the 1st of the current month at midnight.
        QiShiTime = Format(Convert.ToDateTime(t.Year.ToString & "-" & t.Month.ToString & "-1 00:00:00"), "yyyy-MM-dd HH:mm:ss")
        ' DaysInMonth supplies the last day, e.g. 30 in April or 28 in February 2023, so the end
        ' date is that day at 23:59:59.
        JieShuTime = Format(Convert.ToDateTime(t.Year.ToString & "-" & t.Month.ToString & "-" & DateTime.DaysInMonth(t.Year, t.Month).ToString & " 23:59:59"), "yyyy-MM-dd HH:mm:ss")
        RaiseEvent BSGetDatetime(QiShiTime, JieShuTime)
    End Sub

    Private Sub BsButton3_Click(sender As System.Object, e As System.EventArgs) Handles BsButton3.Click
        Dim t As DateTime = Format(Now, "yyyy-MM-dd")
        ' The range becomes January 1 at 00:00:00 through December 31 at 23:59:59 of the current
        ' year.
        QiShiTime = Format(Convert.ToDateTime(t.Year.ToString & "-1-1 00:00:00"), "yyyy-MM-dd HH:mm:ss")
        ' DaysInMonth for December is always 31, so the end date is December 31 in every year.
        JieShuTime = Format(Convert.ToDateTime(t.Year.ToString & "-12-" & DateTime.DaysInMonth(t.Year, 12).ToString & " 23:59:59"), "yyyy-MM-dd HH:mm:ss")
        RaiseEvent BSGetDatetime(QiShiTime, JieShuTime)
    End Sub

End Class
End Namespace
