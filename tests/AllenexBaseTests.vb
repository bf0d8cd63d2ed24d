Imports ALLENEX
Imports ALLENEX.BS.CG.WindowUI

Public Class BSDataGridViewTests
    Private Class Probe
        Inherits BSDataGridView
        ''' <summary>
        ''' Drops the row 5 pixels inside the target row's top-left corner. The point is converted
        ''' to screen coordinates because DragEventArgs carries screen positions.
        ''' </summary>
        Sub Drop(ByVal row As DataGridViewRow, ByVal target As Integer)
            Dim p As Point = PointToScreen(GetRowDisplayRectangle(target, False).Location + New Size(5, 5))
            OnDragDrop(New DragEventArgs(New DataObject(row), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
        End Sub
    End Class

    Private Shared Function Table() As DataTable
        Dim t As New DataTable
        t.Columns.Add("clo_id", GetType(Long))
        t.Columns.Add("name", GetType(String))
        ' Row i gets clo_id i*10, so ids run 10, 20, 30, 40 and show where each row ends up.
        For i As Integer = 1 To 4
            t.Rows.Add(i * 10, "row " & i)
        Next
        Return t
    End Function

    Private Shared Function Ticks(ByVal grid As BSDataGridView) As Boolean()
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToBoolean(r.Cells("clo_checked").Value)).ToArray()
    End Function

    <Fact>
    Public Sub TicksAndDeletesRows()
        Dim grid As New BSDataGridView With {.BSShowCheck = True, .Size = New Size(400, 200)}
        grid.BSTableStyle = BSDataGridView.TableStyle.Ddefault
        grid.BSAddSetData(Table())
        Dim deleted As New List(Of Long)
        ' The handler confirms each delete through BSDeleteIDOK and records the id, which exposes
        ' the order of deletion.
        AddHandler grid.BSDeleteID, Sub(id As Long, index As Integer)
                                        deleted.Add(id)
                                        grid.BSDeleteIDOK(id, index)
                                    End Sub
        Using Host(grid)
            Assert.Equal("clo_checked", grid.Columns(0).Name)
            ' The boxes start unticked, so a reverse ticks every row.
            grid.BSReverseSelect()
            Assert.All(grid.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal(True, r.Cells("clo_checked").Value))
            grid.BSAllSelect()
            Assert.Equal({True, True, True, True}, Ticks(grid))
            grid.Rows(1).Cells("clo_checked").Value = False
            ' Reversing {True, False, True, True} gives {False, True, False, False}.
            grid.BSReverseSelect()
            Assert.Equal({False, True, False, False}, Ticks(grid))
            ' This reverse restores {True, False, True, True}. BSDelete then removes rows 3, 2 and
            ' 0 from the bottom up (ids 40, 30, 10), leaving only the row with id 20.
            grid.BSReverseSelect()
            grid.BSDelete()
            Assert.Equal({40L, 30L, 10L}, deleted.ToArray())
            Assert.Equal(1, grid.Rows.Count)
            Assert.True(grid.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DraggingARowMovesItsDataOnABoundGrid()
        Dim t As DataTable = Table()
        Dim grid As New Probe With {.BSShowCheck = True, .Size = New Size(400, 200), .BSTuoDongRow = True}
        grid.BSTableStyle = BSDataGridView.TableStyle.Ddefault
        grid.BSAddSetData(t)
        Dim ids = Function() t.Rows.Cast(Of DataRow)().Select(Function(r) CLng(r("clo_id"))).ToArray()
        Using Host(grid)
            ' Moving row 0 onto index 2 reorders the bound DataTable itself. Ids 10,20,30,40
            ' become 20,30,10,40, and the moved row stays selected at its new index.
            grid.Drop(grid.Rows(0), 2)
            Assert.Equal({20L, 30L, 10L, 40L}, ids())
            Assert.Equal("row 1", grid.Rows(2).Cells("name").Value)
            Assert.True(grid.Rows(2).Selected)
            ' Moving the last row to index 0 gives 40,20,30,10.
            grid.Drop(grid.Rows(3), 0)
            Assert.Equal({40L, 20L, 30L, 10L}, ids())
        End Using
    End Sub

    <Fact>
    Public Sub NumbersRowsInTheHeader()
        ' Counts dark pixels (brightness under 0.3) in the row-header strip across the first three
        ' rows.
        Dim dark = Function(grid As BSDataGridView)
                       Dim count As Integer = 0
                       Using b As Bitmap = Snapshot(grid)
                           Dim top As Integer = grid.ColumnHeadersHeight
                           For x As Integer = 0 To grid.RowHeadersWidth - 1
                               For y As Integer = top To top + 3 * grid.RowTemplate.Height
                                   If b.GetPixel(x, y).GetBrightness() < 0.3 Then count += 1
                               Next
                           Next
                       End Using
                       Return count
                   End Function
        Dim plain As New BSDataGridView With {.Size = New Size(400, 200), .BSTableStyle = BSDataGridView.TableStyle.Ddefault}
        ' Placed at y=210, below the first 200-pixel-high grid, so the two grids do not overlap.
        Dim numbered As New BSDataGridView With {.Size = New Size(400, 200), .BSTableStyle = BSDataGridView.TableStyle.Ddefault, .BSShowNumber = True, .Location = New Point(0, 210)}
        plain.BSAddSetData(Table())
        numbered.BSAddSetData(Table())
        Using Host(plain, numbered)
            ' Row numbers drawn in the header must add more than 10 dark pixels compared with the
            ' plain grid.
            Assert.True(dark(numbered) > dark(plain) + 10)
        End Using
    End Sub

    <Fact>
    Public Sub CopiesATableAsText()
        Dim t As New DataTable
        t.Columns.Add("n", GetType(Integer))
        t.Columns.Add("d", GetType(Date))
        t.Rows.Add(7, DBNull.Value)
        ' The copy keeps the column names but makes every column a String. 7 becomes "7" and
        ' DBNull becomes "".
        Dim copy As DataTable = BSDataGridView.GetTableToTable(t)
        Assert.Equal({"n", "d"}, copy.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        Assert.All(copy.Columns.Cast(Of DataColumn)(), Sub(c) Assert.Equal(GetType(String), c.DataType))
        Assert.Equal("7", copy.Rows(0)(0))
        Assert.Equal("", copy.Rows(0)(1))
    End Sub

    <Fact>
    Public Sub AppliesTheChosenTheme()
        Dim grid As New BSDataGridView
        grid.BSTableStyle = BSDataGridView.TableStyle.WEB
        Assert.True(grid.ReadOnly)
        Assert.Equal(45, grid.RowTemplate.Height)
        Assert.Equal(DataGridViewSelectionMode.FullRowSelect, grid.SelectionMode)
        ' Switching back to Ddefault must undo the WEB settings, such as ReadOnly, rather than
        ' only add its own.
        grid.BSTableStyle = BSDataGridView.TableStyle.Ddefault
        Assert.False(grid.ReadOnly)
        Assert.Equal(30, grid.ColumnHeadersHeight)
        Assert.Equal(Color.FromArgb(223, 223, 223), grid.GridColor)
    End Sub
End Class

Public Class BSLabelBackGCTests
    <Fact>
    Public Sub HighlightsWhileThePointerIsOver()
        Dim label As New BSLabelBackGC With {.Location = New Point(10, 10), .BackColor = Color.White, .BSfocuscolor = Color.Navy}
        Using Host(label)
            ' The pointer first rests at (400,300), away from the label at (10,10). The colour
            ' then tracks whether the pointer is over the label: Navy inside, White again outside.
            PointAt(label, 400, 300)
            PointAt(label, 5, 5)
            Assert.Equal(Color.Navy, label.BackColor)
            PointAt(label, 400, 300)
            Assert.Equal(Color.White, label.BackColor)
        End Using
    End Sub
End Class

Public Class TextEditTests
    Private Class Probe
        Inherits TextEdit
        ''' <summary>
        ''' Runs the key through OnKeyPress the way a real keystroke would. A handled key is
        ''' rejected and Nothing is returned. Otherwise the possibly rewritten KeyChar replaces the
        ''' selection and is returned.
        ''' </summary>
        Function Type(ByVal key As Char) As Char
            Dim e As New KeyPressEventArgs(key)
            OnKeyPress(e)
            If e.Handled Then Return Nothing
            Me.SelectedText = e.KeyChar
            Return e.KeyChar
        End Function
        Function Paste() As Boolean
            ' Sends Ctrl+V through ProcessCmdKey with an empty Message.
            Return ProcessCmdKey(New Message(), Keys.Control Or Keys.V)
        End Function
        Sub Leave()
            OnLeave(EventArgs.Empty)
        End Sub
    End Class

    Private Shared Function Typed(ByVal kind As TextEdit.EditType, ByVal keys As String) As String
        Dim box As New Probe With {.InputType = kind}
        For Each k As Char In keys
            box.Type(k)
        Next
        Return box.Text
    End Function

    <Fact>
    Public Sub TypedKeysFollowTheInputType()
        ' A minus is taken only at the start. Letters and a dot are rejected for integers, so
        ' "-1a2." becomes "-12".
        Assert.Equal("-12", Typed(TextEdit.EditType.BSInteger, "-1a2."))
        ' Currency rejects the minus and a third decimal digit, so "-1.257" becomes "1.25".
        Assert.Equal("1.25", Typed(TextEdit.EditType.BSCurrency, "-1.257"))
        Assert.Equal("1.5", Typed(TextEdit.EditType.BSDouble, "1.5x"))
        ' The final 8 is rejected, since 32768 would exceed the small-integer limit of 32767.
        Assert.Equal("3276", Typed(TextEdit.EditType.BSSmallInteger, "32768"))
        Assert.Equal("a b", Typed(TextEdit.EditType.BSString, "a b"))
    End Sub

    <Fact>
    Public Sub FullWidthCharactersBecomeHalfWidth()
        ' The full-width letter and digit and the ideographic space (code 12288) map to their
        ' ASCII forms.
        Assert.Equal("A 5", TextEdit.ToDBC("Ａ" & ChrW(12288) & "５"))
        ' Typed full-width digits are converted before the check, so "４５" is accepted as "45".
        Assert.Equal("45", Typed(TextEdit.EditType.BSInteger, "４５"))
    End Sub

    <Fact>
    Public Sub PasteIsCheckedLikeTyping()
        Using Host()
            Dim box As New Probe With {.InputType = TextEdit.EditType.BSInteger}
            box.Text = "12"
            box.SelectionStart = 2
            Clipboard.SetText("x")
            ' The paste is reported as handled even when rejected: "x" leaves "12", while "3" at
            ' the caret gives "123".
            Assert.True(box.Paste())
            Assert.Equal("12", box.Text)
            Clipboard.SetText("3")
            Assert.True(box.Paste())
            Assert.Equal("123", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub InvalidTextIsClearedOnLeave()
        Dim box As New Probe With {.InputType = TextEdit.EditType.BSInteger}
        box.Type("-"c)
        ' A lone "-" is allowed while typing but cleared on leave, because it is not a whole
        ' number.
        Assert.Equal("-", box.Text)
        box.Leave()
        Assert.Equal("", box.Text)
    End Sub

    <Fact>
    Public Sub NothingClearsTheText()
        Dim whole As New TextEdit With {.InputType = TextEdit.EditType.BSInteger, .Text = "12"}
        whole.Text = Nothing
        Assert.Equal("", whole.Text)
        Dim money As New TextEdit With {.InputType = TextEdit.EditType.BSCurrency}
        money.Text = Nothing
        ' Clearing a currency box yields "0.00", not an empty string.
        Assert.Equal("0.00", money.Text)
    End Sub

    <Fact>
    Public Sub CurrencyTextGetsTwoDecimals()
        Dim box As New TextEdit With {.InputType = TextEdit.EditType.BSCurrency}
        box.Text = "5"
        Assert.Equal("5.00", box.Text)
        box.Text = "5.129"
        ' Extra decimals are cut off, not rounded: 5.129 gives 5.12.
        Assert.Equal("5.12", box.Text)
        box.Text = "5.1"
        Assert.Equal("5.10", box.Text)
        box.Text = ""
        Assert.Equal("0.00", box.Text)
    End Sub
End Class
