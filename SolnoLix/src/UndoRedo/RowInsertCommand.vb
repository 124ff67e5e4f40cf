' Handles undo and redo for inserting rowCount rows at row. It keeps no cell data: redo inserts
' through one delegate, and undo removes the same span through the other, so undo relies on row
' and rowCount still describing the inserted rows.
Namespace UndoRedo
Public Class RowInsertCommand
  Inherits DataCommand
  Implements ICommand

  Public Delegate Sub RowDelegate(row As Integer, rowCount As Integer)

  Public Property Text As String Implements ICommand.Text
  Private RowInsert As RowDelegate
  Private RowDelete As RowDelegate
  Private row As Integer
  Private rowCount As Integer

  Public Sub New(text As String, row As Integer, rowCount As Integer, rowInsert As RowDelegate, rowDelete As RowDelegate)
    Me.Text = text
    Me.row = row
    Me.rowCount = rowCount
    Me.RowInsert = rowInsert
    Me.RowDelete = rowDelete
  End Sub

  Public Sub Undo() Implements ICommand.Undo
    RowDelete.Invoke(row, rowCount)
  End Sub

  Public Sub Redo() Implements ICommand.Redo
    RowInsert.Invoke(row, rowCount)
  End Sub
End Class
End Namespace
