' Handles undo and redo for deleting rowCount rows starting at row. Redo calls the delete delegate
' again. Undo re-inserts the rows with the insert delegate and then restores every row from the
' snapshot taken before the deletion.
Namespace UndoRedo
Public Class RowDeleteCommand
  Inherits DataCommand
  Implements ICommand

  Public Delegate Sub RowDelegate(row As Integer, rowCount As Integer)

  Public Property Text As String Implements ICommand.Text
  Private RowDelete As RowDelegate
  Private RowInsert As RowDelegate
  Private row As Integer
  Private rowCount As Integer
  Private beforeData() As Data
  Private dgv As DataGridView

  Public Sub New(text As String, row As Integer, rowCount As Integer, rowDelete As RowDelegate, rowInsert As RowDelegate, beforeData As Data(), dgv As DataGridView, setModeCell As setModeCellDelegate)
    Me.Text = text
    Me.row = row
    Me.rowCount = rowCount
    Me.RowDelete = rowDelete
    Me.RowInsert = rowInsert
    Me.beforeData = beforeData
    Me.dgv = dgv
    Me.SetModeCell = setModeCell
  End Sub
  Public Sub Undo() Implements ICommand.Undo
    ' Inserting first restores the row count that beforeData was taken from, and only then can the
    ' contents be written back.
    RowInsert.Invoke(row, rowCount)
    SetDataToDgv(dgv, beforeData)
  End Sub

  Public Sub Redo() Implements ICommand.Redo
    RowDelete.Invoke(row, rowCount)
  End Sub
End Class
End Namespace
