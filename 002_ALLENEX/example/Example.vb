' ALLENEX 示例: 一个窗体放上本库的每个公共控件, 每个事件在标准输出打印一行.
Imports ALLENEX.BS.CG.WindowUI

''' <summary>
''' Main builds one form, wires every control and handler, and then blocks in Application.Run until
''' the form closes.
''' </summary>
Module Example

    ''' <summary>
    ''' Returns a new bitmap of the given size cleared to one colour, used wherever a control needs
    ''' an image.
    ''' </summary>
    Private Function Flat(ByVal c As Color, ByVal w As Integer, ByVal h As Integer) As Bitmap
        Dim b As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    ''' <summary>
    ''' Flushing after every line makes each event appear on standard output at once, even when
    ''' output is redirected.
    ''' </summary>
    Private Sub Say(ByVal text As String)
        Console.WriteLine(text)
        Console.Out.Flush()
    End Sub

    ''' <summary>
    ''' Windows Forms and modal dialogs need a single-threaded apartment on the thread that runs the
    ''' message loop.
    ''' </summary>
    <STAThread()>
    Sub Main()
        ' This must run before any control is created to affect those controls.
        Application.EnableVisualStyles()
        Dim form As New Form With {.Text = "ALLENEX", .ClientSize = New Size(1000, 720)}

        Dim table As New DataTable
        ' The table gets four rows with ids 1 to 4, all filled before BSAddSetData receives the
        ' table.
        table.Columns.Add("clo_id", GetType(Long))
        table.Columns.Add("name", GetType(String))
        For i As Integer = 1 To 4
            table.Rows.Add(i, "row " & i)
        Next
        Dim grid As New BSDataGridView With {.BSShowCheck = True, .BSShowNumber = True}
        grid.BSTableStyle = BSDataGridView.TableStyle.Ddefault
        grid.Location = New Point(12, 12)
        grid.Size = New Size(360, 180)
        grid.BSAddSetData(table)
        ' Each BSDeleteID is printed, and BSDeleteIDOK is then called at once with the same id and
        ' index.
        AddHandler grid.BSDeleteID, Sub(id As Long, index As Integer)
                                        Say("BSDataGridView.BSDeleteID id=" & id & " index=" & index)
                                        grid.BSDeleteIDOK(id, index)
                                    End Sub
        form.Controls.Add(grid)

        Dim all As New Button With {.Text = "BSAllSelect", .Location = New Point(12, 200), .Width = 110}
        ' These three buttons call the grid's selection and delete methods directly through the
        ' captured grid variable.
        AddHandler all.Click, Sub() grid.BSAllSelect()
        form.Controls.Add(all)
        Dim reverse As New Button With {.Text = "BSReverseSelect", .Location = New Point(130, 200), .Width = 110}
        AddHandler reverse.Click, Sub() grid.BSReverseSelect()
        form.Controls.Add(reverse)
        Dim delete As New Button With {.Text = "BSDelete", .Location = New Point(248, 200), .Width = 110}
        AddHandler delete.Click, Sub() grid.BSDelete()
        form.Controls.Add(delete)

        Dim currency As New ALLENEX.TextEdit With {.InputType = ALLENEX.TextEdit.EditType.BSCurrency, .Location = New Point(390, 12), .Width = 120}
        ' The TextChanged handler is attached after this assignment, so this starting value is not
        ' printed.
        currency.Text = "12"
        AddHandler currency.TextChanged, Sub() Say("TextEdit(currency).Text=" & currency.Text)
        form.Controls.Add(currency)
        Dim whole As New ALLENEX.TextEdit With {.InputType = ALLENEX.TextEdit.EditType.BSInteger, .Location = New Point(390, 40), .Width = 120}
        ' The same applies here: "42" is set before the handler exists.
        whole.Text = "42"
        AddHandler whole.TextChanged, Sub() Say("TextEdit(integer).Text=" & whole.Text)
        form.Controls.Add(whole)

        Dim label As New BSLabelBackGC With {.Text = "BSLabelBackGC", .Location = New Point(390, 70), .BSfocuscolor = Color.LightSteelBlue}
        ' The colour is read at MouseEnter, so the line shows BackColor as it stands when the
        ' pointer enters.
        AddHandler label.MouseEnter, Sub() Say("BSLabelBackGC.BackColor=" & label.BackColor.Name)
        form.Controls.Add(label)

        Const key As String = "0123456789abcdefghijklmn"
        ' The same key is used to encrypt and decrypt, and the printed line shows both the Base64
        ' text and the text that comes back.
        Dim secret As String = ALLENEX.BSDefaultEncryptor.encryptToBase64("示例 text", key)
        Say("BSDefaultEncryptor " & secret & " -> " & ALLENEX.BSDefaultEncryptor.decryptFromBase64(secret, key))

        Dim exb As New BSButtonEXB With {.Location = New Point(540, 12), .Size = New Size(140, 48), .Text = "确定", .BSmText = "BSButtonEXB", .Image = Flat(Color.White, 16, 16)}
        ' The colour mode is set after the initializer, so it is applied after the text and image.
        exb.BSColorMode = BSButtonEXB.BSCOLORTYPR.BLUE
        AddHandler exb.Click, Sub() Say("BSButtonEXB.Click")
        form.Controls.Add(exb)

        Dim check As New BSCheckBoxEX With {.Location = New Point(700, 12)}
        ' The handler reads BSCheck when BSCheckChange is raised and prints its value.
        AddHandler check.BSCheckChange, Sub() Say("BSCheckBoxEX.BSCheck=" & check.BSCheck)
        form.Controls.Add(check)

        Dim picker As New BSDateTimePicker With {.Location = New Point(700, 50), .Width = 130}
        AddHandler picker.ValueChanged, Sub() Say("BSDateTimePicker.Text=" & picker.Text)
        form.Controls.Add(picker)

        Dim box As New BSTextBoxEX With {.Location = New Point(540, 80), .BSInputType = BSTextBoxEX.EditType.BSInteger}
        box.BSRegexOnfoo = True
        ' The pattern accepts one to four digits only. "123" matches, while "12345" and an empty
        ' box do not.
        box.BSRegexTxt = "^\d{1,4}$"
        box.BSRegexTxtTooltip = "最多四位数字"
        ' BSGoRegex() is called on every text change, and its result is printed next to the text.
        AddHandler box.TextChanged, Sub() Say("BSTextBoxEX.Text=" & box.Text & " BSGoRegex=" & box.BSGoRegex())
        AddHandler box.BSDownEnter, Sub() Say("BSTextBoxEX.BSDownEnter")
        form.Controls.Add(box)

        Dim panel As New BSPanel With {.Location = New Point(12, 240), .Size = New Size(240, 130), .CornerRadius = 6, .BorderWidth = 1, .BSText = "BSPanel", .BSTopLinewidth = 1}
        panel.BackEndColor = Color.AliceBlue
        ' Flat is called with a 16 by 16 size here, so the icon bitmap is 16 by 16.
        panel.BSIcoImage = Flat(Color.SteelBlue, 16, 16)
        AddHandler panel.MouseLeave, Sub() Say("BSPanel.MouseLeave")
        form.Controls.Add(panel)

        Dim bar As New ALLENEX.BSNavigationBarPanel With {.Location = New Point(270, 240), .Size = New Size(200, 60), .BSIcoImage = Flat(Color.DarkOrange, 24, 24), .BSIcoImageShow = True, .BSFrameButton = True}
        bar.BSBackColor = Color.FromArgb(230, 240, 250)
        AddHandler bar.MouseEnter, Sub() Say("BSNavigationBarPanel.MouseEnter")
        form.Controls.Add(bar)

        Dim round As New ALLENEX.BSRoundButton With {.Location = New Point(490, 200), .BSBackColor = Color.SteelBlue, .BSBackSmoothColor = Color.LightSkyBlue, .BSImage = Flat(Color.White, 32, 32), .BSTxt = "BSRoundButton", .BSFontColor = Color.Black}
        AddHandler round.Click, Sub() Say("BSRoundButton.Click")
        form.Controls.Add(round)

        Dim card As New ALLENEX.BSStatisticalCard With {.Location = New Point(12, 390), .BSjiantouonfoo = True, .BSjiantoufanxiang = False, .BSTextTopStr = "销售额", .BSTextTopStrNumber = "126,560"}
        form.Controls.Add(card)

        Dim ding As New Button With {.Text = "Trueduang", .Location = New Point(700, 200), .Width = 100}
        ' Each click prints whatever BSMusic.Trueduang returns.
        AddHandler ding.Click, Sub() Say("BSMusic.Trueduang=" & ALLENEX.BSMusic.Trueduang())
        form.Controls.Add(ding)
        Dim buzz As New Button With {.Text = "Errorduang", .Location = New Point(700, 230), .Width = 100}
        AddHandler buzz.Click, Sub() Say("BSMusic.Errorduang=" & ALLENEX.BSMusic.Errorduang())
        form.Controls.Add(buzz)

        Dim notice As New Button With {.Text = "DBoxTS", .Location = New Point(820, 200), .Width = 100}
        ' ShowDialog(form) blocks until the dialog closes, so this line prints afterwards with the
        ' name of the DialogResult.
        AddHandler notice.Click, Sub() Say("DBoxTS.ShowDialog=" & New ALLENEX.DBoxTS("提示通知", "DBoxTS 的提示内容").ShowDialog(form).ToString())
        form.Controls.Add(notice)
        Dim toast As New Button With {.Text = "BSmsgbox", .Location = New Point(820, 230), .Width = 100}
        AddHandler toast.Click, Sub()
                                    Dim message As New ALLENEX.BSmsgbox
                                    message.SetImgAndTxt(Flat(Color.SeaGreen, 32, 32), "保存成功")
                                    AddHandler message.FormClosed, Sub() Say("BSmsgbox closed")
                                    ' Show is modeless and returns at once, so "BSmsgbox shown"
                                    ' prints before "BSmsgbox closed".
                                    message.Show(form)
                                    Say("BSmsgbox shown")
                                End Sub
        form.Controls.Add(toast)
        Dim loading As New Button With {.Text = "LoadingForm", .Location = New Point(820, 260), .Width = 100}
        AddHandler loading.Click, Sub()
                                      Dim wait As New ALLENEX.LoadingForm("加载中 请稍后...")
                                      ' This is the Windows Forms timer, which raises Tick on the
                                      ' UI thread after 3000 ms. Each click creates a new form and
                                      ' a new timer.
                                      Dim timer As New Timer With {.Interval = 3000}
                                      AddHandler timer.Tick, Sub()
                                                                 ' Stopping first makes Tick run only once. Close
                                                                 ' then raises FormClosed, which prints the line
                                                                 ' below.
                                                                 timer.Stop()
                                                                 wait.Close()
                                                             End Sub
                                      AddHandler wait.FormClosed, Sub() Say("LoadingForm closed")
                                      wait.Show(form)
                                      timer.Start()
                                      Say("LoadingForm shown")
                                  End Sub
        form.Controls.Add(loading)

        ' The range starts today and ends one month later, and the handler prints both ends as
        ' 24-hour timestamps.
        Dim range As New ALLENEX.BSTimeForm(Date.Today, Date.Today.AddMonths(1)) With {.Location = New Point(500, 390)}
        AddHandler range.BSGetDatetime, Sub(qishi As Date, jieshu As Date) Say("BSTimeForm.BSGetDatetime " & qishi.ToString("yyyy-MM-dd HH:mm:ss") & " - " & jieshu.ToString("yyyy-MM-dd HH:mm:ss"))
        form.Controls.Add(range)

        ' Shown is raised the first time the form is displayed. Application.Run shows the form and
        ' returns only after it closes.
        AddHandler form.Shown, Sub() Say("shown")
        Application.Run(form)
    End Sub

End Module
