' Holds the section and key names under which application window state and saved job data are
' stored, plus the Run routine that drives one execution from the form. Run sets the running flag,
' awaits RunProcess, and turns its integer result into a timestamped status message. It then
' restores the form's controls and focus, re-applies the auto-run restriction when auto-run is on,
' and clears the flag last. The two structures carry only shared read-only strings, so they serve
' as name constants and hold no instance data.
Option Explicit On
Option Strict On

Imports MivoZa

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '【　↓定数↓　】
    Public Structure SaveItem_App
        ''' <summary>
        ''' Section name for application-level values; the other properties here are key names read
        ''' and written within that section, covering version, save count, loaded data and the
        ''' form's position, size and window state.
        ''' </summary>
        Public Shared ReadOnly Property Section As String = "AppSettings"              'セクション名
        Public Shared ReadOnly Property Version As String = "AppVersion"
        Public Shared ReadOnly Property SaveCount As String = "SaveCount"
        Public Shared ReadOnly Property LoadData As String = "LoadData"
        Public Shared ReadOnly Property Form_Left As String = "Form_Left"
        Public Shared ReadOnly Property Form_Top As String = "Form_Top"
        Public Shared ReadOnly Property Form_Width As String = "Form_Width"
        Public Shared ReadOnly Property Form_Height As String = "Form_Height"
        Public Shared ReadOnly Property Form_WindowState As String = "Form_WindowState"
    End Structure

    ''' <summary>
    ''' Section name for the saved job data. The keys below group into ARD_ entries (hour, minute,
    ''' day and one key per weekday from Sunday to Saturday), MOD_ options, and CellWidth_ entries,
    ''' one per grid column.
    ''' </summary>
    Public Structure SaveItem
        Public Shared ReadOnly Property Section As String = "SaveData"
        Public Shared ReadOnly Property SaveName As String = "SaveName"
        Public Shared ReadOnly Property AutoRun As String = "AutoRun"
        Public Shared ReadOnly Property Mode As String = "Mode"
        Public Shared ReadOnly Property SourceFolder As String = "SourceFolder"
        Public Shared ReadOnly Property RowCount As String = "RowCount"
        Public Shared ReadOnly Property FindFileName As String = "FindFileName"
        Public Shared ReadOnly Property MoveFolder As String = "MoveFolder"
        Public Shared ReadOnly Property SubFolder As String = "SubFolder"
        Public Shared ReadOnly Property Sort As String = "Sort"
        Public Shared ReadOnly Property ARD_Mode As String = "ARD_Mode"
        Public Shared ReadOnly Property ARD_Hour As String = "ARD_Hour"
        Public Shared ReadOnly Property ARD_Min As String = "ARD_Min"
        Public Shared ReadOnly Property ARD_Day As String = "ARD_Day"
        Public Shared ReadOnly Property ARD_Sun As String = "ARD_Sun"
        Public Shared ReadOnly Property ARD_Mon As String = "ARD_Mon"
        Public Shared ReadOnly Property ARD_Tue As String = "ARD_Tue"
        Public Shared ReadOnly Property ARD_Wed As String = "ARD_Wed"
        Public Shared ReadOnly Property ARD_Thu As String = "ARD_Thu"
        Public Shared ReadOnly Property ARD_Fri As String = "ARD_Fri"
        Public Shared ReadOnly Property ARD_Sat As String = "ARD_Sat"
        Public Shared ReadOnly Property MOD_MoveRename As String = "MOD_MoveRename"
        Public Shared ReadOnly Property MOD_CopyRename As String = "MOD_CopyRename"
        Public Shared ReadOnly Property MOD_CopyDay As String = "MOD_CopyDay"
        Public Shared ReadOnly Property MOD_DeleteRubbishBin As String = "MOD_DeleteRubbishBin"
        Public Shared ReadOnly Property MOD_MoveColor As String = "MOD_MoveColor"
        Public Shared ReadOnly Property MOD_CopyColor As String = "MOD_CopyColor"
        Public Shared ReadOnly Property MOD_DeleteColor As String = "MOD_DeleteColor"
        Public Shared ReadOnly Property MOD_CellWidth_Auto As String = "MOD_CellWidth_Auto"
        Public Shared ReadOnly Property CellWidth_Header As String = "CellWidth_Header"
        Public Shared ReadOnly Property CellWidth_Mode As String = "CellWidth_Mode"
        Public Shared ReadOnly Property CellWidth_Find As String = "CellWidth_Find"
        Public Shared ReadOnly Property CellWidth_Source As String = "CellWidth_Source"
        Public Shared ReadOnly Property CellWidth_Folder As String = "CellWidth_Folder"
        Public Shared ReadOnly Property CellWidth_SubFind As String = "CellWidth_SubFind"
        Public Shared ReadOnly Property CellWidth_Sort As String = "CellWidth_Sort"
    End Structure

    Private Async Sub Run()

        ' ===================================================
        ' 処理開始
        ' ---------------------------------------------------
        Me.running = True

        ' While awaiting, the UI thread stays responsive, and running remains True until the end
        ' of this routine.
        Dim Result As Integer = Await Me.RunProcess

        ' The order of cases matters: -10 is matched before Is < 0, so a cancel is not reported as
        ' an abnormal end. For example, a result of 3 produces the normal-end message stating that
        ' 3 errors were detected.
        Select Case Result
            Case 0 : StatusLabel1.Text = "正常終了 - " & Date.Now
            Case -10 : StatusLabel1.Text = "実行キャンセル - " & Date.Now
            Case Is > 0 : StatusLabel1.Text = "正常終了(" & Result & "件のエラー検出。エラーログ参照。) - " & Date.Now
            Case Is < 0 : StatusLabel1.Text = "異常終了 - " & Date.Now
        End Select

        ' ===================================================
        ' 処理終了したとき
        ' ---------------------------------------------------
        '画面操作可能にする
        Call Me.FormControlsEnable(True)
        ' Mono leaves the focus on the run button while the run disables it, and a click on the grid
        ' then does not give the grid the keys; Windows moves the focus off a disabled control.
        Me.DataGridView1.Focus()

        ' This runs after FormControlsEnable(True) so that the controls it disables for auto-run
        ' are not re-enabled by the general restore.
        If RadioButton_AutoRunOn.Checked = True Then
            Call Me.AutoRunEnabledControl(False)    '自動実行中ならコントロール無効化
        End If

        ' Cleared only after the status, controls and focus have been restored.
        Me.running = False

    End Sub


End Class
