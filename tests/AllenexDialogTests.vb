Imports ALLENEX
Imports ALLENEX.BSLoadingCircle
Imports ALLENEX.DALNONIXWin

''' <summary>
''' The checks run on the snapshot kept in look, taken through Answer's last callback, so they can
''' run after the Using block has disposed owner; Answer must return 1 for the run that presses 确定.
''' </summary>
Public Class DBoxTSTests
    <Fact>
    Public Sub PaintsIconTitleAndMessageAndConfirmGivesOk()
        Dim look As Bitmap = Nothing
        Dim result As DialogResult
        Using owner As Form = Host()
            Assert.Equal(1, Answer(Of DBoxTS)("确定", Sub() result = New DBoxTS("标题", "内容").ShowDialog(owner), Sub(f) look = Snapshot(f)))
        End Using
        Assert.Equal(DialogResult.OK, result)
        ' The icon colour (250, 173, 20) is expected at (32, 32), and each of the bands y 25 to 46
        ' and y 75 to 96 must hold more than ten pixels darker than brightness 0.6, one band for
        ' the title and one for the message.
        Assert.True(Same(look.GetPixel(32, 32), Color.FromArgb(250, 173, 20)))
        Assert.True(Count(look, New Rectangle(50, 25, 150, 22), Function(c) c.GetBrightness() < 0.6) > 10)
        Assert.True(Count(look, New Rectangle(50, 75, 150, 22), Function(c) c.GetBrightness() < 0.6) > 10)
    End Sub
End Class

Public Class BSmsgboxTests
    <Fact>
    Public Sub ShowsTheMessageCentredOnItsOwnerAndFadesAway()
        Dim icon As Bitmap = Flat(Color.Lime, 32, 32)
        Dim message As New BSmsgbox
        message.SetImgAndTxt(icon, "保存成功")
        ' A Nothing image replaces only the text: the label reads 已保存 while the panel keeps the
        ' icon from the first call.
        message.SetImgAndTxt(Nothing, "已保存")
        Assert.Equal("已保存", Find(Of Label)(message).First().Text)
        Assert.Same(icon, Find(Of Panel)(message).First().BackgroundImage)
        Dim closed As Boolean = False
        AddHandler message.FormClosed, Sub() closed = True
        Using owner As Form = Host()
            ' The expected left is owner.Left plus half the width difference; / gives a Double, so
            ' the one-pixel tolerance absorbs the rounding of an odd difference.
            Dim centred = Function() Math.Abs(owner.Left + (owner.Width - message.Width) / 2 - message.Left) <= 1 AndAlso Math.Abs(owner.Top + (owner.Height - message.Height) / 2 - message.Top) <= 1
            message.Show(owner)
            Pump()
            Assert.True(centred())
            ' Moving the owner must bring the message back to centre within the next 100 of
            ' waiting.
            owner.Location = New Point(60, 40)
            Wait(100)
            Assert.True(centred())
            ' The close is timed: still open after 2600 of waiting in total, and FormClosed raised
            ' once 4100 have passed.
            Wait(2500)
            Assert.False(closed)
            Wait(1500)
            Assert.True(closed)
        End Using
    End Sub
End Class

Public Class LoadingFormTests
    <Fact>
    Public Sub ShowsItsTextAndASpinningCircleCentredOnItsOwner()
        Using owner As Form = Host()
            Dim loading As New LoadingForm("正在保存")
            loading.Show(owner)
            Pump()
            Assert.True(Math.Abs(owner.Left + (owner.Width - loading.Width) / 2 - loading.Left) <= 1)
            Assert.True(Math.Abs(owner.Top + (owner.Height - loading.Height) / 2 - loading.Top) <= 1)
            Assert.Equal("正在保存", Find(Of Label)(loading).First().Text)
            Dim circle As LoadingCircle = Find(Of LoadingCircle)(loading).First()
            ' Active and Visible together show the circle started as soon as the form was shown.
            Assert.True(circle.Active AndAlso circle.Visible)
            ' Two snapshots 200 apart must differ in more than ten pixels, which shows the circle
            ' animating rather than being drawn once.
            Dim before As Bitmap = Snapshot(circle)
            Wait(200)
            Dim after As Bitmap = Snapshot(circle)
            ' This check guards the comparison: the first snapshot must hold more than ten visible
            ' pixels with green below 200, so two empty images cannot pass.
            Assert.True(Count(before, New Rectangle(0, 0, before.Width, before.Height), Function(c) c.A > 0 AndAlso c.G < 200) > 10)
            Dim changed As Integer = 0
            For x As Integer = 0 To before.Width - 1
                For y As Integer = 0 To before.Height - 1
                    If before.GetPixel(x, y) <> after.GetPixel(x, y) Then changed += 1
                Next
            Next
            Assert.True(changed > 10)
            ' Closing the form must also stop the circle, turning Active False.
            loading.Close()
            Assert.False(circle.Active)
        End Using
    End Sub
End Class

Public Class SkinMainTests
    Private Shared Function Drag(ByVal skin As SkinMain) As Point
        ' These are the Win32 left-button down, mouse move and left-button up messages; lParam
        ' packs y in the high word and x in the low word, so the drag runs from (10, 10) to (60,
        ' 40).
        Send(skin, &H201, 1, (10 << 16) Or 10)
        Send(skin, &H200, 1, (40 << 16) Or 60)
        Send(skin, &H202, 0, (40 << 16) Or 60)
        Return skin.Location
    End Function

    <Fact>
    Public Sub DraggingMovesTheWindowOnlyWhenSkinMobile()
        Using skin As New SkinMain With {.StartPosition = FormStartPosition.Manual, .Location = New Point(100, 100)}
            skin.Show()
            Pump()
            ' A drag of (50, 30) from (100, 100) lands at (150, 130); with SkinMobile False the
            ' same drag must leave the window there.
            Assert.Equal(New Point(150, 130), Drag(skin))
            skin.SkinMobile = False
            Assert.Equal(New Point(150, 130), Drag(skin))
        End Using
    End Sub
End Class
