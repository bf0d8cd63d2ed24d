' Extends DataGridView with two preset looks, an optional leading checkbox column for picking
' rows, row numbers painted in the row header, and dragging rows to reorder them. BSAddSetData
' loads a table: it clears the columns, keeps an all-string copy, adds the checkbox column when
' BSShowCheck is set, and then binds the table. BSAllSelect, BSReverseSelect and BSDelete find the
' checkbox cells by the column name "clo_checked", so they need BSAddSetData to have run with
' BSShowCheck True. BSDelete does not remove rows itself; it raises BSDeleteID for each checked
' row, and the handler removes the row by calling BSDeleteIDOK with the index it received. The
' small value types after the class hold gradient colours, corner radii, and rectangle and point
' coordinates.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Namespace ALLENEX.BS.CG.WindowUI

''' <summary>
''' 自定义DataGridView
''' </summary>
''' <remarks></remarks>
Public Class BSDataGridView
    Inherits DataGridView

    Public Sub New()
        ' The constructor only sets the text colour; no preset look is applied until BSTableStyle
        ' is assigned.
        Me.ForeColor = Color.Black
    End Sub

#Region "事件"
    ''' <summary>
    ''' 删除管理信息
    ''' </summary>
    ''' <param name="id">标示编号</param>
    ''' <param name="index">索引值</param>
    ''' <remarks></remarks>
    Public Event BSDeleteID(ByVal id As Long, ByVal index As Integer)
#End Region


#Region "属性"
    ''' <summary>
    ''' 表格直接设置不同主题样式.
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(True), Category("DALNONIX"), DefaultValue(BS.CG.WindowUI.BSDataGridView.TableStyle.None), _
     Description("表格外观类型.")> _
    Public Property BSTableStyle() As BS.CG.WindowUI.BSDataGridView.TableStyle
        Get
            Return Me._BSTableStyle
        End Get
        Set(ByVal value As BS.CG.WindowUI.BSDataGridView.TableStyle)
            Me._BSTableStyle = value
            ' Every assignment applies the preset again at once. Assigning None changes nothing,
            ' so going from WEB back to None keeps the WEB settings.
            Call SetTableStyle()
        End Set
    End Property
    ''' <summary>
    ''' Starts as None (the enum's first value), so a new grid keeps the plain DataGridView look.
    ''' </summary>
    Private _BSTableStyle As BS.CG.WindowUI.BSDataGridView.TableStyle
    ''' <summary>
    ''' 表格设置
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TableStyle
        ''' <summary>
        ''' None leaves the grid's current settings as they are.
        ''' </summary>
        None
        ''' <summary>
        ''' A compact preset with light grey striping that stays editable.
        ''' </summary>
        Ddefault
        ''' <summary>
        ''' A taller preset that is read-only, selects whole rows and allows column reordering.
        ''' </summary>
        WEB
    End Enum

    ''' <summary>
    ''' 是否显示复选框.
    ''' </summary>
    ''' <remarks></remarks>
    <Category("DALNONIX"), Browsable(True), DefaultValue(BS.CG.WindowUI.BSDataGridView.TableStyle.None), Description("是否显示复选框.")> _
    Public Property BSShowCheck() As Boolean
        Get
            Return Me._BSShowCheck
        End Get
        Set(ByVal value As Boolean)
            ' Only BSAddSetData reads this flag, so a change takes effect on the next load, not on
            ' data already bound.
            Me._BSShowCheck = value
        End Set
    End Property
    Private _BSShowCheck As Boolean = False

    ''' <summary>
    ''' 是否显示行号.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("是否显示行号."), DefaultValue(BS.CG.WindowUI.BSDataGridView.TableStyle.None), _
     Browsable(True), Category("DALNONIX")> _
    Public Property BSShowNumber() As Boolean
        Get
            Return Me._BSShowNumber
        End Get
        Set(ByVal value As Boolean)
            ' OnRowPostPaint reads this flag on every row paint, so a change shows at the next
            ' repaint.
            Me._BSShowNumber = value
        End Set
    End Property
    Private _BSShowNumber As Boolean = False

    ''' <summary>
    ''' Holds the all-string copy of the last table given to BSAddSetData, built by GetTableToTable.
    ''' </summary>
    Private myDataTable As New DataTable
#End Region

#Region "方法"
    ''' <summary>
    ''' 设置自动样式
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTableStyle()
        ' Each case sets the same group of grid properties, so switching between Ddefault and WEB
        ' overwrites the earlier preset's values.
        Select Case Me.BSTableStyle
            Case Is = TableStyle.None

            Case Is = TableStyle.Ddefault
                Dim Style1 As New System.Windows.Forms.DataGridViewCellStyle
                Dim Style2 As New System.Windows.Forms.DataGridViewCellStyle
                Dim Style3 As New System.Windows.Forms.DataGridViewCellStyle
                Dim Style4 As New System.Windows.Forms.DataGridViewCellStyle
                ' Both presets turn off adding and deleting rows by the user; rows leave the grid
                ' only through BSDelete and BSDeleteIDOK.
                Me.AllowUserToAddRows = False
                Me.AllowUserToDeleteRows = False
                Style1.BackColor = Color.FromArgb(248, 248, 248)
                ' Style1 through Style4 in this preset share the selection colour (105,210,205),
                ' so a selection looks the same on headers, striped rows and plain cells.
                Style1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(205, Byte), Integer))
                Me.AlternatingRowsDefaultCellStyle = Style1
                Me.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
                Me.BackgroundColor = System.Drawing.Color.White
                Me.BorderStyle = System.Windows.Forms.BorderStyle.None
                Me.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
                Style2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Style2.BackColor = Color.FromArgb(248, 248, 248)
                Style2.Font = New Font("微软雅黑", 9, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                Style2.ForeColor = System.Drawing.SystemColors.WindowText
                Style2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(205, Byte), Integer))
                Style2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
                Style2.WrapMode = System.Windows.Forms.DataGridViewTriState.True
                Me.ColumnHeadersDefaultCellStyle = Style2
                Me.ColumnHeadersHeight = 30
                ' DisableResizing keeps the header at 30 pixels even when a wrapped header text
                ' would need more height.
                Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                Style3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Style3.BackColor = System.Drawing.SystemColors.Window
                Style3.Font = New Font("宋体", 9, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
                Style3.ForeColor = System.Drawing.SystemColors.ControlText
                Style3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(205, Byte), Integer))
                Style3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
                Style3.WrapMode = System.Windows.Forms.DataGridViewTriState.False
                Me.DefaultCellStyle = Style3
                Me.Dock = System.Windows.Forms.DockStyle.None
                Me.EnableHeadersVisualStyles = False
                Me.GridColor = System.Drawing.Color.FromArgb(223, 223, 223)
                ' The preset also moves the control to (1,0), clears Dock and renames it, so a
                ' grid placed elsewhere on a form jumps when the style is applied.
                Me.Location = New System.Drawing.Point(1, 0)
                Me.Name = "dgv"
                ' Cells stay editable here, so the user can tick the checkbox column; WEB makes
                ' the grid read-only instead.
                Me.ReadOnly = False
                Me.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
                Style4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Style4.BackColor = Color.FromArgb(248, 248, 248)
                Style4.Font = New Font("宋体", 9, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
                Style4.ForeColor = System.Drawing.SystemColors.WindowText
                Style4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(205, Byte), Integer))
                Style4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
                Style4.WrapMode = System.Windows.Forms.DataGridViewTriState.True
                Me.RowHeadersDefaultCellStyle = Style4
                ' OnRowPostPaint uses this width to size the row-number area: 60 - 4 leaves 56
                ' pixels for the text.
                Me.RowHeadersWidth = 60
                Me.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
                Me.RowTemplate.Height = 28


            ' Compared with Ddefault, this preset draws horizontal lines only, removes header
            ' borders, and uses a 50-pixel header and 45-pixel rows.
            Case Is = TableStyle.WEB
                Dim Style1 As New System.Windows.Forms.DataGridViewCellStyle
                Dim Style2 As New System.Windows.Forms.DataGridViewCellStyle
                Dim Style3 As New System.Windows.Forms.DataGridViewCellStyle
                Dim Style4 As New System.Windows.Forms.DataGridViewCellStyle
                Dim Style5 As New System.Windows.Forms.DataGridViewCellStyle
                Me.AllowUserToAddRows = False
                Me.AllowUserToDeleteRows = False
                Me.AllowUserToOrderColumns = True
                Style1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Style1.BackColor = System.Drawing.Color.White
                Style1.Font = New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
                Style1.ForeColor = Color.FromArgb(45, 45, 45)
                Style1.SelectionBackColor = System.Drawing.Color.FromArgb(230, 247, 255)
                Style1.SelectionForeColor = Color.FromArgb(45, 45, 45)
                ' The alternating style is white, the same as Style5 for ordinary rows, so this
                ' preset shows no striping.
                Me.AlternatingRowsDefaultCellStyle = Style1
                Me.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
                Me.BackgroundColor = System.Drawing.Color.White
                Me.BorderStyle = System.Windows.Forms.BorderStyle.None
                Me.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
                Me.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
                Style2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Style2.BackColor = System.Drawing.Color.FromArgb(250, 250, 250)
                Style2.Font = New Font("微软雅黑", 10)
                Style2.ForeColor = System.Drawing.Color.Black
                Style2.SelectionBackColor = System.Drawing.Color.FromArgb(230, 247, 255)
                Style2.SelectionForeColor = System.Drawing.Color.Black
                Style2.WrapMode = System.Windows.Forms.DataGridViewTriState.True
                Me.ColumnHeadersDefaultCellStyle = Style2
                Me.ColumnHeadersHeight = 50
                Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                Style3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Style3.BackColor = System.Drawing.SystemColors.Window
                Style3.Font = New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
                Style3.ForeColor = Color.FromArgb(45, 45, 45)
                Style3.SelectionBackColor = System.Drawing.Color.FromArgb(230, 247, 255)
                Style3.SelectionForeColor = Color.FromArgb(45, 45, 45)
                Style3.WrapMode = System.Windows.Forms.DataGridViewTriState.False
                Me.DefaultCellStyle = Style3
                Me.Dock = System.Windows.Forms.DockStyle.None
                Me.EnableHeadersVisualStyles = False
                Me.GridColor = Color.FromArgb(232, 232, 232)
                Me.Location = New System.Drawing.Point(1, 0)
                Me.Name = "dgv"
                ' With the whole grid read-only, checkbox values in this preset change only
                ' through BSAllSelect, BSReverseSelect or code.
                Me.ReadOnly = True
                Me.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
                Style4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Style4.BackColor = Color.FromArgb(250, 250, 250)
                Style4.Font = New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
                Style4.ForeColor = Color.FromArgb(45, 45, 45)
                Style4.SelectionBackColor = System.Drawing.Color.FromArgb(230, 247, 255)
                Style4.SelectionForeColor = Color.FromArgb(45, 45, 45)
                Style4.WrapMode = System.Windows.Forms.DataGridViewTriState.True
                Me.RowHeadersDefaultCellStyle = Style4
                Me.RowHeadersWidth = 60
                Me.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
                Style5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                Style5.BackColor = System.Drawing.Color.White
                Style5.Font = New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
                Style5.ForeColor = Color.FromArgb(45, 45, 45)
                Style5.SelectionBackColor = System.Drawing.Color.FromArgb(230, 247, 255)
                Style5.SelectionForeColor = Color.FromArgb(45, 45, 45)
                ' Only this preset sets RowsDefaultCellStyle. In the layering, alternating-row
                ' style overrides row style, which overrides DefaultCellStyle, so Style3 matters
                ' only for properties that Style5 leaves unset.
                Me.RowsDefaultCellStyle = Style5
                Me.RowTemplate.Height = 45
                ' Clicking a cell selects its whole row, which fits the drag-to-reorder behaviour
                ' that starts from the row header.
                Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect


        End Select

    End Sub

    ''' <summary>
    ''' 基于BS架构系统.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Public Sub BSAddSetData(ByVal sender As DataTable)

        '在使用DataGridView.DataSource属性之前,必须要清除它的Columns集合的.
        Columns.Clear()

        '如前,也把DataGridView.DataSource设为null,用它释放掉数据源
        DataSource = Nothing

        '表格赋值
        myDataTable = GetTableToTable(sender)

        '是否添加复选框
        If BSShowCheck = True Then
            ' The checkbox column is added before DataSource is assigned, so it lands at index 0
            ' ahead of the generated columns. Its DataPropertyName "check" makes it bind to a
            ' "check" column if the table has one.
            Call fuxuankuan()
        End If

        ' The grid binds to the caller's table, not to the string copy, so edits in the grid go
        ' into the caller's table.
        DataSource = sender
        If BSShowCheck = True Then
            Try
                ' Column 0 is the checkbox column added above; 38 pixels fits a checkbox. Any
                ' exception from setting the width is dropped so the load still finishes.
                Columns(0).Width = 38
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' 全选
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BSAllSelect()
        ' The name lookup for "clo_checked" throws if that column was never added.
        Dim vRow As Integer = Me.Rows.Count
        Dim i As Integer

        For i = 0 To vRow - 1
            Dim chk As System.Windows.Forms.DataGridViewCheckBoxCell = Me.Rows.Item(i).Cells("clo_checked")
            ' Convert.ToBoolean maps a Nothing value to False, so a new unbound checkbox cell
            ' counts as unchecked.
            Dim isChecked As Boolean = Convert.ToBoolean(chk.Value)

            ' Only unchecked cells are written; cells already checked are left alone.
            If False = isChecked Then
                chk.Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' 反选
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BSReverseSelect()
        Dim vRow As Integer = Me.Rows.Count
        Dim i As Integer
        For i = 0 To vRow - 1
            Dim chk As DataGridViewCheckBoxCell = Me.Rows(i).Cells("clo_checked")
            Dim isChecked As Boolean = Convert.ToBoolean(chk.Value)
            ' Each cell is flipped. For example, checked, unchecked, unchecked becomes unchecked,
            ' checked, checked.
            chk.Value = Not isChecked
        Next
    End Sub

    ''' <summary>
    ''' 删除指定的ID
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BSDelete()
        '禁用当前控件
        Me.Enabled = False
        Dim vRow As Integer = Me.Rows.Count
        Dim i As Integer
        ' Walking from the last row to the first lets the handler remove row i without shifting
        ' rows not yet visited. With rows 1 and 3 checked, the event fires for 3 and then 1, and
        ' row 1 still has index 1 after row 3 is gone.
        For i = vRow - 1 To 0 Step -1
            Dim chk As System.Windows.Forms.DataGridViewCheckBoxCell = Me.Rows.Item(i).Cells("clo_checked")
            Dim isChecked As Boolean = Convert.ToBoolean(chk.Value)
            Dim id As Long
            If True = isChecked Then
                ' Pending window messages are processed between events while the grid is disabled,
                ' so the form keeps repainting during a long delete.
                System.Windows.Forms.Application.DoEvents()
                ' Val reads the leading number in the "clo_id" cell's value. For example, "42"
                ' gives 42 and text that does not start with a number gives 0. The grid must have
                ' a column named "clo_id".
                id = CLng(Val(Rows(i).Cells("clo_id").Value))
                ' The handler receives the row's current index and must pass it back to
                ' BSDeleteIDOK to actually remove the row.
                RaiseEvent BSDeleteID(id, i)
            End If
        Next
        '恢复当前控件
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' 删除指定的索引
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="index"></param>
    ''' <remarks></remarks>
    Public Sub BSDeleteIDOK(ByVal id As Long, ByVal index As Integer)
        ' The row is located by index alone, so the index must still be valid for the current row
        ' set, as the reverse loop in BSDelete ensures.
        Rows.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' 添加复选框
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub fuxuankuan()
        Dim column1 As New DataGridViewCheckBoxColumn
        column1.HeaderText = "选择"
        column1.Name = "clo_checked"
        ' True and False as cell values let Convert.ToBoolean in the selection methods read them
        ' directly.
        column1.TrueValue = True
        column1.FalseValue = False
        column1.DataPropertyName = "check"
        ' Because Columns was just cleared, this column is at index 0, which BSAddSetData depends
        ' on when it sets the width.
        Columns.Add(column1)
    End Sub

    ''' <summary>
    ''' 获取表赋值
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTableToTable(ByVal dgv As DataTable) As DataTable
        ' The copy has the same column names, but every column is a string column, because
        ' DataColumn(name) defaults to String.
        Dim myTable As New DataTable
        For i As Integer = 0 To dgv.Columns.Count - 1
            Dim Col As New DataColumn(dgv.Columns(i).ColumnName)
            myTable.Columns.Add(Col)
        Next
        For j As Integer = 0 To dgv.Rows.Count - 1
            Dim row As DataRow
            row = myTable.NewRow()
            For k As Integer = 0 To dgv.Columns.Count - 1
                ' Values are copied by position as text. For example, the integer 5 becomes "5",
                ' and the copy keeps none of the original column types.
                row(k) = dgv.Rows(j).Item(k).ToString()
            Next
            myTable.Rows.Add(row)
        Next
        Return myTable
    End Function

    ''' <summary>
    ''' 添加行号
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnRowPostPaint(ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs)
        ' The base paint runs first so the number is drawn on top of the finished row header.
        MyBase.OnRowPostPaint(e)
        If Me.BSShowNumber Then
            '获取行号
            Dim rowIdx As String = (e.RowIndex + 1).ToString()
            ' The rectangle starts at the row's left edge and spans the header width minus 4. With
            ' right alignment the number ends 4 pixels before the header's edge and is centred
            ' vertically in the row.
            Dim rect As New Rectangle(e.RowBounds.Location.X, e.RowBounds.Location.Y, Me.RowHeadersWidth - 4, e.RowBounds.Height)
            TextRenderer.DrawText(e.Graphics, rowIdx, Me.RowHeadersDefaultCellStyle.Font, rect, Me.RowHeadersDefaultCellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End If
    End Sub

    '''<summary>
    ''' 可以拖动行来交换数据
    '''</summary>
    ''' <remarks></remarks>
    <Category("DALNONIX"), Description("是否可以拖动行来交换数据.")> _
    Public Property BSTuoDongRow() As Boolean
        Get
            Return _BSTuoDongRow
        End Get
        Set(ByVal value As Boolean)
            _BSTuoDongRow = value
            ' AllowDrop follows the flag, so the grid accepts drops only while row dragging is
            ' turned on.
            Me.AllowDrop = _BSTuoDongRow
        End Set
    End Property
    Private _BSTuoDongRow As Boolean = False

    ''' <summary>
    ''' Set by OnDragDrop to the target index of the last drop.
    ''' </summary>
    Private selectionIdx As Integer = 0
    '''<summary>
    ''' Overrides OnDragEnter.
    ''' - Sets the DragDropEffects to Move.
    '''</summary>
    Protected Overrides Sub OnDragEnter(ByVal e As DragEventArgs)
        MyBase.OnDragEnter(e)
        If _BSTuoDongRow Then
            ' Without a Move effect the drop would be refused and OnDragDrop would never run.
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    '''<summary>
    ''' Overrides OnCellMouseMove.
    ''' - Starts dragging the row.
    '''</summary>
    Protected Overrides Sub OnCellMouseMove(ByVal e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseMove(e)
        If _BSTuoDongRow Then
            ' A drag starts only with the left button over the row header (ColumnIndex -1) of a
            ' data row (RowIndex > -1, which excludes the column header), and not during a double
            ' click. DoDragDrop does not return until the drop ends.
            If e.Clicks < 2 AndAlso e.Button = MouseButtons.Left AndAlso e.ColumnIndex = -1 AndAlso e.RowIndex > -1 Then
                ' The row object itself is the drag data; OnDragDrop reads it back by its type.
                Me.DoDragDrop(Rows(e.RowIndex), DragDropEffects.Move)
            End If
        End If
    End Sub

    '''<summary>
    ''' Overrides OnDragDrop.
    ''' - Inserts the row at the current cursor location.
    ''' - Clears all selected rows and selects the row moved.
    '''</summary>
    Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
        MyBase.OnDragDrop(e)
        If _BSTuoDongRow Then
            ' Drag coordinates are in screen pixels, which GetRowFromPoint compares against the
            ' on-screen row rectangles.
            Dim idx As Integer = Me.GetRowFromPoint(e.X, e.Y)
            If idx < 0 Then
                ' A drop that is not on any row is ignored.
                Return
            End If
            If e.Data.GetDataPresent(GetType(DataGridViewRow)) Then
                Dim row As DataGridViewRow = CType(e.Data.GetData(GetType(DataGridViewRow)), DataGridViewRow)
                selectionIdx = idx
                ' The moved row ends at idx. For example, dragging row 2 onto row 5 of ten rows
                ' shifts rows 3 to 5 up by one, so the moved row ends up after the row that was at 5.
                If TypeOf row.DataBoundItem Is DataRowView Then
                    ' WinForms refuses Rows.Insert while DataSource is set, so a bound grid moves the
                    ' values of the data rows between the two places instead.
                    Dim values As Object() = CType(row.DataBoundItem, DataRowView).Row.ItemArray
                    ' The loop walks from the source row toward idx, and each row takes its
                    ' neighbour's values. Dragging row 5 to row 2 copies 4 into 5 and 3 into 4,
                    ' and the saved values then go to 2. When source and target are the same row
                    ' the loop does not run.
                    Dim stepTo As Integer = If(idx > row.Index, 1, -1)
                    For k As Integer = row.Index To idx - stepTo Step stepTo
                        CType(Rows(k).DataBoundItem, DataRowView).Row.ItemArray = CType(Rows(k + stepTo).DataBoundItem, DataRowView).Row.ItemArray
                    Next
                    ' The saved values of the dragged row go last into the target row, completing
                    ' the shift.
                    CType(Rows(idx).DataBoundItem, DataRowView).Row.ItemArray = values
                Else
                    Rows.Remove(row)
                    ' An unbound grid moves the same row object: it removes the row and inserts it
                    ' again at the target index.
                    Rows.Insert(idx, row)
                End If

                Rows(0).Cells(0).Selected = False
                ' Deselects the first cell and then marks the moved row as selected, so the
                ' selection follows the row.
                Rows(idx).Selected = True
            End If
        End If
    End Sub

    '''<summary>
    '''Gets the index of the row that contains the given point (in screen coordinates).
    '''</summary>
    Private Function GetRowFromPoint(ByVal x As Integer, ByVal y As Integer) As Integer

        If _BSTuoDongRow Then
            For i As Integer = 0 To Me.RowCount - 1
                ' cutOverflow False returns the whole row's rectangle even when the row is partly
                ' scrolled out. Rows not on screen return an empty rectangle, so only visible rows
                ' can match.
                Dim r As Rectangle = GetRowDisplayRectangle(i, False)

                ' The client rectangle is converted to screen coordinates to match the coordinates
                ' that come with drag events.
                If RectangleToScreen(r).Contains(x, y) Then
                    Return i
                End If
            Next

            ' -1 means the point is over no row, which OnDragDrop treats as a drop to ignore.
            Return -1
        End If

    End Function


#End Region



End Class


''' <summary>
''' 线性渐变色
''' </summary>
''' <remarks></remarks>
Friend Class LinearColor
    ''' <summary>
    ''' The start and end colours of a two-colour gradient.
    ''' </summary>
    Public First As Color
    Public Second As Color

    Public Sub New(ByVal color1 As Color, ByVal color2 As Color)
        First = color1
        Second = color2
    End Sub

End Class


''' <summary>
''' 更复杂的渐变色（支持多个颜色过渡）。
''' </summary>
''' <remarks></remarks>
Friend Structure GradientColor
    Public First As Color
    Public Second As Color
    Public Factors As Single()
    Public Positions As Single()

    Public Sub New(ByVal color1 As Color, ByVal color2 As Color, ByVal factors As Single(), ByVal positions As Single())
        Me.First = color1
        Me.Second = color2
        ' Nothing is replaced by an empty array, so code using these fields can read Length
        ' without a null check.
        Me.Factors = If(factors Is Nothing, New Single(-1) {}, factors)
        Me.Positions = If(positions Is Nothing, New Single(-1) {}, positions)
    End Sub
End Structure

''' <summary>
''' One radius per corner; the single-value constructor gives all four corners the same radius.
''' </summary>
Public Structure CornerRadius
    Public TopLeft As Integer

    Public TopRight As Integer

    Public BottomLeft As Integer

    ''' <summary>
    ''' The field name is used as it stands; the constructor's bottomRight argument is stored here.
    ''' </summary>
    Public BottomRigth As Integer

    Public Sub New(ByVal radius As Integer)
        Me.New(radius, radius, radius, radius)
    End Sub

    Public Sub New(ByVal topLeft As Integer, ByVal topRight As Integer, ByVal bottomLeft As Integer, ByVal bottomRight As Integer)
        Me.TopLeft = topLeft
        Me.TopRight = topRight
        Me.BottomLeft = bottomLeft
        Me.BottomRigth = bottomRight
    End Sub

End Structure

''' <summary>
''' 矩形的数据结构
''' </summary>
''' <remarks></remarks>
Friend Structure RECT
    ''' <summary>
    ''' 矩形的左边缘X值
    ''' </summary>
    ''' <remarks></remarks>
    Public left As Integer
    ''' <summary>
    ''' 矩形的上边缘Y值
    ''' </summary>
    ''' <remarks></remarks>
    Public top As Integer
    ''' <summary>
    ''' 矩形的右边缘X值
    ''' </summary>
    ''' <remarks></remarks>
    Public right As Integer
    ''' <summary>
    ''' 矩形的下边缘Y值
    ''' </summary>
    ''' <remarks></remarks>
    Public bottom As Integer

    ''' <summary>
    ''' Edges are stored as coordinates, not as width and height.
    ''' </summary>
    Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
        Me.left = left
        Me.top = top
        Me.right = right
        Me.bottom = bottom
    End Sub

    Public Sub New(ByVal rect As Rectangle)
        Me.left = rect.Left
        Me.right = rect.Right
        Me.top = rect.Top
        Me.bottom = rect.Bottom
    End Sub

    ''' <summary>
    ''' 获取矩形对应的Rectangle
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Rect() As Rectangle
        Get
            ' Converts back to width and height. For example, left 10, top 20, right 40, bottom 60
            ' gives Rectangle(10,20,30,40).
            Return New Rectangle(left, top, right - left, bottom - top)
        End Get
    End Property

    Public Shared Function FromXYWH(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As RECT
        ' Converts width and height to far edges: FromXYWH(10,20,30,40) stores right 40 and bottom
        ' 60.
        Return New RECT(x, y, x + width, y + height)
    End Function

    Public Shared Function FromRectangle(ByVal rect As Rectangle) As RECT
        ' Gives the same result as the constructor that takes a Rectangle, as a shared factory.
        Return New RECT(rect.Left, rect.Top, rect.Right, rect.Bottom)
    End Function
End Structure

''' <summary>
''' 点的数据结构
''' </summary>
''' <remarks></remarks>
Friend Structure POINTAPI
    ''' <summary>
    ''' 按键时鼠标的X坐标
    ''' </summary>
    ''' <remarks></remarks>
    Public X As Integer
    ''' <summary>
    ''' 按键时鼠标的Y坐标
    ''' </summary>
    ''' <remarks></remarks>
    Public Y As Integer

    ''' <summary>
    ''' Copies a Point's coordinates into the two integer fields.
    ''' </summary>
    Public Sub New(ByVal p As Point)
        Me.X = p.X
        Me.Y = p.Y
    End Sub

    Public Sub New(ByVal x As Integer, ByVal y As Integer)
        Me.X = x
        Me.Y = y
    End Sub
End Structure
End Namespace
