''' <summary>
''' Tests single-cell behaviour of Form1's grid: the mode, folder and subfolder cells reacting to
''' clicks; typed edits; inserting and deleting rows; cut, copy, paste and delete; undo and redo
''' keys with their toolbar state; and sorting and running numbers. Each test shows a form with the
''' given rows inside Ui.Run and checks whole columns or single cells. Cell clicks are raised on the
''' form's private handler, and any dialogs they open are answered in order.
''' </summary>
Public Class GridTests

    Private Shared ReadOnly RowA As String() = {"移動", "a.txt", "/src", "/dst", "検索しない", "1"}
    Private Shared ReadOnly RowB As String() = {"コピー", "b.txt", "/src", "/dst", "検索する", "2"}
    Private Shared ReadOnly RowC As String() = {"削除", "c.txt", "/src", "", "検索しない", "3"}

    ''' <summary>
    ''' The handler is raised with the cell's column and row, and each opened dialog gets the next
    ''' action in dialogs.
    ''' </summary>
    Private Shared Sub Click(form As Form1, col As Integer, row As Integer, ParamArray dialogs As Action(Of Form)())
        [Step](Sub() Raise(form, "DataGridView1_CellClick", form.DataGridView1, New DataGridViewCellEventArgs(col, row)), dialogs)
    End Sub

    <Fact>
    Sub ModeCellClickCyclesMoveCopyDeleteInTheOptionColours()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA)
                ' Starting from 移動, three clicks give コピー in gold, 削除 in salmon, and then 移動 in
                ' sky blue again.
                For Each expected In {("コピー", Drawing.Color.Gold), ("削除", Drawing.Color.Salmon), ("移動", Drawing.Color.SkyBlue)}
                    Click(form, 0, 0)
                    Assert.Equal(expected.Item1, form.DataGridView1(0, 0).Value)
                    Assert.Equal(expected.Item2, form.DataGridView1(0, 0).Style.BackColor)
                Next
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub FolderCellsTakeThePathOfTheirDialog_AskingBeforeAMissingFolder()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA)
                ' The trailing slash is trimmed so the path matches exactly the value the cell is
                ' expected to hold.
                Dim existing = Path.GetTempPath().TrimEnd("/"c)
                ' A GUID-named folder under the temp path, which does not exist.
                Dim missing = Path.Combine(existing, "SolnoLixMissing" & Guid.NewGuid().ToString("N"))
                Dim browser As FolderBrowserDialog = Nothing
                ' The source folder cell opens a dialog whose first text box shows the current
                ' value; a typed path is then confirmed with OK.
                Click(form, 2, 0, Sub(dialog)
                                      Assert.Equal("/src", Controls(dialog).OfType(Of TextBox)().First().Text)
                                      browser = DirectCast(Member(dialog, "fbd"), FolderBrowserDialog)
                                      Type(existing, "OK")(dialog)
                                  End Sub)
                ' The source column's dialog uses the form's fbd, and the destination column's
                ' dialog uses fbd2.
                Assert.Same(Member(form, "fbd"), browser)
                Assert.Equal(existing, form.DataGridView1(2, 0).Value)

                Dim escape = Sub(dialog As Form) Raise(dialog, "SelectDirectoryDialog_KeyDown", dialog, New KeyEventArgs(Keys.Escape))
                ' For a missing folder the form asks first; answering No returns to the dialog,
                ' and Escape closes it, so the cell keeps /dst.
                Click(form, 3, 0, Sub(dialog)
                                      browser = DirectCast(Member(dialog, "fbd"), FolderBrowserDialog)
                                      Type(missing, "OK")(dialog)
                                  End Sub, Press("No"), escape)
                Assert.Same(Member(form, "fbd2"), browser)
                Assert.Equal("/dst", form.DataGridView1(3, 0).Value)

                ' Answering Yes accepts the missing folder, and the edit becomes one undo step.
                Click(form, 3, 0, Type(missing, "OK"), Press("Yes"))
                Assert.Equal(missing, form.DataGridView1(3, 0).Value)
                Assert.Equal("セルの編集", Undo(form).UndoText)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub SubfolderCellClickToggles()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA)
                Click(form, 4, 0)
                Assert.Equal("検索する", form.DataGridView1(4, 0).Value)
                Click(form, 4, 0)
                Assert.Equal("検索しない", form.DataGridView1(4, 0).Value)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub TypedEditThatChangesTheTextIsOneUndoStep_ATypedRowGetsItsDefaults()
        Ui.Run(
            Sub()
                ' Typing into the placeholder of an empty grid creates a row with the defaults 移動
                ' and 検索しない.
                Dim form = ShowForm1()
                TypeInto(form, 1, 0, "*.txt")
                TypeInto(form, 1, 1, "*.log")
                TypeInto(form, 5, 0, "7")
                ' Typing the same text again adds no undo step, so three undos below empty the
                ' grid's typed values and leave nothing to undo.
                TypeInto(form, 5, 0, "7")
                Assert.Equal({"移動", "移動"}, Column(form, 0))
                Assert.Equal({"*.txt", "*.log"}, Column(form, 1))
                Assert.Equal({"検索しない", "検索しない"}, Column(form, 4))
                Assert.Equal({"7", ""}, Column(form, 5))

                Undo(form).Undo()
                Assert.Equal({"", ""}, Column(form, 5))
                Undo(form).Undo()
                Assert.Equal({"*.txt", ""}, Column(form, 1))
                Undo(form).Undo()
                Assert.Equal({"", ""}, Column(form, 1))
                Assert.False(Undo(form).CanUndo)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub RowsAreInsertedAndDeletedFromTheirMenusAndToolbar_ThePlaceholderIsNot()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA, RowB)
                ' A right-click on the row header shows the row menu; inserting with 2 puts two
                ' empty rows before row 1.
                RightClick(form, -1, 1)
                Assert.Same(form.ContextMenuStrip_Row, form.DataGridView1.ContextMenuStrip)
                [Step](AddressOf form.ToolStripMenuItem_RowInsert1.PerformClick, Number(2))
                Assert.Equal({"a.txt", "", "", "b.txt"}, Column(form, 1))

                ' A right-click on a cell shows the cell menu, whose delete with 2 removes the two
                ' inserted rows.
                RightClick(form, 1, 1)
                Assert.Same(form.ContextMenuStrip_Cell, form.DataGridView1.ContextMenuStrip)
                [Step](AddressOf form.ToolStripMenuItem_RowDelete2.PerformClick, Number(2))
                Assert.Equal({"a.txt", "b.txt"}, Column(form, 1))

                ' Row 2 is the placeholder, so deleting it is refused with a message, and RowCount
                ' stays 3 with the placeholder included.
                RightClick(form, -1, 2)
                [Step](AddressOf form.ToolStripMenuItem_RowDelete1.PerformClick, Press("OK"))
                Assert.Equal(3, form.DataGridView1.RowCount)

                form.DataGridView1.ClearSelection()
                form.DataGridView1.Rows(1).Selected = True
                ' Inserting from the toolbar with 1 puts one empty row at the selected row.
                [Step](AddressOf form.ToolStripButton_RowInsert.PerformClick, Number(1))
                Assert.Equal({"a.txt", "", "b.txt"}, Column(form, 1))
                form.DataGridView1.ClearSelection()
                form.DataGridView1.Rows(2).Selected = True
                ' The selection follows the moved row, so the row down button moves b.txt back
                ' below the empty row.
                form.ToolStripButton_RowUp.PerformClick()
                Assert.Equal({"a.txt", "b.txt", ""}, Column(form, 1))
                form.ToolStripButton_RowDown.PerformClick()
                Assert.Equal({"a.txt", "", "b.txt"}, Column(form, 1))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub CutCopyPasteAndDeleteCellData()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA, RowB)
                Dim g = form.DataGridView1
                g.ClearSelection()
                g(1, 0).Selected = True
                g(1, 1).Selected = True
                form.ToolStripButton_Copy.PerformClick()
                ' Two selected cells of one column are copied as two lines; the split accepts
                ' either line break.
                Assert.Equal({"a.txt", "b.txt"}, Clipboard.GetText().Split({vbCrLf, vbLf}, StringSplitOptions.None))

                g.ClearSelection()
                g(1, 2).Selected = True
                ' Ctrl+V at the placeholder row adds both lines as new rows.
                Key(form, Keys.V Or Keys.Control)
                Assert.Equal({"a.txt", "b.txt", "a.txt", "b.txt"}, Column(form, 1))

                g.ClearSelection()
                g.Rows(0).Selected = True
                ' Cutting a whole row copies it tab-separated but empties only the data cells;
                ' mode and subfolder keep their values.
                Key(form, Keys.X Or Keys.Control)
                Assert.StartsWith("移動" & vbTab & "a.txt", Clipboard.GetText())
                Assert.Equal({"移動", Nothing, Nothing, Nothing, "検索しない", Nothing}, Enumerable.Range(0, 6).Select(Function(c) CStr(g(c, 0).Value)))

                g.ClearSelection()
                g(5, 1).Selected = True
                Key(form, Keys.Delete)
                Assert.Null(g(5, 1).Value)

                ' A right-click on the column header clears the cell selection, so the following
                ' Ctrl+X leaves the clipboard with the earlier cut row.
                RightClick(form, 1, -1)
                Assert.Equal(0, g.SelectedCells.Count)
                Key(form, Keys.X Or Keys.Control)
                Assert.StartsWith("移動" & vbTab & "a.txt", Clipboard.GetText())
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub CtrlCCopiesTheSelectedRowAsTheCopyButtonDoes()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA)
                Clipboard.SetText("before")
                form.DataGridView1.ClearSelection()
                form.DataGridView1.Rows(0).Selected = True
                ' Ctrl+C is handled with SuppressKeyPress, and the row is copied as its six values
                ' joined by tabs, with the trailing line break trimmed.
                Assert.True(Key(form, Keys.C Or Keys.Control).SuppressKeyPress)
                Assert.Equal(String.Join(vbTab, RowA), Clipboard.GetText().TrimEnd(vbCr, vbLf))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub CtrlZAndCtrlYUndoAndRedo_TheButtonsAndTooltipsFollow()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA)
                Assert.False(form.ToolStripButton_Undo.Enabled)
                ' A subfolder click is an undo step, so it enables the undo button and adds the
                ' step's text to its tooltip.
                Click(form, 4, 0)
                Assert.True(form.ToolStripButton_Undo.Enabled)
                Assert.Equal("元に戻す(Ctrl+Z) - セルの編集", form.ToolStripButton_Undo.ToolTipText)

                ' Ctrl+Z reverts the cell, disables undo, enables redo, and moves the step's text
                ' to the redo tooltip.
                Dim e = Key(form, Keys.Z Or Keys.Control)
                Assert.True(e.SuppressKeyPress)
                Assert.Equal("検索しない", form.DataGridView1(4, 0).Value)
                Assert.False(form.ToolStripButton_Undo.Enabled)
                Assert.True(form.ToolStripButton_Redo.Enabled)
                Assert.Equal("元に戻す(Ctrl+Z)", form.ToolStripButton_Undo.ToolTipText)
                Assert.Equal("やり直し(Ctrl+Y) - セルの編集", form.ToolStripButton_Redo.ToolTipText)

                Key(form, Keys.Y Or Keys.Control)
                Assert.Equal("検索する", form.DataGridView1(4, 0).Value)
                form.ToolStripButton_Undo.PerformClick()
                Assert.Equal("検索しない", form.DataGridView1(4, 0).Value)
                form.ToolStripButton_Redo.PerformClick()
                Assert.Equal("検索する", form.DataGridView1(4, 0).Value)

                form.DataGridView1.Focus()
                Dim up As New KeyEventArgs(Keys.Z)
                ' Handled is expected only when the grid is the active control, and the key must
                ' not leave the current cell in edit mode.
                Raise(form, "Form1_KeyUp", form, up)
                Assert.Equal(form.ActiveControl Is form.DataGridView1, up.Handled)
                Assert.False(form.DataGridView1.IsCurrentCellInEditMode)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub SortByTheRightClickedColumn_RunningNumbersIntoTheSortColumn()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowB, RowC, RowA)
                ' A right-click on the column header shows the column menu, and this item sorts by
                ' column 1 in ascending order.
                RightClick(form, 1, -1)
                Assert.Same(form.ContextMenuStrip_Col, form.DataGridView1.ContextMenuStrip)
                form.ToolStripMenuItem_SortS3.PerformClick()
                Assert.Equal({"a.txt", "b.txt", "c.txt"}, Column(form, 1))
                RightClick(form, 5, 1)
                ' Right-clicking a cell in column 5 makes it the sort column; this item sorts it
                ' in descending order.
                form.ToolStripMenuItem_SortO4.PerformClick()
                Assert.Equal({"3", "2", "1"}, Column(form, 5))

                ' After confirmation, running numbers rewrite column 5 as 1 to n in the current
                ' row order, without moving rows.
                [Step](AddressOf form.ToolStripButton_RunningNo.PerformClick, Press("OK"))
                Assert.Equal({"1", "2", "3"}, Column(form, 5))
                Assert.Equal({"c.txt", "b.txt", "a.txt"}, Column(form, 1))
                form.Dispose()

                form = ShowForm1()
                ' On an empty grid a second message follows the confirmation, and no undo step is
                ' recorded.
                [Step](AddressOf form.ToolStripButton_RunningNo.PerformClick, Press("OK"), Press("OK"))
                Assert.False(Undo(form).CanUndo)
                form.Dispose()
            End Sub)
    End Sub

End Class
