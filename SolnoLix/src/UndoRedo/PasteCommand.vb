Namespace UndoRedo
Public Class PasteCommand
  Inherits DataCommand
  Implements ICommand

  Public Delegate Function PasteProcessDelegate(clipboardText As String, selectedCell As CommonStructure.CellIndex) As Integer

  Public Property Text As String Implements ICommand.Text
  Private PasteProcess As PasteProcessDelegate

  Private beforeData() As Data
  Private addRowCount As Integer
  Private clipboardText As String
  Private selectedCell As CommonStructure.CellIndex
  Private dgv As DataGridView
  Public Sub New(text As String, beforeData() As Data, addRowCount As Integer, clipboardText As String, selectedCell As CommonStructure.CellIndex, pasteProcess As PasteProcessDelegate, setModeCell As setModeCellDelegate, dgv As DataGridView)
    Me.Text = text
    Me.beforeData = beforeData
    Me.addRowCount = addRowCount
    Me.clipboardText = clipboardText
    Me.selectedCell = selectedCell
    Me.PasteProcess = pasteProcess
    Me.SetModeCell = setModeCell
    Me.dgv = dgv
  End Sub
  ''' <summary>
  ''' Removes addRowCount rows, each time the one at RowCount - 2, which skips the last row, then writes
  ''' back the pre-paste snapshot. Example: 10 rows and addRowCount 3 remove index 8, 7 and 6, leaving 7.
  ''' </summary>
  Public Sub Undo() Implements ICommand.Undo
    For i As Integer = 1 To addRowCount
      dgv.Rows.RemoveAt(dgv.RowCount - 2)
    Next
    SetDataToDgv(dgv, beforeData)
  End Sub
  ''' <summary>
  ''' Replays the paste from the stored clipboard text and anchor cell, so the current clipboard
  ''' does not matter. The returned Integer is ignored.
  ''' </summary>
  Public Sub Redo() Implements ICommand.Redo
    PasteProcess.Invoke(clipboardText, selectedCell)
  End Sub
End Class
End Namespace
