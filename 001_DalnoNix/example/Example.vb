' DalnoNix 示例: 一个窗体放上本库的每个公共控件, 每个事件在标准输出打印一行.
Module Example

    Private Function Flat(ByVal c As Color, ByVal w As Integer, ByVal h As Integer) As Bitmap
        Dim b As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    Private Sub Say(ByVal text As String)
        Console.WriteLine(text)
        Console.Out.Flush()
    End Sub

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Dim form As New Form With {.Text = "DalnoNix", .ClientSize = New Size(960, 600)}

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

        Dim group As New UserControl With {.Location = New Point(12, 340), .Size = New Size(400, 100)}
        For i As Integer = 0 To 1
            Dim ico As New DalnoNix.BSIcoAndTxtButton With {.Location = New Point(0, i * 42), .Size = New Size(150, 39), .BSText = "BSIcoAndTxtButton " & (i + 1), .BSIcoImage = Flat(Color.SeaGreen, 16, 16)}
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

        AddHandler form.Shown, Sub() Say("shown")
        Application.Run(form)
    End Sub

End Module
