' This is the shared base for grid commands. GetDataFromDgv copies every grid row into Data
' values, and SetDataToDgv writes such a snapshot back row by row, sending the mode column through
' SetModeCell.
Namespace UndoRedo
Public MustInherit Class DataCommand

  Protected SetModeCell As setModeCellDelegate

  Public Delegate Sub setModeCellDelegate(col As Integer, row As Integer, mode As String)
  Public Shared Function GetDataFromDgv(dgv As DataGridView) As Data()
    ' The array has RowCount elements, so a grid with 5 rows fills indices 0 to 4.
    Dim rowData(dgv.RowCount - 1) As Data
    For row As Integer = 0 To rowData.Count - 1
      rowData(row) = New Data(
        dgv(Form1.COLUMN_MODE, row).Value,
        dgv(Form1.COLUMN_FIND, row).Value,
        dgv(Form1.COLUMN_SOURCE, row).Value,
        dgv(Form1.COLUMN_DESTINATION, row).Value,
        dgv(Form1.COLUMN_SUBFIND, row).Value,
        dgv(Form1.COLUMN_SORT, row).Value
        )
    Next
    Return rowData
  End Function

  Protected Sub SetDataToDgv(dgv As DataGridView, data() As Data)
    ' Only as many rows as the snapshot holds are written, so the grid needs at least data.Count
    ' rows.
    For row As Integer = 0 To data.Count - 1
      SetModeCell.Invoke(Form1.COLUMN_MODE, row, data(row).Mode)
      dgv(Form1.COLUMN_FIND, row).Value = data(row).FindFileName
      dgv(Form1.COLUMN_SOURCE, row).Value = data(row).SourceFolder
      dgv(Form1.COLUMN_DESTINATION, row).Value = data(row).MoveFolder
      dgv(Form1.COLUMN_SUBFIND, row).Value = data(row).SubFolder
      dgv(Form1.COLUMN_SORT, row).Value = data(row).Sort
    Next
  End Sub
End Class
End Namespace
