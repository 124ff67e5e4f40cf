''' <summary>
''' Shared constants and small types for the rest of the program: Japanese display strings for the
''' operation mode, the search choice and undo command names, a row-move direction enum, and a
''' column/row cell position. The string holders are structures with only shared read-only
''' properties, so they are used as named constant groups and never need an instance.
''' </summary>
Public Module CommonStructure

    ''' <summary>
    ''' RowUpDownCommand.Undo only tests for Up, so any value other than Up is treated as Down
    ''' there.
    ''' </summary>
    Public Enum UpDown
        Up = -1
        Down = 2
    End Enum

    ''' <summary>
    ''' モード種別
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure ModeType
        ''' <summary>
        ''' Values are fixed when the structure's shared members are initialized and cannot be
        ''' reassigned.
        ''' </summary>
        Public Shared ReadOnly Property Move As String = "移動"
        Public Shared ReadOnly Property Copy As String = "コピー"
        Public Shared ReadOnly Property Delete As String = "削除"
    End Structure

    ''' <summary>
    ''' 検索種別
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure FindType
        Public Shared ReadOnly Property Find As String = "検索する"
        Public Shared ReadOnly Property NotFind As String = "検索しない"
    End Structure

    ''' <summary>
    ''' Undo用コマンド名
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure CommandText
        Public Shared ReadOnly Property CellDataEdit As String = "セルの編集"
        Public Shared ReadOnly Property CellDataDelete As String = "セルデータの削除"
        Public Shared ReadOnly Property RowDelete As String = "行の削除"
        Public Shared ReadOnly Property RowInsert As String = "行の挿入"
        Public Shared ReadOnly Property RowCopy As String = "行の複製"
        Public Shared ReadOnly Property DataPaste As String = "貼り付け"
        Public Shared ReadOnly Property SortColRunningNo As String = "ソート列の通し番号付与"
        Public Shared ReadOnly Property RowUp As String = "行を上に移動"
        Public Shared ReadOnly Property RowDown As String = "行を下に移動"
    End Structure

    ''' <summary>
    ''' セル位置情報構造体
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure CellIndex
        Public Property Col As Integer
        Public Property Row As Integer

        ''' <summary>
        ''' Argument order is column first, then row.
        ''' </summary>
        Public Sub New(ByVal col As Integer, ByVal row As Integer)
            Me.Col = col
            Me.Row = row
        End Sub
    End Structure

End Module
