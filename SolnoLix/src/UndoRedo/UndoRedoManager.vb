' Keeps the undo and redo history as two stacks of ICommand and exposes CanUndo, CanRedo, UndoText
' and RedoText, each of which raises an event when it changes. FirstDo records a command without
' running it and clears the redo history. Undo and Redo each move one command between the stacks
' and run it in that direction, then recompute the flags and refresh the texts from the stack
' tops. The file also defines Data, one grid row used in command snapshots, and
' CellWidthStructure, a set of column widths.
Imports SolnoLix.UndoRedo
Namespace UndoRedo
''' <summary>
''' Holds one grid row as strings, matching the columns that GetDataFromDgv reads and SetDataToDgv
''' writes.
''' </summary>
Public Structure Data
    Public Property Mode As String
    Public Property FindFileName As String
    Public Property SourceFolder As String
    Public Property MoveFolder As String
    Public Property SubFolder As String
    Public Property Sort As String

    Public Sub New(ByVal mode As String, ByVal findFileName As String, ByVal sourceFolder As String, ByVal moveFolder As String, ByVal subFolder As String, ByVal sort As String)
        Me.Mode = mode
        Me.FindFileName = findFileName
        Me.SourceFolder = sourceFolder
        Me.MoveFolder = moveFolder
        Me.SubFolder = subFolder
        Me.Sort = sort
    End Sub
End Structure

Public Structure CellWidthStructure
    Public Property Header As Integer
    Public Property Mode As Integer
    Public Property FindFileName As Integer
    Public Property SourceFolder As Integer
    Public Property MoveFolder As Integer
    Public Property SubFolder As Integer
    Public Property Sort As Integer


    Public Sub New(ByVal header As Integer, ByVal mode As Integer, ByVal findFileName As Integer, ByVal sourceFolder As Integer, ByVal moveFolder As Integer, ByVal subFolder As Integer, ByVal sort As Integer)
        Me.Header = header
        Me.Mode = mode
        Me.FindFileName = findFileName
        Me.SourceFolder = sourceFolder
        Me.MoveFolder = moveFolder
        Me.SubFolder = subFolder
        Me.Sort = sort
    End Sub
End Structure

Public Class UndoRedoManager

  Private undoStack As New Stack(Of ICommand)
  Private redoStack As New Stack(Of ICommand)

  Public Event CanUndoChanged As EventHandler
  Protected Overridable Sub OnCanUndoChanged(ByVal e As EventArgs)
    RaiseEvent CanUndoChanged(Me, e)
  End Sub

  Public Event CanRedoChanged As EventHandler
  Protected Overridable Sub OnCanRedoChanged(ByVal e As EventArgs)
    RaiseEvent CanRedoChanged(Me, e)
  End Sub

  Public Event UndoTextChanged As EventHandler
  Protected Overridable Sub OnUndoTextChanged(ByVal e As EventArgs)
    RaiseEvent UndoTextChanged(Me, e)
  End Sub

  Public Event RedoTextChanged As EventHandler
  Protected Overridable Sub OnRedoTextChanged(ByVal e As EventArgs)
    RaiseEvent RedoTextChanged(Me, e)
  End Sub

  Private _CanUndo As Boolean
  Public Property CanUndo As Boolean
    Get
      Return _CanUndo
    End Get
    Private Set(value As Boolean)
      ' The event is raised only on a real change, so pushes that keep the stack non-empty fire
      ' nothing.
      If _CanUndo <> value Then
        _CanUndo = value
        OnCanUndoChanged(EventArgs.Empty)
      End If
    End Set
  End Property

  Private _CanRedo As Boolean
  Public Property CanRedo As Boolean
    Get
      Return _CanRedo
    End Get
    Private Set(value As Boolean)
      If _CanRedo <> value Then
        _CanRedo = value
        OnCanRedoChanged(EventArgs.Empty)
      End If
    End Set
  End Property

  Private _UndoText As String
  Public Property UndoText As String
    Get
      Return _UndoText
    End Get
    Private Set(value As String)
      ' VB string comparison treats Nothing and "" as equal, so the first Clear on a new manager
      ' raises no UndoTextChanged.
      If _UndoText <> value Then
        _UndoText = value
        OnUndoTextChanged(EventArgs.Empty)
      End If
    End Set
  End Property

  Private _RedoText As String
  Public Property RedoText As String
    Get
      Return _RedoText
    End Get
    Private Set(value As String)
      If _RedoText <> value Then
        _RedoText = value
        OnRedoTextChanged(EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' These checks are called after every push, pop or clear, so the flags always follow the stack
  ''' counts.
  ''' </summary>
  Private CanUndoCheck As CanCheckDelegate =
    Function() undoStack.Count > 0

  Private CanRedoCheck As CanCheckDelegate =
    Function() redoStack.Count > 0

  Private Delegate Function CanCheckDelegate() As Boolean


  ''' <summary>
  ''' Call this after the action has already been applied, because the command is pushed and not
  ''' run. Any redo history is discarded, since it no longer follows from the new state.
  ''' </summary>
  Public Sub FirstDo(command As ICommand)
    undoStack.Push(command)
    CanUndo = CanUndoCheck()
    redoStack.Clear()
    CanRedo = CanRedoCheck()
    TextUpdate()
  End Sub

  Public Sub Undo()
    ' An empty history makes this a no-op, so callers need not check CanUndo first.
    If undoStack.Count < 1 Then
      Exit Sub
    End If
    'スタックからコマンドを一つ取得
    Dim command As ICommand = undoStack.Pop()
    'スタックを更新したのでUndo可能か再判定
    CanUndo = CanUndoCheck()

    '取得したコマンドに応じてUndoする
    command.Undo()

    'Redo用スタックにコマンドを積む
    redoStack.Push(command)
    'Redoスタックを更新したので判定
    CanRedo = CanRedoCheck()

    'テキスト更新
    TextUpdate()
  End Sub

  Public Sub Redo()
    If redoStack.Count < 1 Then
      Exit Sub
    End If

    Dim command As ICommand = redoStack.Pop()
    CanRedo = CanRedoCheck()

    'コマンドによる再度実行
    command.Redo()

    ' The redone command becomes the next undo target, so alternating Undo and Redo toggles the
    ' same command.
    undoStack.Push(command)
    CanUndo = CanUndoCheck()

    TextUpdate()
  End Sub

  Private Sub TextUpdate()
    If undoStack.Count >= 1 Then
      ' Popping and pushing back leaves the stack unchanged while reading the top command's Text.
      Dim undoCommand As ICommand = undoStack.Pop()
      UndoText = undoCommand.Text
      undoStack.Push(undoCommand)
    Else
      UndoText = ""
    End If

    If redoStack.Count >= 1 Then
      Dim redoCommand As ICommand = redoStack.Pop()
      RedoText = redoCommand.Text
      redoStack.Push(redoCommand)
    Else
      RedoText = ""
    End If
  End Sub

  ''' <summary>
  ''' Drops all history. Both flags become false and both texts become empty, with events raised
  ''' only where a value actually changes.
  ''' </summary>
  Public Sub Clear()
    undoStack.Clear()
    redoStack.Clear()
    CanUndo = CanUndoCheck()
    CanRedo = CanRedoCheck()
    TextUpdate()
  End Sub

End Class

End Namespace
