' A Windows Forms main window that holds dialogs for auto-run settings, folder browsing and move
' options, an undo/redo manager, and the column indexes of its grid. Loading runs Initialize once,
' and the Run button calls Run only after the user confirms. Closing is refused while the running
' flag is set; otherwise the user is asked to discard unsaved data. The auto-run radio buttons
' change only through ARD_ShowDialog, which forces Off first and switches On only when the dialog
' returns OK.
Option Explicit On
Option Strict On

Imports MivoZa

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each dialog is created once with the form, so the same instance is shown every time it is
    ''' opened.
    ''' </summary>
    Private ard As New AutoRunDialog
    Private fbd As New FolderBrowserDialog
    Private fbd2 As New FolderBrowserDialog
    Private moDialog As New MoveOptionDialog(Me)
    '=========================================================================================================================================
    ' Undo Redo
    '-----------------------------------------------------------------------------------------------------------------------------------------
    Private WithEvents undoRedoManager As New UndoRedo.UndoRedoManager
    Private cellEdit_beforeData() As UndoRedo.Data
    Private cellEdit_beginStr As String

    '=========================================================================================================================================
    ' Form
    '-----------------------------------------------------------------------------------------------------------------------------------------
    Private appVersion As String = My.Application.Info.Version.ToString

    ''' <summary>
    ''' Public column positions 0 to 5, so code can address a column by index instead of by name.
    ''' </summary>
    Public Const COLUMN_MODE As Integer = 0
    Public Const COLUMN_FIND As Integer = 1
    Public Const COLUMN_SOURCE As Integer = 2
    Public Const COLUMN_DESTINATION As Integer = 3
    Public Const COLUMN_SUBFIND As Integer = 4
    Public Const COLUMN_SORT As Integer = 5
    Private INI_FILE As String = System.Windows.Forms.Application.StartupPath & "\Settings.ini"
    Private secCount As Integer
    Private errLogFile As String = System.Windows.Forms.Application.StartupPath & "\ErrLog.txt"
    ''' <summary>
    ''' A single Shift_JIS encoding object, created when the form is constructed.
    ''' </summary>
    Private enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
    Private MouseUpCell As CommonStructure.CellIndex
    Private runCancel As Boolean = False
    ''' <summary>
    ''' FormClosing reads this flag to refuse closing. It starts False, so closing is allowed until
    ''' something sets it.
    ''' </summary>
    Private running As Boolean = False

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStripButton_RowDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton_RunningNo As System.Windows.Forms.ToolStripButton

    Public Sub New()

        InitializeComponent()

    End Sub

    Private Sub Form1_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

        If Me.WindowState = FormWindowState.Minimized Then

        End If

    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If running = True Then
            MessageBox.Show("現在実行処理中のためアプリケーションを" & vbNewLine &
                            "終了できません。", "終了確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' While running, the close is cancelled without asking whether to discard data.
            e.Cancel = True
        ElseIf MessageBox.Show("保存していないデータは破棄します。" & vbNewLine &
                           "アプリケーションを終了してよろしいですか？", "終了確認",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then

            ' Answering No cancels the close. In every branch, execution still reaches the
            ' settings save below, so settings are written even when the form stays open.
            e.Cancel = True
        End If

        'TextBoxから設定値を取得してIniファイル書き込み処理を呼び出する
        AppSettingsSave()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Mono raises Load again when ShowInTaskbar recreates the window; Windows raises it once.
        Static loaded As Boolean
        If loaded Then Exit Sub
        loaded = True
        ' A Static local in an instance method is kept per instance, so each Form1 runs Initialize
        ' at most once.
        Me.Initialize()

    End Sub

    Private Sub Button_Run_Click(sender As Object, e As EventArgs) Handles Button_Run.Click

        ' Only OK starts the run. Cancel, or closing the message box, does nothing.
        If MessageBox.Show("処理を開始します。" & vbNewLine &
                            "よろしいですか？", "手動実行",
                            MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then

            Me.Run()

        End If

    End Sub

#Region "自動実行設定"
    Private Sub Button_AutoRunSettings_Click(sender As Object, e As EventArgs) Handles Button_AutoRunSettings.Click

        Me.ARD_ShowDialog()

    End Sub

    ''' <summary>
    ''' This handler is bound to MouseClick, so only a mouse click opens the settings dialog here.
    ''' </summary>
    Private Sub RadioButton_AutoRunOn_Click(sender As Object, e As EventArgs) Handles RadioButton_AutoRunOn.MouseClick

        Me.ARD_ShowDialog()

    End Sub

    Private Sub RadioButton_AutoRunOff_Click(sender As Object, e As EventArgs) Handles RadioButton_AutoRunOff.Click

        Me.RadioButton_AutoRunOff_Check()

    End Sub

    ''' <summary>
    ''' Off is set before the dialog opens, so any result other than OK leaves auto-run off.
    ''' </summary>
    Private Sub ARD_ShowDialog()

        Me.RadioButton_AutoRunOff_Check()

        ' The call is modal with this form as owner. The result is read afterwards from the
        ' dialog's DialogResult property.
        Me.ard.ShowDialog(Me)

        If Me.ard.DialogResult = DialogResult.OK Then
            'OKボタン押し
            'OK押下時の実行処理

            Me.RadioButton_AutoRunOn_Check()

            Return
        End If

        If Me.ard.DialogResult = DialogResult.Cancel Then
            'キャンセルボタン押し
            'キャンセル押下時の実行処理

            Me.RadioButton_AutoRunOff_Check()

            Return
        End If

    End Sub

    Private Sub RadioButton_AutoRunOn_Check()

        ' Both buttons are set explicitly, so the pair stays exclusive even outside the radio
        ' group's automatic unchecking.
        Me.RadioButton_AutoRunOff.Checked = False
        Me.RadioButton_AutoRunOn.Checked = True

    End Sub

    Private Sub RadioButton_AutoRunOff_Check()

        Me.RadioButton_AutoRunOn.Checked = False
        Me.RadioButton_AutoRunOff.Checked = True

    End Sub

#End Region

End Class
