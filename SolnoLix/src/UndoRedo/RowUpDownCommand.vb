' Records one row move and replays it through a delegate supplied by the caller, so the command
' never touches the grid itself. Redo repeats the move with the stored row and direction. Undo
' moves the row back from where it ended up, in the opposite direction.
Imports SolnoLix.CommonStructure

Namespace UndoRedo

    Public Class RowUpDownCommand
        Implements ICommand

        Private row As Integer
        Private upDown As UpDown

        Public Delegate Sub RowUpDownDelegate(row As Integer, upDown As CommonStructure.UpDown)
        ''' <summary>
        ''' Called for both Undo and Redo.
        ''' </summary>
        Private RowUpDown As RowUpDownDelegate
        Public Property Text As String Implements ICommand.Text

        Public Sub New(text As String, row As Integer, upDown As UpDown, rowUpDown As RowUpDownDelegate)
            Me.Text = text
            Me.row = row
            Me.upDown = upDown
            Me.RowUpDown = rowUpDown
        End Sub

        ''' <summary>
        ''' Undo
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Undo() Implements ICommand.Undo
            Dim newRow As Integer
            Dim newUpDown As UpDown

            If Me.upDown = UpDown.Up Then
                newUpDown = UpDown.Down
                ' Example: row 5 moved Up lands at row 4, so Undo moves row 4 Down.
                newRow = row - 1
            Else
                newUpDown = UpDown.Up
                ' Example: row 5 moved Down lands at row 6, so Undo moves row 6 Up.
                newRow = row + 1
            End If

            RowUpDown.Invoke(newRow, newUpDown)
        End Sub

        ''' <summary>
        ''' Redo
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Redo() Implements ICommand.Redo
            RowUpDown.Invoke(row, upDown)
        End Sub

    End Class

End Namespace
