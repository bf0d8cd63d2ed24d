Imports DalnoNix
Imports DalnoNix.BS.CG.WindowUI
Imports DalnoNix.BS.Framework.WindowUI.Controls

''' <summary>
''' 考试控件的测试工具: 找子控件, 回答弹出的确认框.
''' </summary>
Friend Module Exam
    ''' <summary>
    ''' Depth-first search of the whole control tree below root. Each match is added before its own
    ''' descendants, so the list comes out in pre-order. Root itself is never tested, even if it is
    ''' a T.
    ''' </summary>
    Friend Function Find(Of T As Control)(ByVal root As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In root.Controls
            If TypeOf c Is T Then found.Add(CType(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function

    ''' <summary>
    ''' Sorting by Name gives the option rows a fixed order. The tests then treat rows(0), rows(1)
    ''' and rows(2) as options A, B and C; for example, clicking rows(2) and then rows(0) is
    ''' expected to write "C" and then "AC".
    ''' </summary>
    Friend Function Options(ByVal card As BSDanXuanRichPanel) As List(Of BSDanXuanRich)
        Return Find(Of BSDanXuanRich)(card).OrderBy(Function(o) o.Name).ToList()
    End Function

    ''' <summary>对话框 T 弹出后 (先交给 look 看一眼) 按下写着 text 的按钮; 返回弹出的次数.</summary>
    Friend Function Answer(Of T As Form)(ByVal text As String, ByVal action As Action, Optional ByVal look As Action(Of T) = Nothing) As Integer
        Dim shown As Integer = 0
        ' The timer polls every 50 ms because action usually blocks inside a modal ShowDialog. The
        ' modal loop still dispatches WinForms timer ticks, so the handler can find and press the
        ' dialog's button while action has not yet returned.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Copying OpenForms with ToList first matters because pressing
                                   ' a button can close a form, which would change the collection
                                   ' while it is being enumerated.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' Each tick counts every visible T again. A dialog that
                                       ' stays open after the click is therefore counted more than
                                       ' once, and the callers' expected count of 1 depends on the
                                       ' click hiding it.
                                       If TypeOf f Is T AndAlso f.Visible Then
                                           shown += 1
                                           ' look receives the dialog before any button is
                                           ' pressed, so it can inspect the dialog's contents
                                           ' while they are still shown.
                                           If look IsNot Nothing Then look(CType(CObj(f), T))
                                           ' First throws if no button in the dialog has exactly
                                           ' this Text. The match is case- and
                                           ' whitespace-sensitive.
                                           Find(Of Button)(f).First(Function(b) b.Text = text).PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        action()
        ' The timer is stopped once action returns, so no later dialog is answered. The result is
        ' the number of times a visible T was seen.
        timer.Stop()
        Return shown
    End Function
End Module

Public Class BSButtonTests
    ''' <summary>
    ''' Probe exposes the protected OnMouseEnter and OnMouseLeave, so hover state can be driven
    ''' without moving the real cursor.
    ''' </summary>
    Private Class Probe
        Inherits BSButton
        Sub Hover(ByVal over As Boolean)
            If over Then OnMouseEnter(EventArgs.Empty) Else OnMouseLeave(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub PresetSetsTheColoursAndEachStateDrawsItsOwn()
        ' Empty Text keeps caption pixels away from the sampled point at (50,8).
        Dim button As New Probe With {.Location = New Point(10, 10), .Size = New Size(100, 36), .Text = ""}
        button.BSColorMode = BSButton.BSCOLORTYPR.YELLOW
        Assert.Equal(Color.FromArgb(254, 139, 0), button.BSDefaultControlColor)
        Assert.Equal(Color.FromArgb(255, 159, 20), button.BSHeightLightControlColor)
        Assert.Equal(Color.FromArgb(224, 119, 0), button.BSFocusedControlColor)
        button.BSDefaultControlColor = Color.Purple
        ' Switching to None is expected to keep the custom Purple rather than reset it to a
        ' preset.
        button.BSColorMode = BSButton.BSCOLORTYPR.None
        Assert.Equal(Color.Purple, button.BSDefaultControlColor)
        ' face renders a fresh bitmap on every call, so each assertion sees the current state.
        Dim face = Function() Snapshot(button).GetPixel(50, 8)
        ' Host parks the cursor far from the button, so the first snapshot shows the idle colour
        ' and not the hover colour.
        Using Host(button)
            Assert.True(Same(face(), Color.Purple, 3))
            button.Hover(True)
            Assert.True(Same(face(), Color.FromArgb(255, 159, 20), 3))
            ' 0x201 is WM_LBUTTONDOWN with MK_LBUTTON in wParam. The point (50,18) is packed as
            ' (18 << 16) Or 50 = 1179698. While pressed, the face should show the focused colour.
            ' After 0x202 (button up) it should return to the highlight colour, since hover is
            ' still on.
            Send(button, &H201, 1, (18 << 16) Or 50)
            Assert.True(Same(face(), Color.FromArgb(224, 119, 0), 3))
            Send(button, &H202, 0, (18 << 16) Or 50)
            Assert.True(Same(face(), Color.FromArgb(255, 159, 20), 3))
            button.Hover(False)
            Assert.True(Same(face(), Color.Purple, 3))
        End Using
    End Sub
End Class

Public Class BSLabelTests
    <Fact>
    Public Sub DrawsIconsAndTextsInOneRowAlignedLeftOrRight()
        ' Flat 16x16 lime and cyan icons, together with a distinct colour for each text, let every
        ' part of the row be located by colour alone.
        Dim label As New BSLabel With {.Size = New Size(400, 38), .BackColor = Color.White, .BSIcoImageLeft = Flat(Color.Lime, 16, 16), .BSIcoImageRight = Flat(Color.Cyan, 16, 16)}
        label.BSTextLeft = "WWW" : label.BSTextColorLeft = Color.Red
        label.BSText = "WWW" : label.BSTextColor = Color.Green
        label.BSTextRight = "WWW" : label.BSTextColorRight = Color.Blue
        label.BSTextRightRight = "WWW" : label.BSTextColorRightRight = Color.Magenta
        ' This is the expected left-to-right order: left icon, the four texts, then the right
        ' icon.
        Dim order As Color() = {Color.Lime, Color.Red, Color.Green, Color.Blue, Color.Magenta, Color.Cyan}
        ' firstX scans column by column. It returns the smallest x that has any pixel within 40
        ' per channel of c, or -1 if there is none. The wide tolerance lets blended text edges
        ' still match.
        Dim firstX = Function(b As Bitmap, c As Color)
                         For x As Integer = 0 To b.Width - 1
                             For y As Integer = 0 To b.Height - 1
                                 If Same(b.GetPixel(x, y), c, 40) Then Return x
                             Next
                         Next
                         Return -1
                     End Function
        Using Host(label)
            Dim xs = order.Select(Function(c) firstX(Snapshot(label), c)).ToArray()
            ' The left icon must start within the first 5 pixels. The message lists every found x
            ' to make failures readable.
            Assert.True(xs(0) >= 0 AndAlso xs(0) < 5, String.Join(",", xs))
            For i As Integer = 1 To order.Length - 1
                ' Strictly increasing positions prove the order. Any colour that is missing (-1)
                ' fails here, because xs(0) is already known to be at least 0.
                Assert.True(xs(i) > xs(i - 1), String.Join(",", xs))
            Next
            ' With right alignment the whole row should shift right. Lime should start beyond x
            ' 100, and cyan should sit at x 395, mid-height (19), near the right edge of the
            ' 400-wide label.
            label.TxtAlignment = ToolStripItemAlignment.Right
            Dim b As Bitmap = Snapshot(label)
            Assert.True(firstX(b, Color.Lime) > 100)
            Assert.True(Same(b.GetPixel(395, 19), Color.Cyan))
        End Using
    End Sub
End Class

Public Class BSRadioButtonTests
    <Fact>
    Public Sub DrawsTheDotOnlyWhenChecked()
        Dim radio As New BSRadioButton With {.Size = New Size(100, 22), .BackColor = Color.White}
        ' blue accepts any colour within 30 per channel of (24,144,255).
        Dim blue = Function(c As Color) Same(c, Color.FromArgb(24, 144, 255), 30)
        Using Host(radio)
            ' (9,11) is the expected dot centre. (9,5) must stay non-blue when checked, so only a
            ' small area around the centre is painted blue.
            Assert.False(blue(Snapshot(radio).GetPixel(9, 11)))
            radio.Checked = True
            Assert.True(blue(Snapshot(radio).GetPixel(9, 11)))
            Assert.False(blue(Snapshot(radio).GetPixel(9, 5)))
        End Using
    End Sub
End Class

Public Class BSDanXuanButtonTests
    <Fact>
    Public Sub EachStateDrawsItsColour()
        Dim tile As New BSDanXuanButton With {.Size = New Size(35, 20), .BSText = ""}
        Using Host(tile)
            ' Each expected colour is read from the tile's own property, so the test follows
            ' whatever those properties hold. (17,10) is the centre of the 35x20 tile.
            For Each pair In {Tuple.Create(BSDanXuanButton.ZhuangTai.WEIXUAN, tile.BackColor_WEIXUAN), Tuple.Create(BSDanXuanButton.ZhuangTai.YIXUAN, tile.BackColor_YIXUAN), Tuple.Create(BSDanXuanButton.ZhuangTai.CUOWU, tile.BackColor_CUOWU)}
                tile.BSZhuangTai = pair.Item1
                Assert.True(Same(Snapshot(tile).GetPixel(17, 10), pair.Item2, 3), pair.Item1.ToString())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FocusClearsTheSiblingTiles()
        ' The tiles are never shown. Setting BSIsJiaoDian on one tile is expected to clear it on
        ' its siblings in the same parent, so only the last one set stays True.
        Dim sheet As New FlowLayoutPanel
        Dim tiles = Enumerable.Range(1, 3).Select(Function(i) New BSDanXuanButton With {.Size = New Size(35, 20)}).ToArray()
        sheet.Controls.AddRange(tiles)
        tiles(0).BSIsJiaoDian = True
        tiles(2).BSIsJiaoDian = True
        Assert.Equal({False, False, True}, tiles.Select(Function(t) t.BSIsJiaoDian).ToArray())
    End Sub

    <Fact>
    Public Sub ClickScrollsToTheBoundCardAndHandsItTheTile()
        Dim list As New Panel With {.Size = New Size(300, 100), .AutoScroll = True}
        ' The cards sit at Top 0, 160, 320 and 480 inside a list only 100 high, so cards(2) starts
        ' out of view.
        Dim cards = Enumerable.Range(0, 4).Select(Function(i) New BSDanXuanRichPanel With {.Top = i * 160, .Height = 150, .Width = 250}).ToArray()
        list.Controls.AddRange(cards)
        ' The tile is placed on the form beside the list, not inside it, so scrolling the list
        ' cannot move it.
        Dim tile As New BSDanXuanButton With {.Location = New Point(320, 10), .Size = New Size(35, 20), .BSDanXuanRichPanel = cards(2)}
        Using Host(list, tile)
            ClickAt(tile, 10, 10)
            Assert.True(tile.BSIsJiaoDian)
            Assert.Same(tile, cards(2).BSDanXuanButton)
            ' The click should scroll cards(2) to the top of the viewport. Its Top becomes 0 and
            ' AutoScrollPosition.Y becomes -320, the negative of its original offset, 2 × 160.
            Assert.Equal(0, cards(2).Top)
            Assert.Equal(-320, list.AutoScrollPosition.Y)
        End Using
    End Sub
End Class

Public Class BSDanXuanRichTests
    <Fact>
    Public Sub PressTogglesAndSingleChoiceClearsTheSiblings()
        Dim rows As New Panel With {.Size = New Size(350, 100)}
        Dim first As New BSDanXuanRich, second As New BSDanXuanRich With {.Top = 30}
        rows.Controls.AddRange({first, second})
        Dim changes As Integer = 0
        ' Only first's events are counted. Its uncheck at the second click counts too, giving 1,
        ' 2, 3, 4 over the steps below.
        AddHandler first.BSCheckedChanged, Sub() changes += 1
        Using Host(rows)
            ClickAt(first, 2, 10)
            Assert.True(first.BSChecked)
            Assert.Equal(1, changes)
            ClickAt(second, 2, 10)
            Assert.Equal({False, True}, {first.BSChecked, second.BSChecked})
            ' With BSDanXuanOrDuoXuan False, clicks are expected to toggle first independently. It
            ' becomes checked (3) and then unchecked (4) without touching second.
            first.BSDanXuanOrDuoXuan = False
            ClickAt(first, 2, 10)
            Assert.Equal({True, True}, {first.BSChecked, second.BSChecked})
            ClickAt(first, 2, 10)
            Assert.False(first.BSChecked)
            ' With BSOnFoo False, the click is expected to be ignored, so the count stays at 4.
            first.BSOnFoo = False
            ClickAt(first, 2, 10)
            Assert.False(first.BSChecked)
            Assert.Equal(4, changes)
        End Using
        ' This repeats the sibling clearing with a GroupBox parent instead of a Panel.
        Dim box As New GroupBox With {.Size = New Size(350, 100)}
        Dim one As New BSDanXuanRich With {.Top = 20}, two As New BSDanXuanRich With {.Top = 50}
        box.Controls.AddRange({one, two})
        Using Host(box)
            ClickAt(one, 2, 10)
            ClickAt(two, 2, 10)
            Assert.Equal({False, True}, {one.BSChecked, two.BSChecked})
        End Using
    End Sub
End Class

Public Class BSDanXuanRichPanelTests
    Private Shared Function NewCard(ByVal kind As String, ByVal answer As String, ByVal score As Decimal) As BSDanXuanRichPanel
        ' The card reports 7, 1 and 2 in its XieRuDaAn and JiuCuo events. BSLouXuanFenZhi 1 is the
        ' score the tests expect for a correct but incomplete multiple answer.
        Dim card As New BSDanXuanRichPanel With {.Width = 500, .BSTiHao = 7, .BSDaTiXuHao = 1, .BSXiaoTiXuHao = 2}
        card.BSDaTiLeiXing = kind
        card.BSCanKaoDaAn = answer
        card.BSFenZhi = score
        card.BSLouXuanFenZhi = 1
        card.BSARTF = "{\rtf1\ansi one}"
        card.BSBRTF = "{\rtf1\ansi two}"
        card.BSCRTF = "{\rtf1\ansi three}"
        Return card
    End Function

    <Fact>
    Public Sub PickingOptionsWritesTheAnswerScoresItAndColoursTheTile()
        ' The reference answer is lower case, yet "AC" scores the full 4, so matching is expected
        ' to ignore case.
        Dim card As BSDanXuanRichPanel = NewCard("多选", "ac", 4)
        Dim tile As New BSDanXuanButton
        card.BSDanXuanButton = tile
        Dim written As New List(Of String)
        AddHandler card.XieRuDaAn, Sub(id As Integer, da As Integer, xiao As Integer, daan As String) written.Add(id & "," & da & "," & xiao & "," & daan)
        Using Host(card)
            Dim rows = Options(card)
            ClickAt(rows(2), 2, 10)
            ClickAt(rows(0), 2, 10)
            Assert.Equal({"7,1,2,C", "7,1,2,AC"}, written.ToArray())
            Assert.Equal(4D, card.BSHuoDeFenShu)
            Assert.Equal(BSDanXuanButton.ZhuangTai.YIXUAN, tile.BSZhuangTai)
            ' Unchecking C leaves "A", a correct subset, which scores 1. Adding B gives "AB",
            ' which contains a wrong option and scores 0. Clearing everything yields "" and resets
            ' the tile to WEIXUAN.
            ClickAt(rows(2), 2, 10)
            Assert.Equal(1D, card.BSHuoDeFenShu)
            ClickAt(rows(1), 2, 10)
            Assert.Equal("AB", card.BSXieRuDaAn)
            Assert.Equal(0D, card.BSHuoDeFenShu)
            ClickAt(rows(0), 2, 10)
            ClickAt(rows(1), 2, 10)
            Assert.Equal("", card.BSXieRuDaAn)
            Assert.Equal(BSDanXuanButton.ZhuangTai.WEIXUAN, tile.BSZhuangTai)
        End Using
    End Sub

    <Fact>
    Public Sub SingleChoiceKeepsOneOptionAndScoresAllOrNothing()
        Dim card As BSDanXuanRichPanel = NewCard("单选", "B", 2)
        Using Host(card)
            Dim rows = Options(card)
            ' Picking the wrong A scores 0. Picking B must uncheck A and score the full 2.
            ClickAt(rows(0), 2, 10)
            Assert.Equal(0D, card.BSHuoDeFenShu)
            ClickAt(rows(1), 2, 10)
            Assert.Equal({False, True, False}, rows.Take(3).Select(Function(r) r.BSChecked).ToArray())
            Assert.Equal("B", card.BSXieRuDaAn)
            Assert.Equal(2D, card.BSHuoDeFenShu)
        End Using
    End Sub

    <Fact>
    Public Sub RestoredAnswerIsTickedAndScored()
        Dim card As BSDanXuanRichPanel = NewCard("多选", "AC", 4)
        ' Restoring "ca" is expected to tick A and C regardless of order and to score 4, all
        ' without the card being shown.
        card.BSXieRuDaAnloing = "ca"
        Assert.Equal({True, False, True}, Options(card).Take(3).Select(Function(r) r.BSChecked).ToArray())
        Assert.Equal(4D, card.BSHuoDeFenShu)
    End Sub

    <Fact>
    Public Sub ShowingTheAnswerLocksOptionsAndMarksTheTile()
        Dim card As BSDanXuanRichPanel = NewCard("单选", "B", 2)
        card.BSJieXi = "because"
        Dim tile As New BSDanXuanButton
        card.BSDanXuanButton = tile
        Dim fixes As New List(Of String)
        AddHandler card.JiuCuo, Sub(id As Integer, da As Integer, xiao As Integer) fixes.Add(id & "," & da & "," & xiao)
        Using Host(card)
            Dim rows = Options(card)
            ClickAt(rows(0), 2, 10)
            ' The height before the answer is shown is the baseline for the growth checks.
            Dim closed As Integer = card.Height
            card.BSIsShowDaAn = True
            Assert.Equal(BSDanXuanButton.ZhuangTai.CUOWU, tile.BSZhuangTai)
            Dim withAnswer As Integer = card.Height
            ' Showing the answer should add at least 38 pixels. Afterwards the options are locked,
            ' so clicking B does not check it.
            Assert.True(withAnswer >= closed + 38)
            ClickAt(rows(1), 2, 10)
            Assert.False(rows(1).BSChecked)
            Dim labels = Find(Of BSLabel)(card)
            ClickAt(labels.First(Function(l) l.BSTextLeft = "本题解析"), 5, 5)
            Assert.True(card.BSIsShowJieXi)
            Assert.True(card.Height > withAnswer)
            ClickAt(labels.First(Function(l) l.BSTextLeft = "本题解析"), 5, 5)
            Assert.False(card.BSIsShowJieXi)
            ClickAt(labels.First(Function(l) l.BSTextLeft = "纠错"), 5, 5)
            Assert.Equal({"7,1,2"}, fixes.ToArray())
            ' A second card sharing the same tile, restored with the right answer, should turn the
            ' tile YIXUAN.
            Dim rightCard As BSDanXuanRichPanel = NewCard("单选", "B", 2)
            rightCard.BSDanXuanButton = tile
            rightCard.BSXieRuDaAnloing = "B"
            rightCard.BSIsShowDaAn = True
            Assert.Equal(BSDanXuanButton.ZhuangTai.YIXUAN, tile.BSZhuangTai)
        End Using
    End Sub
End Class

Public Class BSDanXuanBiaoQianListTests
    Private Shared Function Countdown(ByVal sheet As BSDanXuanBiaoQianList) As BSLabel
        ' The first BSLabel in pre-order holds both the countdown text and the score text.
        Return Find(Of BSLabel)(sheet).First()
    End Function

    <Fact>
    Public Sub AddsAndClearsTilesAndCountsDown()
        Dim sheet As New BSDanXuanBiaoQianList
        Dim tiles As FlowLayoutPanel = Find(Of FlowLayoutPanel)(sheet).First()
        sheet.AddBSDanXuanButton(New BSDanXuanButton)
        sheet.AddBSDanXuanButton(New BSDanXuanButton)
        Assert.Equal(2, tiles.Controls.Count)
        sheet.ClearControls()
        Assert.Equal(0, tiles.Controls.Count)
        Using Host(sheet)
            ' "02:04" is 124 seconds as mm:ss, so exactly one one-second decrement is expected
            ' during the 1.3 s wait.
            sheet.RemainingSeconds = 125
            Wait(1300)
            Assert.Equal("02:04", Countdown(sheet).BSText)
        End Using
    End Sub

    <Fact>
    Public Sub SubmittingScoresEveryCardAndExitAsksFirst()
        Dim sheet As New BSDanXuanBiaoQianList
        ' The single-choice card answered correctly earns 2. The multiple-choice card has only B
        ' of ABC, which earns the partial 1, so the total is 3.
        Dim right As New BSDanXuanRichPanel With {.BSDaTiLeiXing = "单选", .BSCanKaoDaAn = "A", .BSFenZhi = 2}
        Dim partly As New BSDanXuanRichPanel With {.BSDaTiLeiXing = "多选", .BSCanKaoDaAn = "ABC", .BSFenZhi = 3, .BSLouXuanFenZhi = 1}
        right.BSXieRuDaAnloing = "A"
        partly.BSXieRuDaAnloing = "B"
        For Each card In {right, partly}
            sheet.AddBSDanXuanButton(New BSDanXuanButton With {.BSDanXuanRichPanel = card})
        Next
        Dim events As New List(Of String)
        AddHandler sheet.BSJiaoJuanClick, Sub() events.Add("click")
        AddHandler sheet.BSJiaoJuanOK, Sub() events.Add("ok " & sheet.DeFen)
        AddHandler sheet.BSBackClick, Sub() events.Add("back")
        Dim buttons = Find(Of BSButton)(sheet)
        Dim submit As BSButton = buttons.First(Function(b) b.Text = "提交试卷")
        Dim leave As BSButton = buttons.First(Function(b) b.Text = "退出")
        Using Host(sheet)
            ' Cancelling either action must show exactly one dialog and raise no event.
            Assert.Equal(1, Answer(Of DBoxGO)("取消", Sub() submit.PerformClick()))
            Assert.Equal(1, Answer(Of DBoxGO)("取消", Sub() leave.PerformClick()))
            Assert.Empty(events)
            ' Confirming should raise the click event and then the ok event. DeFen is already 3
            ' inside the ok handler, and every card has its answer shown.
            Assert.Equal(1, Answer(Of DBoxGO)("确定", Sub() submit.PerformClick()))
            Assert.Equal({"click", "ok 3"}, events.ToArray())
            Assert.True(right.BSIsShowDaAn AndAlso partly.BSIsShowDaAn)
            Assert.Equal("  得分：3", Countdown(sheet).BSTextRight)
            Assert.Equal(1, Answer(Of DBoxGO)("确定", Sub() leave.PerformClick()))
            Assert.Equal("back", events.Last())
        End Using
    End Sub

    <Fact>
    Public Sub ShowDaAnScoresWithoutAsking()
        Dim sheet As New BSDanXuanBiaoQianList
        Dim card As New BSDanXuanRichPanel With {.BSDaTiLeiXing = "单选", .BSCanKaoDaAn = "A", .BSFenZhi = 5}
        card.BSXieRuDaAnloing = "A"
        sheet.AddBSDanXuanButton(New BSDanXuanButton With {.BSDanXuanRichPanel = card})
        Dim events As New List(Of String)
        AddHandler sheet.BSJiaoJuanClick, Sub() events.Add("click")
        AddHandler sheet.BSJiaoJuanOK, Sub() events.Add("ok")
        ' ShowDaAn scores and raises the same two events without any dialog, so no form or Answer
        ' is needed.
        sheet.ShowDaAn()
        Assert.Equal({"click", "ok"}, events.ToArray())
        Assert.Equal(5D, sheet.DeFen)
        Assert.True(card.BSIsShowDaAn)
    End Sub
End Class

Public Class DBoxGOTests
    <Fact>
    Public Sub ConfirmGivesOkAndCancelGivesCancel()
        ' Host with no controls gives an empty shown form, used only as the dialog owner.
        Using owner As Form = Host()
            Dim result As DialogResult
            ' ShowDialog blocks until Answer's timer presses the button. The result is assigned
            ' inside action.
            Answer(Of DBoxGO)("确定", Sub() result = New DBoxGO("标题", "内容").ShowDialog(owner))
            Assert.Equal(DialogResult.OK, result)
            Answer(Of DBoxGO)("取消", Sub() result = New DBoxGO("标题", "内容").ShowDialog(owner))
            Assert.Equal(DialogResult.Cancel, result)
        End Using
    End Sub
End Class
