' Records one change of the grid's column widths so it can be undone and redone. The caller takes
' a before and an after snapshot with GetCellWidthFromDgv and passes both in. Undo reapplies the
' before snapshot and Redo the after one, both through SetCellWidthToDgv, which touches the row
' header and the same six columns that the snapshot reads. The grid must still contain every
' column named by the Form1 constants when Undo or Redo runs.
Namespace UndoRedo

    ''' <summary>
    ''' セル幅を変更するコマンド
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CellWidthChangeCommand
        Implements ICommand

        Private beforeCellWidth As CellWidthStructure
        Private afterCellWidth As CellWidthStructure
        ''' <summary>
        ''' The same grid instance is written on every Undo and Redo.
        ''' </summary>
        Private dgv As DataGridView

        Public Property Text As String Implements ICommand.Text

        Public Sub New(text As String, beforeCellWidth As CellWidthStructure, afterCellWidth As CellWidthStructure, dgv As DataGridView)
            Me.Text = text
            Me.beforeCellWidth = beforeCellWidth
            Me.afterCellWidth = afterCellWidth
            Me.dgv = dgv
        End Sub

        ''' <summary>
        ''' Undo
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Undo() Implements ICommand.Undo
            SetCellWidthToDgv(dgv, beforeCellWidth)
        End Sub

        ''' <summary>
        ''' Redo
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Redo() Implements ICommand.Redo
            SetCellWidthToDgv(dgv, afterCellWidth)
        End Sub

        ''' <summary>
        ''' DataGridViewからセル幅を取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function GetCellWidthFromDgv(dgv As DataGridView) As CellWidthStructure
            ' The row header width comes first, then the mode, find, source, destination,
            ' subfolder and sort columns. This order must match the CellWidthStructure constructor
            ' so that SetCellWidthToDgv writes each width back to the column it came from.
            Return New CellWidthStructure(dgv.RowHeadersWidth, dgv.Columns(Form1.COLUMN_MODE).Width, dgv.Columns(Form1.COLUMN_FIND).Width, dgv.Columns(Form1.COLUMN_SOURCE).Width, dgv.Columns(Form1.COLUMN_DESTINATION).Width, dgv.Columns(Form1.COLUMN_SUBFIND).Width, dgv.Columns(Form1.COLUMN_SORT).Width)
        End Function

        ''' <summary>
        ''' DataGridViewにセル幅を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub SetCellWidthToDgv(dgv As DataGridView, cellWidth As CellWidthStructure)
            ' The row header width is restored as well as the column widths, so a header resize is
            ' also undone.
            dgv.RowHeadersWidth = cellWidth.Header
            dgv.Columns(Form1.COLUMN_MODE).Width = cellWidth.Mode
            dgv.Columns(Form1.COLUMN_FIND).Width = cellWidth.FindFileName
            dgv.Columns(Form1.COLUMN_SOURCE).Width = cellWidth.SourceFolder
            dgv.Columns(Form1.COLUMN_DESTINATION).Width = cellWidth.MoveFolder
            dgv.Columns(Form1.COLUMN_SUBFIND).Width = cellWidth.SubFolder
            dgv.Columns(Form1.COLUMN_SORT).Width = cellWidth.Sort
        End Sub

    End Class

End Namespace
