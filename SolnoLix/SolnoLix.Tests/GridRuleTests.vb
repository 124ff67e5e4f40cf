''' <summary>
''' Tests the grid's editing rules through Form1's toolbar and menus: pasting, moving rows, deleting
''' rows and deleting cell data, each checked with undo and redo. It also tests UndoRedoManager on
''' its own with a command that counts its calls. The form tests show a form with the given rows
''' inside Ui.Run. They read whole columns: column 0 is the mode, 1 the search name, 2 and 3 the
''' folders, 4 the subfolder search and 5 the sort number.
''' </summary>
Public Class GridRuleTests

    Private Shared ReadOnly RowA As String() = {"移動", "a.txt", "/a", "/x", "検索しない", "1"}
    Private Shared ReadOnly RowB As String() = {"コピー", "b.txt", "/b", "/y", "検索する", "2"}
    Private Shared ReadOnly RowC As String() = {"削除", "c.txt", "/c", "", "検索しない", "3"}

    ''' <summary>
    ''' The selected cell is the anchor at which the clipboard text lands; clearing the selection
    ''' first makes it the only anchor.
    ''' </summary>
    Private Shared Sub Paste(form As Form1, text As String, col As Integer, row As Integer)
        Clipboard.SetText(text)
        form.DataGridView1.ClearSelection()
        form.DataGridView1(col, row).Selected = True
        form.ToolStripButton_Paste.PerformClick()
    End Sub

    <Fact>
    Sub Paste_AddsRowsOnlyAtThePlaceholder_KeepsColumnOffsets_ModeAndSubfolderTakeOnlyTheirValues()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA, RowB)
                ' Four lines pasted at row 1 of a two-row grid overwrite b.txt, and x2 to x4 land
                ' at the placeholder, which adds three rows, giving five.
                Paste(form, "x1" & vbCrLf & "x2" & vbCrLf & "x3" & vbCrLf & "x4", 1, 1)
                Assert.Equal({"a.txt", "x1", "x2", "x3", "x4"}, Column(form, 1))

                ' A two-by-two block at the mode column: row 0 takes 削除 with its salmon colour,
                ' row 1 rejects 何か and keeps コピー, while column 1 takes both values.
                Paste(form, "削除" & vbTab & "p" & vbCrLf & "何か" & vbTab & "q", 0, 0)
                Assert.Equal({"削除", "コピー"}, Column(form, 0).Take(2))
                Assert.Equal(Drawing.Color.Salmon, form.DataGridView1(0, 0).Style.BackColor)
                Assert.Equal({"p", "q"}, Column(form, 1).Take(2))

                ' At column 4, row 1 rejects yes and keeps its earlier 検索する, while the third
                ' pasted column, beyond column 5, is dropped.
                Paste(form, "検索する" & vbTab & "s1" & vbTab & "dropped" & vbCrLf & "yes" & vbTab & "s2", 4, 0)
                Assert.Equal({"検索する", "検索する"}, Column(form, 4).Take(2))
                Assert.Equal({"s1", "s2"}, Column(form, 5).Take(2))

                ' Each paste is a single undo step: two undos revert the last two pastes, and the
                ' third removes the rows the four-line paste added.
                Undo(form).Undo()
                Undo(form).Undo()
                Assert.Equal({"a.txt", "x1", "x2", "x3", "x4"}, Column(form, 1))
                Undo(form).Undo()
                Assert.Equal({"a.txt", "b.txt"}, Column(form, 1))

                ' A trailing line break adds no empty row, so only t1 is pasted and b.txt stays.
                Paste(form, "t1" & vbCrLf, 1, 0)
                Assert.Equal({"t1", "b.txt"}, Column(form, 1))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub RowUpAndDown_AreUndoneAtTheNeighbouringRow()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA, RowB, RowC)
                form.DataGridView1.ClearSelection()
                ' Row 2 is moved up as a whole row, mode included, swapping it with row 1.
                form.DataGridView1.Rows(2).Selected = True
                form.ToolStripButton_RowUp.PerformClick()
                Assert.Equal({"a.txt", "c.txt", "b.txt"}, Column(form, 1))
                Assert.Equal({"移動", "削除", "コピー"}, Column(form, 0))
                ' Undo swaps the rows back, and redo repeats the move.
                Undo(form).Undo()
                Assert.Equal({"a.txt", "b.txt", "c.txt"}, Column(form, 1))
                Undo(form).Redo()
                Assert.Equal({"a.txt", "c.txt", "b.txt"}, Column(form, 1))

                form.DataGridView1.ClearSelection()
                form.DataGridView1.Rows(0).Selected = True
                form.ToolStripButton_RowDown.PerformClick()
                Assert.Equal({"c.txt", "a.txt", "b.txt"}, Column(form, 1))
                Undo(form).Undo()
                Assert.Equal({"a.txt", "c.txt", "b.txt"}, Column(form, 1))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub RowDeleteUndo_BringsTheContentBack()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA, RowB, RowC)
                ' Column -1 is the row header; the delete item asks for a count, and 2 deletes
                ' rows 0 and 1.
                RightClick(form, -1, 0)
                [Step](AddressOf form.ToolStripMenuItem_RowDelete1.PerformClick, Number(2))
                Assert.Equal({"c.txt"}, Column(form, 1))

                ' Undo restores all six columns of both rows, and also restores the mode colour
                ' (gold for コピー).
                Undo(form).Undo()
                For c = 0 To 5
                    Assert.Equal({RowA(c), RowB(c), RowC(c)}, Column(form, c))
                Next
                Assert.Equal(Drawing.Color.Gold, form.DataGridView1(0, 1).Style.BackColor)
                Undo(form).Redo()
                Assert.Equal({"c.txt"}, Column(form, 1))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Sub CellDataDelete_LeavesModeAndSubfolder_AndIsOneUndoStep()
        Ui.Run(
            Sub()
                Dim form = ShowForm1(RowA, RowB)
                ' Select all, then delete data: mode and subfolder cells keep their values, the
                ' other columns empty, and the whole change is one undo step with that label.
                form.DataGridView1.SelectAll()
                form.ToolStripButton_DataDelete.PerformClick()
                Assert.Equal({"移動", "コピー"}, Column(form, 0))
                Assert.Equal({"検索しない", "検索する"}, Column(form, 4))
                For Each c In {1, 2, 3, 5}
                    Assert.Equal({"", ""}, Column(form, c))
                Next
                Assert.Equal("セルデータの削除", Undo(form).UndoText)

                Undo(form).Undo()
                Assert.Equal({"a.txt", "b.txt"}, Column(form, 1))
                Assert.False(Undo(form).CanUndo)
                form.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' A command that only counts its Undo and Redo calls, so the manager's dispatch order can be
    ''' checked.
    ''' </summary>
    Private Class Counted
        Implements UndoRedo.ICommand
        Public Property Text As String Implements UndoRedo.ICommand.Text
        Public Undone, Redone As Integer
        Public Sub Undo() Implements UndoRedo.ICommand.Undo
            Undone += 1
        End Sub
        Public Sub Redo() Implements UndoRedo.ICommand.Redo
            Redone += 1
        End Sub
    End Class

    <Fact>
    Sub UndoRedoManager_ANewStepClearsRedo_EventsOnlyOnAChange()
        Dim manager As New UndoRedo.UndoRedoManager
        Dim events As New List(Of String)
        AddHandler manager.CanUndoChanged, Sub() events.Add("CanUndo")
        AddHandler manager.CanRedoChanged, Sub() events.Add("CanRedo")
        AddHandler manager.UndoTextChanged, Sub() events.Add("UndoText")
        AddHandler manager.RedoTextChanged, Sub() events.Add("RedoText")
        Dim first As New Counted With {.Text = "one"}, again As New Counted With {.Text = "one"}, second As New Counted With {.Text = "two"}

        ' The first step raises CanUndo and UndoText; a second step with the same text raises
        ' nothing, because neither the flag nor the text changes.
        manager.FirstDo(first)
        Assert.Equal({"CanUndo", "UndoText"}, events)
        events.Clear()
        manager.FirstDo(again)
        Assert.Empty(events)
        ' Undo calls the top command, which is again and not first, and makes redo available.
        manager.Undo()
        Assert.Equal(1, again.Undone)
        Assert.Equal({"CanRedo", "RedoText"}, events)

        ' A new step empties the redo stack and clears its text.
        manager.FirstDo(second)
        Assert.False(manager.CanRedo)
        Assert.Equal("", manager.RedoText)
        manager.Undo()
        ' The stack is now first then second, so two undos reach second and then first.
        manager.Undo()
        Assert.Equal({1, 1}, {second.Undone, first.Undone})
        Assert.False(manager.CanUndo)
        manager.Redo()
        Assert.Equal(1, first.Redone)
        ' After redoing first, the undo text comes from first and the redo text from second.
        Assert.Equal({"one", "two"}, {manager.UndoText, manager.RedoText})

        events.Clear()
        manager.Clear()
        ' The first Clear raises all four events; the second raises none, because nothing changes.
        manager.Clear()
        Assert.Equal({"CanUndo", "CanRedo", "UndoText", "RedoText"}, events)
    End Sub

End Class
