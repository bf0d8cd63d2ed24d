' DalnoNix 示例: 一个窗体放上本库的每个公共控件, 每个事件在标准输出打印一行.
Module Example

    ''' <summary>
    ''' Returns a w by h bitmap painted entirely in colour c. The Graphics is disposed before the
    ''' return so all drawing is finished, while the bitmap itself goes to the caller, which owns it
    ''' from then on.
    ''' </summary>
    Private Function Flat(ByVal c As Color, ByVal w As Integer, ByVal h As Integer) As Bitmap
        Dim b As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    ''' <summary>
    ''' Each event prints exactly one line. The explicit flush pushes the line out as soon as the
    ''' event fires instead of leaving it in a buffer.
    ''' </summary>
    Private Sub Say(ByVal text As String)
        Console.WriteLine(text)
        Console.Out.Flush()
    End Sub

    ''' <summary>
    ''' Builds one question panel with three RTF options, a reference answer, a score and two
    ''' printing handlers. The small-question index is one less than the number, so NewCard(2, "多选",
    ''' "AC", 4) gives BSTiHao 2 and BSXiaoTiXuHao 1.
    ''' </summary>
    Private Function NewCard(ByVal number As Integer, ByVal kind As String, ByVal answer As String, ByVal score As Decimal) As DalnoNix.BSDanXuanRichPanel
        Dim c As New DalnoNix.BSDanXuanRichPanel With {.Width = 680, .BSTiHao = number, .BSXiaoTiXuHao = number - 1}
        c.BSDaTiLeiXing = kind
        ' The question text is built by plain string concatenation, for example "Question 1 (单选)",
        ' while the three option lines below carry RTF markup.
        c.BSTiMuRTF = "Question " & number & " (" & kind & ")"
        c.BSARTF = "{\rtf1\ansi Option one}"
        c.BSBRTF = "{\rtf1\ansi Option two}"
        c.BSCRTF = "{\rtf1\ansi Option three}"
        c.BSCanKaoDaAn = answer
        c.BSFenZhi = score
        c.BSLouXuanFenZhi = 1
        c.BSJieXi = "The reference answer is " & answer & "."
        ' Only the first integer and the answer string are printed; the other two event arguments
        ' are received and ignored.
        AddHandler c.XieRuDaAn, Sub(id As Integer, da As Integer, xiao As Integer, daan As String) Say("BSDanXuanRichPanel.XieRuDaAn " & id & " " & daan)
        AddHandler c.JiuCuo, Sub(id As Integer, da As Integer, xiao As Integer) Say("BSDanXuanRichPanel.JiuCuo " & id)
        Return c
    End Function

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for clipboard, drag and
    ''' drop and common dialogs.
    ''' </summary>
    <STAThread()>
    Sub Main()
        ' Visual styles must be enabled before any control is created, so this call comes first.
        Application.EnableVisualStyles()
        ' AutoScroll is needed because the content is taller than the 700-pixel client area: the
        ' cards panel starts at y 615 and is 320 high, so it reaches y 935.
        Dim form As New Form With {.Text = "DalnoNix", .ClientSize = New Size(960, 700), .AutoScroll = True}

        ' Three 38x38 flat images are assigned to the button's three image properties, each in a
        ' different blue so they can be told apart.
        Dim imgButton As New DalnoNix.BSImgAButton With {.Location = New Point(12, 12)}
        imgButton.CBtnzhengchang = Flat(Color.SteelBlue, 38, 38)
        imgButton.CBtnjinru = Flat(Color.LightSkyBlue, 38, 38)
        imgButton.CBtnanxia = Flat(Color.Navy, 38, 38)
        AddHandler imgButton.Click, Sub() Say("BSImgAButton.Click")
        form.Controls.Add(imgButton)

        Dim panel As New DalnoNix.MyPanel With {.Location = New Point(70, 12), .Size = New Size(160, 60), .BackColor = Color.Gainsboro}
        panel.Controls.Add(New Label With {.Text = "MyPanel child", .Location = New Point(10, 20), .AutoSize = True})
        AddHandler panel.MouseLeave, Sub() Say("MyPanel.MouseLeave")
        form.Controls.Add(panel)

        Dim bsPanel As New DalnoNix.BS.CG.WindowUI.BSPanel With {.Location = New Point(250, 12), .Size = New Size(220, 120), .CornerRadius = 8}
        bsPanel.BackBeginColor = Color.White
        bsPanel.BackEndColor = Color.LightSteelBlue
        bsPanel.BorderWidth = 1
        bsPanel.BSText = "BSPanel"
        bsPanel.BSIcoImage = Flat(Color.SteelBlue, 16, 16)
        bsPanel.BSTopLinewidth = 1
        ' The label's transparent back colour lets the panel's own background show around the
        ' text.
        bsPanel.Controls.Add(New Label With {.Text = "child", .Location = New Point(20, 60), .AutoSize = True, .BackColor = Color.Transparent})
        AddHandler bsPanel.MouseLeave, Sub() Say("BSPanel.MouseLeave")
        form.Controls.Add(bsPanel)

        Dim autoButton As New DalnoNix.BSImgAutoButton With {.Location = New Point(12, 90), .Size = New Size(38, 38), .BSIcoImageLeft = Flat(Color.DarkOrange, 16, 16)}
        AddHandler autoButton.Click, Sub() Say("BSImgAutoButton.Click")
        form.Controls.Add(autoButton)

        Dim card As New DalnoNix.BSStatisticalCard With {.Location = New Point(490, 12)}
        card.BSTextTopStr = "访问量"
        card.BSTextTopStrNumber = "8,846"
        card.BSTextBottomStr = "日访问量"
        card.BSTextBottomValue = "1,234"
        card.BSTextBottomStrtop1 = "周同比"
        card.BSTextBottomValuetop1 = "12%"
        card.BSTextBottomStrtop2 = "日同比"
        card.BSTextBottomValuetop2 = "11%"
        card.BSjiantouonfoo = True
        card.BSjiantoufanxiang = True
        form.Controls.Add(card)

        Dim explain As New DalnoNix.BSExplainButtonEx With {.Location = New Point(12, 230), .BSZhuangTai = "已完成", .BSDeFen = 95, .BSHuiYuanMianFei = "是"}
        AddHandler explain.chongzhiClick, Sub() Say("BSExplainButtonEx.chongzhiClick")
        AddHandler explain.Click, Sub() Say("BSExplainButtonEx.Click")
        form.Controls.Add(explain)

        ' A plain UserControl holds two rows of buttons. The text buttons go at y 0 and 42 (39
        ' high plus a 3-pixel gap), and the top-text buttons at x 170 and 270.
        Dim group As New UserControl With {.Location = New Point(12, 340), .Size = New Size(400, 100)}
        For i As Integer = 0 To 1
            Dim ico As New DalnoNix.BSIcoAndTxtButton With {.Location = New Point(0, i * 42), .Size = New Size(150, 39), .BSText = "BSIcoAndTxtButton " & (i + 1), .BSIcoImage = Flat(Color.SeaGreen, 16, 16)}
            ' ico is declared inside the loop body, so each iteration gets a fresh variable and
            ' each handler marks only its own button.
            AddHandler ico.Click, Sub(sender As Object, e As EventArgs)
                                      ico.IsJiaoDian = True
                                      Say(ico.BSText & ".IsJiaoDian=True")
                                  End Sub
            group.Controls.Add(ico)
            Dim top As New DalnoNix.BSImgTopTxtButton With {.Location = New Point(170 + i * 100, 0), .Size = New Size(87, 78), .BSText = "Top " & (i + 1), .BSIcoImage = Flat(Color.Crimson, 16, 16)}
            AddHandler top.Click, Sub(sender As Object, e As EventArgs)
                                      top.IsJiaoDian = True
                                      Say("BSImgTopTxtButton " & top.BSText & ".IsJiaoDian=True")
                                  End Sub
            group.Controls.Add(top)
        Next
        form.Controls.Add(group)

        Dim sheet As New DalnoNix.BSDanXuanBiaoQianList With {.Location = New Point(12, 450)}
        AddHandler sheet.BSJiaoJuanClick, Sub() Say("BSDanXuanBiaoQianList.BSJiaoJuanClick")
        ' DeFen is read when the event fires, not when the handler is attached, so the printed
        ' value is the one current at that moment.
        AddHandler sheet.BSJiaoJuanOK, Sub() Say("BSDanXuanBiaoQianList.BSJiaoJuanOK DeFen=" & sheet.DeFen)
        AddHandler sheet.BSBackClick, Sub() Say("BSDanXuanBiaoQianList.BSBackClick")
        form.Controls.Add(sheet)
        ' The cards get their own scrolling panel so both 680-wide cards can be scrolled
        ' independently of the form.
        Dim cards As New Panel With {.Location = New Point(12, 615), .Size = New Size(700, 320), .AutoScroll = True}
        Dim one As DalnoNix.BSDanXuanRichPanel = NewCard(1, "单选", "B", 2)
        Dim multiple As DalnoNix.BSDanXuanRichPanel = NewCard(2, "多选", "AC", 4)
        ' The second card is placed 10 pixels below the first card's bottom edge; its height is
        ' whatever the control reports after construction.
        multiple.Top = one.Bottom + 10
        cards.Controls.AddRange({one, multiple})
        form.Controls.Add(cards)
        ' For each card a 35x20 tile labelled with the question number is created. The tile and
        ' card are linked both ways, and the tile is handed to the sheet instead of being added to
        ' the form directly.
        For Each c As DalnoNix.BSDanXuanRichPanel In {one, multiple}
            Dim tile As New DalnoNix.BSDanXuanButton With {.Size = New Size(35, 20), .BSText = c.BSTiHao.ToString(), .BSDanXuanRichPanel = c}
            c.BSDanXuanButton = tile
            ' tile is loop-local like ico above, so each handler prints its own tile's text.
            AddHandler tile.Click, Sub() Say("BSDanXuanButton.Click " & tile.BSText)
            sheet.AddBSDanXuanButton(tile)
        Next
        ' The time is set after all tiles are added; 300 seconds is five minutes.
        sheet.RemainingSeconds = 300

        Dim bsButton As New DalnoNix.BS.CG.WindowUI.BSButton With {.Location = New Point(420, 340), .Size = New Size(110, 36), .Text = "BSButton"}
        ' BLUE overwrites all nine colours of the button in one step. See the BSColorMode setter
        ' for the values.
        bsButton.BSColorMode = DalnoNix.BS.CG.WindowUI.BSButton.BSCOLORTYPR.BLUE
        AddHandler bsButton.Click, Sub() Say("BSButton.Click")
        form.Controls.Add(bsButton)
        Dim bsLabel As New DalnoNix.BSLabel With {.Location = New Point(545, 340), .Size = New Size(230, 38), .BSTextLeft = "左", .BSText = "BSLabel", .BSTextRight = "右", .BSTextRightRight = "!", .BSIcoImageLeft = Flat(Color.SeaGreen, 16, 16), .BSIcoImageRight = Flat(Color.Crimson, 16, 16)}
        AddHandler bsLabel.Click, Sub() Say("BSLabel.Click")
        form.Controls.Add(bsLabel)
        Dim radio As New DalnoNix.BS.Framework.WindowUI.Controls.BSRadioButton With {.Location = New Point(420, 390), .Size = New Size(130, 24), .Text = "BSRadioButton"}
        ' A click on an unchecked RadioButton checks it and raises CheckedChanged; clicking it
        ' again does not uncheck it.
        AddHandler radio.CheckedChanged, Sub() Say("BSRadioButton.Checked=" & radio.Checked)
        form.Controls.Add(radio)

        ' Shown is raised once, after the form is first displayed.
        AddHandler form.Shown, Sub() Say("shown")
        ' Run blocks until the form is closed; every line printed before then comes from an event
        ' handler.
        Application.Run(form)
    End Sub

End Module
