Namespace UndoRedo

    ''' <summary>
    ''' コマンドパターンのインターフェース
    ''' </summary> 
    ''' <remarks> アクションの種類が増えるたびに新しい変更クラスを追加する </remarks> 
    Public Interface ICommand

        ''' <summary>
        ''' Undo/Redo実行時に表示するメッセージ
        ''' </summary>
        ''' <remarks></remarks>
        Property Text As String

        ''' <summary> Undo </summary> 
        Sub Undo()

        ''' <summary> Redo </summary> 
        Sub Redo()

    End Interface

End Namespace
