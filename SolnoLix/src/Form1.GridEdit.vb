' Grid editing for the main form: keyboard shortcuts, right-click menus and toolbar buttons all
' lead into a small set of private operations on DataGridView1 (cut, copy, paste, cell clear, row
' insert, delete and move, running numbers, sort). Paste, row insert, row delete, row moves,
' running numbers and cell edits first change the grid directly and then hand undoRedoManager a
' command through FirstDo. That command carries DataCommand.GetDataFromDgv snapshots and delegates
' to these same private methods. MouseUpCell, set by a right-click or by a toolbar button just
' before it reuses a menu handler, is the shared target of the row and sort actions. Events from
' undoRedoManager keep the undo and redo buttons and their tooltips current.
Imports SolnoLix.UndoRedo

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。

    ''' <summary>Form1_KeyDown</summary>
    Private Sub Form1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Every key is dropped while auto-run is chosen, Delete and the Ctrl shortcuts included.
        If RadioButton_AutoRunOn.Checked Then
            'キーイベント無しから自動実行の場合に処理をスキップするため
            Exit Sub
        End If

        Select Case e.KeyData
            Case Keys.Delete
                'セルデータ削除
                SelectedCellsDataDelete()
            ' KeyData holds the key plus its modifiers, so only plain Ctrl+Z matches, and
            ' Ctrl+Shift+Z does not. A Ctrl key handled here is suppressed: Mono's grid would start a
            ' cell edit with it.
            Case Keys.Z Or Keys.Control
                ' Ctrl+Z and Ctrl+Y reach the same manager calls as the undo and redo toolbar
                ' buttons.
                undoRedoManager.Undo()
                e.SuppressKeyPress = True
            Case Keys.Y Or Keys.Control
                undoRedoManager.Redo()
                e.SuppressKeyPress = True
            Case Keys.C Or Keys.Control
                ' Mono's grid copies only the current cell on Ctrl+C; the button's copy takes the selection.
                SelectedCellDataCopy()
                e.SuppressKeyPress = True
            Case Keys.X Or Keys.Control
                SelectedCellDataCutting()
                e.SuppressKeyPress = True
            Case Keys.V Or Keys.Control
                SelectedCellDataPaste()
                e.SuppressKeyPress = True
            Case Keys.S Or Keys.Control
                ' Ctrl+S overwrites the current file through the same save routine as the save
                ' command.
                DataSave(SaveType.Overwrite)
                e.SuppressKeyPress = True
        End Select
    End Sub

    ''' <summary>
    ''' Mono's grid starts a cell edit on the key-up of a letter too, Ctrl held or not, so the key-up of a
    ''' shortcut above would leave the cell in edit mode. On Windows no edit starts on a key-up.
    ''' </summary>
    Private Sub Form1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' KeyCode strips the modifiers, so the key-up of Ctrl+C counts as a plain C. Digits,
        ' Delete and other keys, and key-ups outside the grid, pass on untouched.
        e.Handled = ActiveControl Is DataGridView1 AndAlso e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.Z
    End Sub

    ''' <summary>選択されているセルデータを切り取る</summary>
    Private Sub SelectedCellDataCutting()
        'クリップボードへ内容をコピーする
        SelectedCellDataCopy()
        'セルデータ削除
        SelectedCellsDataDelete()
    End Sub

    ''' <summary>選択されているセルデータをコピーする</summary>
    Private Sub SelectedCellDataCopy()
        'クリップボードへ内容をコピーする
        ' With no cell selected (a header right-click clears the selection) there is nothing to copy.
        If DataGridView1.SelectedCells.Count > 0 Then Clipboard.SetDataObject(DataGridView1.GetClipboardContent())
    End Sub

    ''' <summary>選択されているセルにデータを貼り付ける</summary>
    Private Sub SelectedCellDataPaste()
        ' The whole grid is captured before PasteProcess touches anything, so the command can
        ' restore the exact prior contents, appended rows included.
        Dim UndoData() As Data = DataCommand.GetDataFromDgv(DataGridView1)
        Dim pasteRowCount As Integer

        ' With no text on the clipboard this is an empty string, which becomes one line with one
        ' empty item and clears the top-left target cell.
        Dim pasteText As String = Clipboard.GetText
        ' This falls back to (0,0) when nothing is selected, but PasteProcess then returns -1
        ' without writing.
        Dim topLeft As CommonStructure.CellIndex = SelectedCellTopLeft()

        '上書き貼り付け＋必要な行数だけ行を追加する
        pasteRowCount = PasteProcess(pasteText, topLeft)
        ' The command keeps the pasted text, the top-left cell and PasteProcess itself, so a redo
        ' repeats this same paste. pasteRowCount tells it how many rows the paste appended.
        undoRedoManager.FirstDo(New PasteCommand(CommonStructure.CommandText.DataPaste, UndoData, pasteRowCount, pasteText, topLeft, AddressOf PasteProcess, AddressOf SetModeCell, DataGridView1))
    End Sub

    ''' <summary>貼り付け（上書き＋必要な行数だけ行を追加）</summary>
    ''' <param name="clipboardText">クリップボードのテキスト</param>
    ''' <param name="selectedCell">選択されている左上のセル</param>
    ''' <returns>追加されたレコード数</returns>
    Private Function PasteProcess(ByVal clipboardText As String, ByVal selectedCell As CommonStructure.CellIndex) As Integer
        Dim RowCount As Integer   'コピー元のレコード数
        Dim ColCount As Integer   'コピー元のフィールド数
        Dim rowIndex As Integer   '貼り付け位置
        Dim colIndex As Integer   '貼り付け位置
        Dim AddRowCount As Integer      '追加行数
        ' Clipboard columns that land to the right of the sort column are discarded.
        Dim MaxCol As Integer = COLUMN_SORT

        ' The -1 result means no cell was selected and the grid was left as it was. It is kept
        ' apart from 0, which means a paste that added no rows.
        If DataGridView1.SelectedCells.Count <= 0 Then
            Return -1
        End If

        'クリップボードのデータを行列データへ
        ' Rows copied from Mono's grid are separated by LF alone.
        Dim clipRowData() As String = clipboardText.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
        ' Copied text ends with a line break, which starts no further line.
        If clipRowData.Length > 1 AndAlso clipRowData(clipRowData.Length - 1) = "" Then ReDim Preserve clipRowData(clipRowData.Length - 2)
        ' RowCount and ColCount are offsets within the clipboard block. Each item goes to the cell
        ' at the top-left target plus those offsets.
        RowCount = 0
        ColCount = 0
        AddRowCount = 0
        For Each LineData As String In clipRowData
            ColCount = 0
            ' Cells within a line are separated by tabs. Empty items are kept so that columns stay
            ' aligned.
            Dim clipColData() As String = LineData.Split(New String() {vbTab}, StringSplitOptions.None)
            For Each itm As String In clipColData
                colIndex = ColCount + selectedCell.Col
                rowIndex = RowCount + selectedCell.Row
                If rowIndex = (DataGridView1.Rows.Count - 1) Then
                    '行が足りない場合は行を追加する
                    DataGridView1.Rows.Add()
                    AddRowCount += 1
                End If
                ' Items beyond the sort column or below the last row are skipped. The counters
                ' still advance, so later items keep their positions.
                If colIndex <= MaxCol AndAlso rowIndex <= (DataGridView1.Rows.Count - 1) Then
                    Select Case colIndex
                        Case COLUMN_MODE  'モード
                            ' The mode column goes through SetModeCell instead of a direct Value
                            ' assignment.
                            SetModeCell(colIndex, rowIndex, itm)
                        Case COLUMN_SUBFIND
                            'ありえない文字列は無視
                            If itm = CommonStructure.FindType.NotFind OrElse
                                itm = CommonStructure.FindType.Find Then
                                DataGridView1(colIndex, rowIndex).Value = itm
                            End If
                        Case Else
                            DataGridView1(colIndex, rowIndex).Value = itm
                    End Select
                End If
                ColCount += 1
            Next
            RowCount += 1
        Next
        ' The count goes to PasteCommand, so an undo knows how many appended rows to account for.
        Return AddRowCount
    End Function

    ''' <summary>セルの選択されている一番左上のセル</summary>
    Private Function SelectedCellTopLeft() As CommonStructure.CellIndex
        Dim TopLeft As CommonStructure.CellIndex

        If DataGridView1.SelectedCells.Count = 0 Then
            ' No selection yields (0,0).
            Return New CommonStructure.CellIndex(0, 0)
        End If

        ' The first selected cell seeds the search. The minimum row and the minimum column are
        ' then taken independently, so the result need not be a selected cell. Example: cells (col
        ' 2, row 1) and (col 0, row 3) give (0,1).
        TopLeft.Col = DataGridView1.SelectedCells(0).ColumnIndex
        TopLeft.Row = DataGridView1.SelectedCells(0).RowIndex

        For Each cl As DataGridViewCell In DataGridView1.SelectedCells
            If TopLeft.Col > cl.ColumnIndex Then
                TopLeft.Col = cl.ColumnIndex
            End If
            If TopLeft.Row > cl.RowIndex Then
                TopLeft.Row = cl.RowIndex
            End If
        Next

        Return TopLeft
    End Function

    ''' <summary>
    ''' The grid's menu is made the menu of the cell, column header or row header under the pointer: Mono shows
    ''' only the grid's own menu, none of its cells'. Windows shows the same cell menu itself.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        ' The hit test uses the pointer position within the grid to find which part was pressed.
        Dim hit As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
        Select Case hit.Type
            Case DataGridViewHitTestType.Cell
                ' The menu under the pointer becomes the grid's menu. The grid then opens the menu
                ' of whatever was last pressed.
                DataGridView1.ContextMenuStrip = DataGridView1(hit.ColumnIndex, hit.RowIndex).ContextMenuStrip
            Case DataGridViewHitTestType.ColumnHeader
                DataGridView1.ContextMenuStrip = DataGridView1.Columns(hit.ColumnIndex).HeaderCell.ContextMenuStrip
            Case DataGridViewHitTestType.RowHeader
                DataGridView1.ContextMenuStrip = DataGridView1.Rows(hit.RowIndex).HeaderCell.ContextMenuStrip
            Case Else
                ' Outside cells and headers there is no menu, and the selection is left as it was.
                DataGridView1.ContextMenuStrip = Nothing
                Exit Sub
        End Select
        ' Mono raises no cell mouse events for the headers, so the right-click is taken here as well.
        DataGridView1_CellMouseUp(sender, New DataGridViewCellMouseEventArgs(hit.ColumnIndex, hit.RowIndex, e.X, e.Y, e))
    End Sub

    ''' <summary>DataGridView1_CellMouseUp</summary>
    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        ' Only a right-click moves MouseUpCell. A left click leaves it at the last right-clicked
        ' position.
        If e.Button <> Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If

        ' Row insert, row delete and both sort commands act on these coordinates. A column header
        ' gives a row of -1, and a row header gives a column of -1.
        MouseUpCell.Col = e.ColumnIndex
        MouseUpCell.Row = e.RowIndex

        ' A column-header click keeps the column for sorting but clears the selection. Copy
        ' therefore checks that at least one cell is selected.
        If MouseUpCell.Row = -1 Then
            DataGridView1.ClearSelection()
            Exit Sub
        End If

        ' A row-header click selects exactly that whole row. This leaves one selected row, which
        ' the toolbar row buttons need.
        If MouseUpCell.Col = -1 Then
            DataGridView1.ClearSelection()
            DataGridView1.Rows(MouseUpCell.Row).Selected = True
            Exit Sub
        End If

        ' A right-click on an unselected cell replaces the selection with that cell. A right-click
        ' inside the current selection keeps it, so cut, copy and delete act on all of it.
        If MouseUpCell.Row >= 0 AndAlso MouseUpCell.Col >= 0 AndAlso
            Not DataGridView1(MouseUpCell.Col, MouseUpCell.Row).Selected Then

            DataGridView1.ClearSelection()
            DataGridView1(MouseUpCell.Col, MouseUpCell.Row).Selected = True
        End If

    End Sub

    ''' <summary>行挿入</summary>
    Private Sub ToolStripMenuItem_RowInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_RowInsert1.Click, ToolStripMenuItem_RowInsert2.Click, ToolStripMenuItem_RowInsert3.Click
        Dim dg As New ValDialog("挿入する行数", "行の挿入")
        If dg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The dialog's numeric box gives the number of rows to insert.
            Dim rowCount As Integer = CInt(dg.NumericUpDown_Row.Value)
            ' The rows go in at the clicked row, which moves the clicked row and those below it
            ' downward. They are inserted before the command is recorded.
            RowInsert(MouseUpCell.Row, rowCount)
            ' The command is given RowDelete as the inverse of RowInsert, with the same start row
            ' and count.
            undoRedoManager.FirstDo(New RowInsertCommand(CommonStructure.CommandText.RowInsert, MouseUpCell.Row, rowCount, AddressOf RowInsert, AddressOf RowDelete))
        End If
        ' The dialog is disposed whether it was confirmed or cancelled.
        dg.Dispose()
    End Sub

    ''' <summary>行削除</summary>
    Private Sub ToolStripMenuItem_RowDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_RowDelete1.Click, ToolStripMenuItem_RowDelete2.Click, ToolStripMenuItem_RowDelete3.Click
        ' Counts the real rows from the clicked row to the end, leaving out the new-row line.
        ' Example: 10 rows (9 data rows plus the new row) clicked at row 6 give 10-1-6 = 3, which
        ' covers rows 6 to 8. A click on row 9 gives 0 and is refused.
        Dim row As Integer = DataGridView1.Rows.Count - 1 - MouseUpCell.Row
        If row <= 0 Then
            MessageBox.Show("追加行は削除できません。", "行の削除を取り消し", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim dg As New ValDialog("削除する行数", "行の削除")
        ' The cap keeps RemoveAt from ever reaching the new-row line.
        dg.NumericUpDown_Row.Maximum = row
        If dg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The snapshot is taken only after OK and before removal. The command needs it to put
            ' the deleted contents back, because RowInsert alone brings back blank rows.
            Dim UndoData() As Data = DataCommand.GetDataFromDgv(DataGridView1)
            Dim rowCount As Integer = CInt(dg.NumericUpDown_Row.Value)
            RowDelete(MouseUpCell.Row, rowCount)
            undoRedoManager.FirstDo(New RowDeleteCommand(CommonStructure.CommandText.RowDelete, MouseUpCell.Row, rowCount, AddressOf RowDelete, AddressOf RowInsert, UndoData, DataGridView1, AddressOf SetModeCell))
        End If
        dg.Dispose()
    End Sub

    ''' <summary>行挿入</summary>
    ''' <param name="row">行番号</param>
    ''' <param name="rowCount">行数</param>
    Private Sub RowInsert(ByVal row As Integer, ByVal rowCount As Integer)
        ' Each insert at the same index pushes the rows inserted before it downward, so the block
        ' stays together. A count of 0 changes nothing.
        For i As Integer = 1 To rowCount
            DataGridView1.Rows.Insert(row)
        Next
    End Sub

    ''' <summary>行削除</summary>
    ''' <param name="row">行番号</param>
    ''' <param name="rowCount">行数</param>
    Private Sub RowDelete(ByVal row As Integer, ByVal rowCount As Integer)
        For i As Integer = 1 To rowCount
            ' Removing at the same index again and again takes consecutive rows, because each
            ' removal shifts the next row up into that index.
            DataGridView1.Rows.RemoveAt(row)
        Next
    End Sub

    ''' <summary>行移動</summary>
    ''' <param name="row">行</param>
    ''' <param name="upDown">上下</param>
    Private Sub RowUpDown(ByVal row As Integer, ByVal upDown As CommonStructure.UpDown)
        ' The source row is held as an object, not an index, because an insert above it shifts its
        ' index by one. Rows.Remove(srcRow) still removes the right row.
        Dim srcRow As DataGridViewRow = DataGridView1.Rows(row)
        ' The UpDown value is added straight to the row index to choose where the empty copy is
        ' inserted.
        DataGridView1.Rows.Insert(row + upDown)
        ' The copy is selected so that the toolbar row buttons go on acting on the moved row.
        DataGridView1.Rows(row + upDown).Selected = True

        For Each c As DataGridViewCell In DataGridView1.Rows(row + upDown).Cells
            Dim colIndex As Integer = c.ColumnIndex
            If colIndex = COLUMN_MODE Then  'モード
                ' The mode cell is set through SetModeCell with the source value as text. Every
                ' other cell copies its value as is.
                SetModeCell(c.ColumnIndex, c.RowIndex, CStr(srcRow.Cells(colIndex).Value))
            Else
                c.Value = srcRow.Cells(colIndex).Value
            End If
        Next
        DataGridView1.Rows.Remove(srcRow)
    End Sub

    ''' <summary>セルデータ削除</summary>
    Private Sub ToolStripMenuItem_CellDataDelete1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_CellDataDelete1.Click, ToolStripMenuItem_CellDataDelete2.Click, ToolStripMenuItem_CellDataDelete3.Click
        SelectedCellsDataDelete()
    End Sub

    ''' <summary>昇順ソート</summary>
    Private Sub ToolStripMenuItem_SortS1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_SortS1.Click, ToolStripMenuItem_SortS2.Click, ToolStripMenuItem_SortS3.Click, ToolStripMenuItem_SortS4.Click
        ' The sort uses the column of the last right-click. It is not recorded as an undo step.
        DataGridView1.Sort(DataGridView1.Columns(MouseUpCell.Col), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>降順ソート</summary>
    Private Sub ToolStripMenuItem_SortO1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_SortO1.Click, ToolStripMenuItem_SortO2.Click, ToolStripMenuItem_SortO3.Click, ToolStripMenuItem_SortO4.Click
        DataGridView1.Sort(DataGridView1.Columns(MouseUpCell.Col), System.ComponentModel.ListSortDirection.Descending)
    End Sub

    ''' <summary>通し番号付与</summary>
    Private Sub ToolStripMenuItem_RunningNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_RunningNo.Click, ToolStripMenuItem_RunningNo1.Click, ToolStripMenuItem_RunningNo2.Click
        If MessageBox.Show("ソート列に現在の並び順で通し番号を付与します。" & vbNewLine &
                        "ソート列の内容は上書きされます。" & vbNewLine & vbNewLine &
                        "実行しますか？", "通し番号付与", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then

            ' RowCount includes the new-row line, so a value of 1 means the grid holds no data
            ' rows.
            Dim rc As Integer = DataGridView1.RowCount
            If rc <= 1 Then
                MessageBox.Show("複数行無いため処理を中断しました。", "通し番号付与", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim UndoData() As Data = DataCommand.GetDataFromDgv(DataGridView1)
            ' The numbers follow the current display order and skip the new-row line. Example: rc
            ' = 4 gives rows 0, 1 and 2 the numbers 1, 2 and 3.
            For r As Integer = 0 To rc - 2
                DataGridView1(COLUMN_SORT, r).Value = r + 1
            Next
            ' The command keeps a snapshot from before the numbering and one from after it, for
            ' undo and redo.
            undoRedoManager.FirstDo(New CellDataChangeCommand(CommonStructure.CommandText.SortColRunningNo, UndoData, DataCommand.GetDataFromDgv(DataGridView1), DataGridView1, AddressOf SetModeCell))
        End If
    End Sub

    ''' <summary>キャンセル</summary>
    Private Sub Button_RICancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RICancel.Click
        ' The runCancel flag is shared with the rest of the form. The button is disabled once it
        ' has been pressed.
        runCancel = True
        Button_RICancel.Enabled = False
    End Sub

    ''' <summary>グリッドのセル編集開始前</summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' The starting text and a full grid snapshot go into form fields, and CellEndEdit reads
        ' them.
        cellEdit_beginStr = CStr(DataGridView1(e.ColumnIndex, e.RowIndex).Value)
        cellEdit_beforeData = DataCommand.GetDataFromDgv(DataGridView1)
    End Sub

    ''' <summary>グリッドのセル編集後</summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' An edit that leaves the text unchanged adds no undo entry. VB string comparison treats
        ' Nothing as "", so an empty cell counts as unchanged. The comparison waits until the edit is
        ' committed: Mono raises this event before a typed new row is committed and its value read.
        Dim beginStr As String = cellEdit_beginStr, beforeData() As Data = cellEdit_beforeData
        ' The fields are copied into locals first, so an edit that starts before this deferred
        ' call runs cannot replace them. BeginInvoke runs the check later on the UI thread, after
        ' the edit has been committed.
        BeginInvoke(Sub()
                        If beginStr <> CStr(DataGridView1(e.ColumnIndex, e.RowIndex).Value) Then
                            ' The second snapshot is taken inside the deferred call, so it
                            ' includes the committed value.
                            undoRedoManager.FirstDo(New CellDataChangeCommand(CommonStructure.CommandText.CellDataEdit, beforeData, DataCommand.GetDataFromDgv(DataGridView1), DataGridView1, AddressOf SetModeCell))
                        End If
                    End Sub)
    End Sub

    ''' <summary>切り取り</summary>
    Private Sub ToolStripMenuItem_Cut1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Cut1.Click, ToolStripMenuItem_Cut2.Click, ToolStripMenuItem_Cut3.Click
        SelectedCellDataCutting()
    End Sub

    ''' <summary> コピー </summary>
    Private Sub ToolStripMenuItem_Copy1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Copy1.Click, ToolStripMenuItem_Copy2.Click, ToolStripMenuItem_Copy3.Click
        SelectedCellDataCopy()
    End Sub

    ''' <summary>貼り付け</summary>
    Private Sub ToolStripMenuItem_Paste1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Paste1.Click, ToolStripMenuItem_Paste2.Click, ToolStripMenuItem_Paste3.Click
        SelectedCellDataPaste()
    End Sub

    ''' <summary>セルが選択されている時とされていない時でメニューとツールボタン のイネーブルプロパティを変える</summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        ' With no cell selected, every editing button is disabled, the row buttons included.
        If DataGridView1.SelectedCells.Count = 0 Then
            ToolStripButton_Cut.Enabled = False
            ToolStripButton_Copy.Enabled = False
            ToolStripButton_Paste.Enabled = False
            ToolStripButton_DataDelete.Enabled = False
            ToolStripButton_RowInsert.Enabled = False
            ToolStripButton_RowDelete.Enabled = False
            ToolStripButton_RowUp.Enabled = False
            ToolStripButton_RowDown.Enabled = False
        Else
            ToolStripButton_Cut.Enabled = True
            ToolStripButton_Copy.Enabled = True
            ToolStripButton_Paste.Enabled = True
            ToolStripButton_DataDelete.Enabled = True
            ' The row buttons are enabled only when exactly one full row is selected. Their
            ' handlers read SelectedRows(0).
            If DataGridView1.SelectedRows.Count = 1 Then
                ToolStripButton_RowInsert.Enabled = True
                ToolStripButton_RowDelete.Enabled = True
                Dim row As Integer = DataGridView1.SelectedRows(0).Cells(0).RowIndex
                If row = 0 Then
                    ToolStripButton_RowUp.Enabled = False
                Else
                    ToolStripButton_RowUp.Enabled = True
                End If
                ' The last data row is Count-2 (the new-row line comes after it), so it cannot
                ' move down. Example: with 5 rows, rows 3 and 4 disable the down button.
                If row >= DataGridView1.Rows.Count - 2 Then  '追加行を除く
                    ToolStripButton_RowDown.Enabled = False
                Else
                    ToolStripButton_RowDown.Enabled = True
                End If
            Else
                ToolStripButton_RowInsert.Enabled = False
                ToolStripButton_RowDelete.Enabled = False
                ToolStripButton_RowUp.Enabled = False
                ToolStripButton_RowDown.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>CanUndoChanged（元に戻すの可否状態が変わった時に発生）</summary>
    Private Sub undoRedoManager_CanUndoChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles undoRedoManager.CanUndoChanged
        ' Undo and redo buttons are enabled only while the manager reports that a step is
        ' available.
        ToolStripButton_Undo.Enabled = undoRedoManager.CanUndo
    End Sub

    ''' <summary>CanRedoChanged（やり直しの可否状態が変わった時に発生)</summary>
    Private Sub undoRedoManager_CanRedoChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles undoRedoManager.CanRedoChanged
        ToolStripButton_Redo.Enabled = undoRedoManager.CanRedo
    End Sub

    ''' <summary>UndoTextChanged（「元に戻す」の文字列が変わった時に発生）</summary>
    Private Sub undoRedoManager_UndoTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles undoRedoManager.UndoTextChanged
        ' With no step description the tooltip shows only the action and its shortcut.
        If undoRedoManager.UndoText = "" Then
            ToolStripButton_Undo.ToolTipText = "元に戻す(Ctrl+Z)"
        Else
            ToolStripButton_Undo.ToolTipText = "元に戻す(Ctrl+Z) - " & undoRedoManager.UndoText
        End If
    End Sub

    ''' <summary>RedoTextChanged（「やり直し」の文字列が変わった時に発生）</summary>
    Private Sub undoRedoManager_RedoTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles undoRedoManager.RedoTextChanged
        ' Same rule as the undo tooltip: an empty description leaves only the action and its
        ' shortcut.
        If undoRedoManager.RedoText = "" Then
            ToolStripButton_Redo.ToolTipText = "やり直し(Ctrl+Y)"
        Else
            ToolStripButton_Redo.ToolTipText = "やり直し(Ctrl+Y) - " & undoRedoManager.RedoText
        End If
    End Sub

    ''' <summary>元に戻すボタン</summary>
    Private Sub ToolStripButton_Undo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Undo.Click
        undoRedoManager.Undo()
    End Sub

    ''' <summary>やり直しボタン</summary>
    Private Sub ToolStripButton_Redo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Redo.Click
        undoRedoManager.Redo()
    End Sub

    ''' <summary>切り取り</summary>
    Private Sub ToolStripButton_Cut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Cut.Click
        SelectedCellDataCutting()
    End Sub

    ''' <summary> コピー </summary>
    Private Sub ToolStripButton_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Copy.Click
        SelectedCellDataCopy()
    End Sub

    ''' <summary>貼り付け</summary>
    Private Sub ToolStripButton_Paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_Paste.Click
        SelectedCellDataPaste()
    End Sub

    ''' <summary>セルデータ削除</summary>
    Private Sub ToolStripButton_DataDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_DataDelete.Click
        SelectedCellsDataDelete()
    End Sub

    ''' <summary>行挿入</summary>
    Private Sub ToolStripButton_RowInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_RowInsert.Click
        ' The menu handler reads MouseUpCell.Row, so it is pointed at the single selected row
        ' first. Its column is left at the last right-click.
        MouseUpCell.Row = DataGridView1.SelectedRows(0).Cells(0).RowIndex
        ToolStripMenuItem_RowInsert_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>行削除</summary>
    Private Sub ToolStripButton_RowDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_RowDelete.Click
        ' Same as row insert: MouseUpCell.Row is set to the selected row before the shared delete
        ' handler runs.
        MouseUpCell.Row = DataGridView1.SelectedRows(0).Cells(0).RowIndex
        ToolStripMenuItem_RowDelete_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>行移動</summary>
    Private Sub ToolStripButton_RowUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_RowUp.Click
        Dim row As Integer = DataGridView1.SelectedRows(0).Cells(0).RowIndex
        Dim upDown As CommonStructure.UpDown = CommonStructure.UpDown.Up
        RowUpDown(row, upDown)
        ' The command keeps the starting row index and the direction, and it is given RowUpDown so
        ' it can replay the move.
        undoRedoManager.FirstDo(New RowUpDownCommand(CommonStructure.CommandText.RowUp, row, upDown, AddressOf RowUpDown))
    End Sub

    ''' <summary>行移動</summary>
    Private Sub ToolStripButton_RowDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton_RowDown.Click
        Dim row As Integer = DataGridView1.SelectedRows(0).Cells(0).RowIndex
        Dim upDown As CommonStructure.UpDown = CommonStructure.UpDown.Down
        RowUpDown(row, upDown)
        ' Same pattern as moving up, with the down direction and its own command text.
        undoRedoManager.FirstDo(New RowUpDownCommand(CommonStructure.CommandText.RowDown, row, upDown, AddressOf RowUpDown))
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only on an explicit dispose. The base class is
            ' disposed in Finally, so it runs even if that release throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
