' ALLENEX 示例: 一个窗体放上本库的每个公共控件, 每个事件在标准输出打印一行.
Imports ALLENEX.BS.CG.WindowUI

Module Example

    Private Sub Say(ByVal text As String)
        Console.WriteLine(text)
        Console.Out.Flush()
    End Sub

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Dim form As New Form With {.Text = "ALLENEX", .ClientSize = New Size(800, 560)}

        Dim table As New DataTable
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
        AddHandler grid.BSDeleteID, Sub(id As Long, index As Integer)
                                        Say("BSDataGridView.BSDeleteID id=" & id & " index=" & index)
                                        grid.BSDeleteIDOK(id, index)
                                    End Sub
        form.Controls.Add(grid)

        Dim all As New Button With {.Text = "BSAllSelect", .Location = New Point(12, 200), .Width = 110}
        AddHandler all.Click, Sub() grid.BSAllSelect()
        form.Controls.Add(all)
        Dim reverse As New Button With {.Text = "BSReverseSelect", .Location = New Point(130, 200), .Width = 110}
        AddHandler reverse.Click, Sub() grid.BSReverseSelect()
        form.Controls.Add(reverse)
        Dim delete As New Button With {.Text = "BSDelete", .Location = New Point(248, 200), .Width = 110}
        AddHandler delete.Click, Sub()
                                     grid.BSDelete()
                                     grid.Enabled = True
                                 End Sub
        form.Controls.Add(delete)

        Dim currency As New ALLENEX.TextEdit With {.InputType = ALLENEX.TextEdit.EditType.BSCurrency, .Location = New Point(390, 12), .Width = 120}
        currency.Text = "12"
        AddHandler currency.TextChanged, Sub() Say("TextEdit(currency).Text=" & currency.Text)
        form.Controls.Add(currency)
        Dim whole As New ALLENEX.TextEdit With {.InputType = ALLENEX.TextEdit.EditType.BSInteger, .Location = New Point(390, 40), .Width = 120}
        whole.Text = "42"
        AddHandler whole.TextChanged, Sub() Say("TextEdit(integer).Text=" & whole.Text)
        form.Controls.Add(whole)

        Dim label As New BSLabelBackGC With {.Text = "BSLabelBackGC", .Location = New Point(390, 70), .BSfocuscolor = Color.LightSteelBlue}
        AddHandler label.MouseEnter, Sub() Say("BSLabelBackGC.BackColor=" & label.BackColor.Name)
        form.Controls.Add(label)

        AddHandler form.Shown, Sub() Say("shown")
        Application.Run(form)
    End Sub

End Module
