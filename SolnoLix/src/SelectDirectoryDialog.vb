''' <summary>
''' Lets the user type or browse for a directory path in Tbx_Path, filled from the constructor's
''' path once the form is shown. Browsing reuses the caller's FolderBrowserDialog, and OK closes
''' with DialogResult.OK unless the path is non-empty, missing, and the user answers No.
''' </summary>
Public Class SelectDirectoryDialog
  Private fbd As FolderBrowserDialog
  Private shownPath As String
  Public Sub New(title As String, ByRef fbd As FolderBrowserDialog, path As String)
    InitializeComponent()
    Me.Text = title
    Me.StartPosition = FormStartPosition.CenterParent

    Me.fbd = fbd
    shownPath = path
  End Sub
  Private Sub SelectDirectoryDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    Tbx_Path.Text = shownPath
  End Sub

  Private Sub Btn_ShowTree_Click(sender As Object, e As EventArgs) Handles Btn_ShowTree.Click
    If IO.Directory.Exists(Tbx_Path.Text) Then
      fbd.SelectedPath = Tbx_Path.Text
    End If
    If fbd.ShowDialog(Me) = DialogResult.OK Then
      Tbx_Path.Text = fbd.SelectedPath
    End If
  End Sub

  Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
    ' The short-circuit order matters: the message box appears only for a non-empty path that does
    ' not exist, and any answer other than No accepts that path.
    If Tbx_Path.Text = "" OrElse
    IO.Directory.Exists(Tbx_Path.Text) OrElse
    MsgBox("指定のディレクトリは存在しません。" & vbCrLf & "そのまま反映してよろしいでしょうか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "存在しないディレクトリパス") <> MsgBoxResult.No Then

      DialogResult = DialogResult.OK
      Close()
    End If
  End Sub

  Private Sub SelectDirectoryDialog_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    Select Case e.KeyCode
      Case Keys.Enter
        If Tbx_Path.Focused Then
          Btn_OK.PerformClick()
        End If
      Case Keys.Escape
        Btn_Cancel.PerformClick()
    End Select
  End Sub
End Class
