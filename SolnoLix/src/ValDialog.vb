''' <summary>
''' Modal prompt that asks for a number. It shows the caller's message and title and centers itself
''' on its parent. On focus it selects the current value, and once shown it displays the allowed
''' range.
''' </summary>
Public Class ValDialog
    Public Sub New(ByVal message As String, ByVal title As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.Label_Message.Text = message
        Me.Text = title

        '位置
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
    Private Sub NumericUpDown_Row_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown_Row.Enter
        ' Selecting all the digits lets typing replace the current value.
        Me.NumericUpDown_Row.Select(0, Me.NumericUpDown_Row.Value.ToString.Length)
    End Sub

    Private Sub ValDialog_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Runs on Shown, so a Minimum or Maximum set after construction is included, giving text
        ' such as "(1-20)".
        Me.Label_NumMax.Text = String.Format("({0}-{1})", Me.NumericUpDown_Row.Minimum, Me.NumericUpDown_Row.Maximum)
    End Sub
End Class
