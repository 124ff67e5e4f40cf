' Keeps full grid snapshots from before and after an edit, so that undo and redo each rewrite the
' grid from one of them.
Namespace UndoRedo
Public Class CellDataChangeCommand
  Inherits DataCommand
  Implements ICommand

  Private beforeData() As Data
  Private afterData() As Data
  Private dgv As DataGridView

  Public Property Text As String Implements ICommand.Text
  Public Sub New(text As String, beforeData As Data(), afterData() As Data, dgv As DataGridView, setModeCell As setModeCellDelegate)
    Me.Text = text
    Me.beforeData = beforeData
    Me.afterData = afterData
    Me.dgv = dgv
    ' SetDataToDgv writes the mode column through this delegate, so it must be set.
    Me.SetModeCell = setModeCell
  End Sub

  Public Sub Undo() Implements ICommand.Undo
    SetDataToDgv(dgv, beforeData)
  End Sub

  Public Sub Redo() Implements ICommand.Redo
    SetDataToDgv(dgv, afterData)
  End Sub
End Class
End Namespace
