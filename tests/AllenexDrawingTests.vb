Imports ALLENEX
Imports ALLENEX.BS.CG.WindowUI

Public Class BSButtonEXBTests
    ''' <summary>
    ''' Probe exposes the protected enter and leave handlers, so hover can be forced without moving
    ''' the real cursor.
    ''' </summary>
    Private Class Probe
        Inherits BSButtonEXB
        Sub Hover(ByVal over As Boolean)
            If over Then OnMouseEnter(EventArgs.Empty) Else OnMouseLeave(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub TakesRestHoverAndPressedColours()
        Dim button As New Probe With {.Location = New Point(10, 10), .Size = New Size(100, 40), .Text = ""}
        button.BSColorMode = BSButtonEXB.BSCOLORTYPR.BLUE
        Dim face = Function() Snapshot(button).GetPixel(50, 5)
        Using Host(button)
            ' Rest is (65, 132, 188); hover adds 20 to each channel, giving (85, 152, 208);
            ' pressed is 40 below rest in red and 20 below in green and blue, giving (25, 112,
            ' 168).
            Assert.True(Same(face(), Color.FromArgb(65, 132, 188), 3))
            button.Hover(True)
            Assert.True(Same(face(), Color.FromArgb(85, 152, 208), 3))
            Send(button, &H201, 1, (20 << 16) Or 50)
            Assert.True(Same(face(), Color.FromArgb(25, 112, 168), 3))
            ' After the button-up the face returns to the hover colour, not the rest colour,
            ' because Hover(True) is still in effect.
            Send(button, &H202, 0, (20 << 16) Or 50)
            Assert.True(Same(face(), Color.FromArgb(85, 152, 208), 3))
            button.Hover(False)
            Assert.True(Same(face(), Color.FromArgb(65, 132, 188), 3))
            ' Taking the Region before Refresh and finding the same object afterwards shows that
            ' painting does not rebuild the clip each time.
            Dim clip As Region = button.Region
            button.Refresh()
            Assert.Same(clip, button.Region)
        End Using
    End Sub

    <Fact>
    Public Sub SpaceRaisesClickOnce()
        Dim button As New BSButtonEXB
        Dim clicks As Integer = 0
        AddHandler button.Click, Sub() clicks += 1
        Using Host(button)
            button.Focus()
            ' A Win32 key-down and key-up of Space must together raise Click exactly once, not
            ' once per message.
            Send(button, &H100, Keys.Space, 1)
            Send(button, &H101, Keys.Space, 1)
            Assert.Equal(1, clicks)
        End Using
    End Sub

    <Fact>
    Public Sub PlacesIconAndCaptionsByTextImageRelation()
        Dim button As New BSButtonEXB With {.Size = New Size(200, 60), .Text = "确定", .BSmText = "说明", .Image = Flat(Color.Lime, 16, 16)}
        button.BSColorMode = BSButtonEXB.BSCOLORTYPR.BLUE
        button.BSDefaultTxtColor = Color.Black
        Dim lime = Function(c As Color) Same(c, Color.Lime)
        Dim dark = Function(c As Color) c.GetBrightness() < 0.2
        Using Host(button)
            Dim b As Bitmap = Snapshot(button)
            ' With the default relation the 16 by 16 lime icon lies in x 20 to 49, and dark
            ' caption pixels lie only from x 120 on; TextBeforeImage must swap both sides.
            Assert.True(Count(b, New Rectangle(20, 5, 30, 30), lime) > 150)
            Assert.Equal(0, Count(b, New Rectangle(140, 5, 40, 30), lime))
            Assert.True(Count(b, New Rectangle(120, 0, 75, 60), dark) > 10)
            Assert.Equal(0, Count(b, New Rectangle(5, 0, 50, 60), dark))
            button.TextImageRelation = TextImageRelation.TextBeforeImage
            b = Snapshot(button)
            Assert.Equal(0, Count(b, New Rectangle(20, 5, 30, 30), lime))
            Assert.True(Count(b, New Rectangle(140, 5, 40, 30), lime) > 150)
            Assert.True(Count(b, New Rectangle(5, 0, 50, 60), dark) > 10)
        End Using
        ' With Text empty, BSmText is still drawn: dark pixels must appear in rows 19 to 27 of the
        ' default-size button.
        Dim plain As New BSButtonEXB With {.Text = "", .BSmText = "WWWW"}
        plain.BSColorMode = BSButtonEXB.BSCOLORTYPR.BLUE
        plain.BSDefaultTxtColor = Color.Black
        Using Host(plain)
            Assert.True(Count(Snapshot(plain), New Rectangle(0, 19, 100, 9), dark) > 5)
        End Using
    End Sub
End Class

Public Class BSCheckBoxEXTests
    <Fact>
    Public Sub ClickFlipsTheCheckAndSlidesTheKnob()
        Dim box As New BSCheckBoxEX With {.Location = New Point(10, 10), .mBackColor = Color.Gray, .mFocusBackColor = Color.Green}
        Dim changes As Integer = 0
        AddHandler box.BSCheckChange, Sub() changes += 1
        ' The knob is detected as near-white at y 12: at x 12 when unchecked and at x 44 when
        ' checked.
        Dim knobAt = Function(x As Integer) Same(Snapshot(box).GetPixel(x, 12), Color.White, 20)
        Using Host(box)
            Assert.True(knobAt(12))
            Assert.False(knobAt(44))
            ' Each click toggles BSCheck and raises BSCheckChange once; the 300 wait lets the knob
            ' finish sliding before the next snapshot.
            ClickAt(box, 20, 12)
            Wait(300)
            Assert.True(box.BSCheck)
            Assert.Equal(1, changes)
            Assert.False(knobAt(12))
            Assert.True(knobAt(44))
            ClickAt(box, 20, 12)
            Wait(300)
            Assert.False(box.BSCheck)
            Assert.Equal(2, changes)
            Assert.True(knobAt(12))
            Dim clip As Region = box.Region
            box.Refresh()
            Assert.Same(clip, box.Region)
        End Using
    End Sub
End Class

Public Class BSDateTimePickerTests
    <Fact>
    Public Sub TextIsTheValueInTheCustomFormat()
        Dim picker As New BSDateTimePicker
        ' Text accepts a date with a time, but Value keeps only the date and Text reads back as
        ' yyyy-MM-dd; unparsable text falls back to today.
        picker.Text = "2024-03-05 17:30"
        Assert.Equal(New Date(2024, 3, 5), picker.Value)
        Assert.Equal("2024-03-05", picker.Text)
        picker.Text = "not a date"
        Assert.Equal(Date.Today, picker.Value.Date)
        Assert.Equal(Date.Today.ToString("yyyy-MM-dd"), picker.Text)
    End Sub
End Class

Public Class AllenexBSPanelTests
    <Fact>
    Public Sub PaintsFillBorderTitleAndLines()
        ' These call the shared assertions in BSPanelTests with the ALLENEX BSPanel, so both
        ' libraries' panels must pass the same checks.
        BSPanelTests.AssertPaintsFillBorderTitleAndLines(New BSPanel)
    End Sub

    <Fact>
    Public Sub MouseLeaveOnlyWhenThePointerLeavesThePanelAndItsChildren()
        AssertLeavesOnlyWhenOutside(New BSPanel)
    End Sub

    <Fact>
    Public Sub DesignerKeepsRadiusAndBorderWidthOffTheirStartValues()
        BSPanelTests.AssertDesignerDefaultsAreTheStartValues(New BSPanel)
    End Sub
End Class

Public Class BSTextBoxEXTests
    ''' <summary>
    ''' The inner edit control is the first child; typing and key messages go to it, while Text and
    ''' events are read on the outer box.
    ''' </summary>
    Private Shared Function Inner(ByVal box As BSTextBoxEX) As Control
        Return box.Controls(0)
    End Function

    <Fact>
    Public Sub CornerRadiusClipsOnceAndNotOnEveryPaint()
        Dim box As New BSTextBoxEX With {.BSCornerRadius = 6}
        Using Host(box)
            Dim clip As Region = box.Region
            Assert.NotNull(clip)
            box.Refresh()
            Assert.Same(clip, box.Region)
        End Using
    End Sub

    <Fact>
    Public Sub RefusesCharactersInvalidForItsType()
        Dim box As New BSTextBoxEX With {.BSInputType = BSTextBoxEX.EditType.BSInteger}
        Using Host(box)
            ' With BSInteger, the letter and the dot are refused, so 1a2.3 leaves 123.
            TypeText(Inner(box), "1a2.3")
            Assert.Equal("123", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RegexMismatchDrawsTheErrorBorderAndTooltip()
        Dim box As New BSTextBoxEX With {.Location = New Point(10, 10), .BSRegexOnfoo = True, .BSRegexTxt = "^\d{1,4}$", .BSRegexTxtTooltip = "最多四位数字"}
        ' mTooltip is private, so reflection fetches it to read the tooltip text set on the box.
        Dim tips As ToolTip = GetType(BSTextBoxEX).GetField("mTooltip", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
        ' This counts reddish pixels in the top two rows, where the error border shows.
        Dim red = Function() Count(Snapshot(box), New Rectangle(0, 0, box.Width, 2), Function(c) c.R > 200 AndAlso c.G < 170 AndAlso c.B < 170)
        Using Host(box)
            TypeText(Inner(box), "1234")
            ' BSGoRegex returns False while the text matches: 1234 has four digits, so there is no
            ' red border and no tooltip. The fifth digit breaks ^\d{1,4}$, turning the result True
            ' and showing both.
            Assert.False(box.BSGoRegex())
            Assert.Equal(0, red())
            Assert.Equal("", tips.GetToolTip(box))
            TypeText(Inner(box), "5")
            Assert.True(box.BSGoRegex())
            Assert.True(red() > 50)
            Assert.Equal("最多四位数字", tips.GetToolTip(box))
        End Using
    End Sub

    <Fact>
    Public Sub EnterRaisesBSDownEnterAndEveryKeyBSDownKeyUp()
        Dim box As New BSTextBoxEX
        Dim enters As Integer = 0, ups As New List(Of Keys)
        AddHandler box.BSDownEnter, Sub() enters += 1
        ' BSDownEnter counts only the carriage return, while BSDownKeyUp must report every
        ' released key in order, Enter included.
        AddHandler box.BSDownKeyUp, Sub(sender As Object, e As KeyEventArgs) ups.Add(e.KeyCode)
        Using Host(box)
            TypeText(Inner(box), "a")
            Assert.Equal(0, enters)
            TypeText(Inner(box), vbCr)
            Assert.Equal(1, enters)
            Send(Inner(box), &H101, Keys.A, 1)
            Send(Inner(box), &H101, Keys.Enter, 1)
            Assert.Equal({Keys.A, Keys.Enter}, ups.ToArray())
        End Using
    End Sub
End Class

Public Class BSNavigationBarPanelTests
    <Fact>
    Public Sub TintDarkensWhileHoveredAndShowsEdgesAndIcon()
        Dim bar As New BSNavigationBarPanel With {.Location = New Point(10, 10), .Size = New Size(200, 60), .BSIcoImage = Flat(Color.Lime, 16, 16), .BSIcoImageShow = True}
        bar.BSBackColor = Color.FromArgb(200, 220, 240)
        bar.BSSegmentingLineColor = Color.Black
        bar.BSFrameTop = True
        bar.BSFrameLeft = True
        Dim tint = Function() Snapshot(bar).GetPixel(150, 30)
        Using Host(bar)
            ' The pointer is parked outside first, so the rest tint is measured unhovered and must
            ' equal BSBackColor exactly.
            PointAt(bar, 400, 300)
            Assert.Equal(Color.FromArgb(200, 220, 240).ToArgb(), tint().ToArgb())
            Dim b As Bitmap = Snapshot(bar)
            Assert.True(Same(b.GetPixel(100, 30), Color.Lime))
            ' Only BSFrameTop and BSFrameLeft are set, so the top and left edges are black and the
            ' bottom edge is not; the icon sits at (100, 30).
            Assert.True(Same(b.GetPixel(150, 0), Color.Black))
            Assert.True(Same(b.GetPixel(0, 40), Color.Black))
            Assert.False(Same(b.GetPixel(150, 59), Color.Black))
            ' Hovering darkens each channel by 5, from (200, 220, 240) to (195, 215, 235), and
            ' leaving restores the exact rest colour.
            PointAt(bar, 150, 30)
            Wait(300)
            Assert.Equal(Color.FromArgb(195, 215, 235).ToArgb(), tint().ToArgb())
            PointAt(bar, 400, 300)
            Wait(300)
            Assert.Equal(Color.FromArgb(200, 220, 240).ToArgb(), tint().ToArgb())
        End Using
    End Sub
End Class

Public Class BSRoundButtonTests
    ''' <summary>
    ''' This samples every second pixel each way and counts those passing test outside a circle of
    ''' radius 80 about (90, 90); the corner (0, 0), at 90² + 90² = 16200 &gt; 6400, is counted.
    ''' </summary>
    Private Shared Function OutsideHalo(ByVal b As Bitmap, ByVal test As Func(Of Color, Boolean)) As Integer
        Dim n As Integer = 0
        For x As Integer = 0 To b.Width - 1 Step 2
            For y As Integer = 0 To b.Height - 1 Step 2
                If (x - 90) ^ 2 + (y - 90) ^ 2 > 80 ^ 2 AndAlso test(b.GetPixel(x, y)) Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub DrawsFaceHaloImageAndCaption()
        ' BSLineAlignment Far places the caption near the bottom, which is why dark pixels are
        ' sought in y 160 to 179.
        Dim button As New BSRoundButton With {.BSBackColor = Color.Red, .BSBackSmoothColor = Color.Blue, .BSImage = Flat(Color.Lime, 32, 32), .BSTxt = "按钮", .BSFontColor = Color.Black, .BSLineAlignment = StringAlignment.Far}
        Using Host(button)
            Dim b As Bitmap = Snapshot(button)
            ' The red face shows at (45, 78), the lime image at the centre column (90, 78), and
            ' BSBackSmoothColor makes (90, 140) clearly bluer than red.
            Assert.True(Same(b.GetPixel(45, 78), Color.Red))
            Assert.True(b.GetPixel(90, 140).B > b.GetPixel(90, 140).R + 40)
            Assert.True(Same(b.GetPixel(90, 78), Color.Lime))
            Assert.True(Count(b, New Rectangle(60, 160, 60, 20), Function(c) c.GetBrightness() < 0.2) > 10)
        End Using
    End Sub

    <Fact>
    Public Sub HoverStartsTheRimAndDotsAndLeavingEndsThem()
        Dim button As New BSRoundButton With {.Location = New Point(10, 10), .BackColor = Color.White, .BSBackColor = Color.Red, .BSBackSmoothColor = Color.Blue, .BSTxt = ""}
        Dim dot = Function(c As Color) c.B > c.R + 40
        Dim clicks As Integer = 0
        AddHandler button.Click, Sub() clicks += 1
        Using Host(button)
            PointAt(button, 400, 300)
            ' (90, 17) shows the white page colour until hover grows the red rim out to it.
            Assert.True(Same(Snapshot(button).GetPixel(90, 17), Color.White))
            PointAt(button, 90, 90)
            Dim seen As Boolean = False
            ' This polls up to 40 times, 15 apart, for any bluish dot outside the halo, because
            ' the dots appear only while the hover animation runs.
            For i As Integer = 1 To 40
                Wait(15)
                If OutsideHalo(Snapshot(button), dot) > 0 Then seen = True : Exit For
            Next
            Assert.True(seen)
            Wait(600)
            Assert.True(Same(Snapshot(button).GetPixel(90, 17), Color.Red))
            ClickAt(button, 90, 90)
            Assert.Equal(1, clicks)
            PointAt(button, 400, 300)
            Wait(600)
            Dim b As Bitmap = Snapshot(button)
            Assert.True(Same(b.GetPixel(90, 17), Color.White))
            ' After leaving and 600 of waiting, the rim must have shrunk back and no dot may
            ' remain outside the halo.
            Assert.Equal(0, OutsideHalo(b, dot))
        End Using
    End Sub
End Class

Public Class AllenexBSStatisticalCardTests
    <Fact>
    Public Sub DrawsCardTextsAndTheChosenArrow()
        BSStatisticalCardTests.AssertDrawsCardTextsAndTheChosenArrow(New ALLENEX.BSStatisticalCard)
    End Sub
End Class

Public Class BSMusicTests
    <Fact>
    Public Sub PlaysBothSounds()
        Dim music As New BSMusic
        ' Both shared sound routines must report True.
        Assert.True(BSMusic.Trueduang())
        Assert.True(BSMusic.Errorduang())
    End Sub
End Class

Public Class BSDefaultEncryptorTests
    <Fact>
    Public Sub RoundTripsWithTheSameKeyAndRefusesAKeyOfTheWrongLength()
        ' The key is 24 characters long; with the 5-character key both directions return Nothing,
        ' while the right key gives a ciphertext unlike the text that decrypts back to it.
        Const key As String = "0123456789abcdefghijklmn"
        Dim secret As String = BSDefaultEncryptor.encryptToBase64("百思 text", key)
        Assert.NotEqual("百思 text", secret)
        Assert.Equal("百思 text", BSDefaultEncryptor.decryptFromBase64(secret, key))
        Assert.Null(BSDefaultEncryptor.encryptToBase64("百思 text", "short"))
        Assert.Null(BSDefaultEncryptor.decryptFromBase64(secret, "short"))
    End Sub
End Class
