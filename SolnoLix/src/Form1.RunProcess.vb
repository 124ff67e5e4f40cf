' RunProcess checks the grid and collects the rows that can run into parallel lists. For each of
' those rows it searches the source folder for matching files, then moves, copies or deletes each
' file on a worker task and awaits it. Every failure is written to the error log and counted. The
' runCancel flag is cleared at the start of each row and checked after every file. The function
' returns a negative code when it stops early, and otherwise the number of failures.
Option Strict Off
Option Explicit On
Imports System.IO
Imports MivoZa.FileIO
Imports System.Threading
Imports MivoZa.Win32API
Imports System.Threading.Tasks
Imports System.Runtime.InteropServices

Partial Public Class Form1
	Inherits Form

	Public Enum SaveType As Integer
		NewFile = 0
		Overwrite = 1
	End Enum


	Public Enum AutoRunMode As Integer
		Once = 0
		EveryTime = 1
		Week = 2
		Month = 3
	End Enum
	''' <summary>
	''' 本プログラムの実行処理
	''' </summary>
	Private Async Function RunProcess() As Task(Of Integer)

		' Counts every logged failure: invalid rows, failed searches and failed file operations.
		' It is returned only when the run finishes normally.
		Dim errCnt As Integer = 0

		' The loop below runs 0 To lastRow - 1, so the final grid row is never read. For example,
		' 4 rows give lastRow 3 and only indices 0 to 2 are read.
		Dim lastRow As Integer = DataGridView1.RowCount - 1
		' A negative result stops the run before any status or control change.
		Dim errCheck As Integer = Run_ErrCheck(lastRow)
		If errCheck < 0 Then Return errCheck

		StatusLabel1.Text = "実行中..."

		Me.FormControlsEnable(False)

		' These six lists are filled together, one entry per valid row, so the same index i
		' addresses one row's settings in the second loop.
		Dim modeList As New List(Of String)
		Dim findFileNameList As New List(Of String)
		Dim searchDirList As New List(Of String)
		Dim saveDirList As New List(Of String)
		Dim findModeList As New List(Of String)
		Dim dgvnumberList As New List(Of Integer)

		For rowIndex As Integer = 0 To lastRow - 1

			Dim fromDirExists As Boolean = Directory.Exists(DataGridView1.Item(COLUMN_SOURCE, rowIndex).Value)
			Dim toDirExists As Boolean = False

			' A Delete row has no destination, so its destination check counts as passed.
			If CStr(DataGridView1.Item(COLUMN_MODE, rowIndex).Value) = CommonStructure.ModeType.Delete Then
				toDirExists = True
			Else
				toDirExists = Directory.Exists(DataGridView1.Item(COLUMN_DESTINATION, rowIndex).Value)
			End If

			' The ElseIf order means each invalid row gets exactly one message. An empty search
			' name is reported before a missing source folder, and a missing source before a
			' missing destination.
			If CStr(DataGridView1.Item(COLUMN_FIND, rowIndex).Value) <> "" And toDirExists And fromDirExists Then
				modeList.Add(DataGridView1.Item(COLUMN_MODE, rowIndex).Value)
				findFileNameList.Add(DataGridView1.Item(COLUMN_FIND, rowIndex).Value)
				searchDirList.Add(DataGridView1.Item(COLUMN_SOURCE, rowIndex).Value)
				saveDirList.Add(DataGridView1.Item(COLUMN_DESTINATION, rowIndex).Value)
				findModeList.Add(DataGridView1.Item(COLUMN_SUBFIND, rowIndex).Value)
				' Stores the 1-based row number used in messages, so row index 0 is shown as 1行目.
				dgvnumberList.Add(rowIndex + 1)
			ElseIf CStr(DataGridView1.Item(COLUMN_FIND, rowIndex).Value) = "" Then
				Dim dt As Date = DateTime.Now
				Dim errMessage As String = dt & " - 検索ファイル名不正(" & rowIndex + 1 & "行目)「検索ファイル名が指定されていません。」"
				FileOpereation.TextWriter(Me.errLogFile, errMessage & ControlChars.CrLf,
						   True, enc)

				errCnt = errCnt + 1
				Continue For
			ElseIf Not fromDirExists Then
				Dim dt As Date = DateTime.Now
				Dim errMessage As String = dt & " - 移動元フォルダ不正(" & rowIndex + 1 & "行目)「移動元フォルダが存在しません。」"
				FileOpereation.TextWriter(Me.errLogFile, errMessage & ControlChars.CrLf,
						   True, enc)

				errCnt = errCnt + 1
				Continue For
			ElseIf Not toDirExists Then
				Dim dt As Date = DateTime.Now
				Dim errMessage As String = dt & " - 移動先フォルダ不正(" & rowIndex + 1 & "行目)「移動先フォルダが存在しません。」"
				FileOpereation.TextWriter(Me.errLogFile, errMessage & ControlChars.CrLf,
						   True, enc)

				errCnt = errCnt + 1
				Continue For
			End If


		Next

		Dim validRowCount As Integer = findFileNameList.Count
		' With no usable row, auto-run is switched off, the error log is shown and -2 is returned.
		If validRowCount = 0 Then
			'実効可能な設定が無い場合
			RadioButton_AutoRunOff_Check()
			MessageBox.Show(
"処理可能な設定が無いため、停止しました。" & ControlChars.CrLf &
"ErrLog.txtを確認し、適切な設定にしてください。", "エラー",
MessageBoxButtons.OK, MessageBoxIcon.Error)
			Button_ErrLog_Click(Me, EventArgs.Empty)

			Return -2

		End If

		For i As Integer = 0 To validRowCount - 1

			Dim fileEnum() As String

			' A folder that cannot be read (such as an access-denied subfolder) fails the row's search; it is
			' logged and counted as a failed file is, and the next row runs.
			Try
				' Find mode searches all subfolders; any other value searches only the top folder.
				If findModeList(i) = CommonStructure.FindType.Find Then
					fileEnum = Directory.GetFiles(searchDirList(i), findFileNameList(i), SearchOption.AllDirectories)
				Else
					fileEnum = Directory.GetFiles(searchDirList(i), findFileNameList(i), SearchOption.TopDirectoryOnly)
				End If
			Catch ex As Exception
				Dim errMessage As String = String.Format("{0} - 検索失敗({1}行目)「{2}」 ""{3}""",
														 DateTime.Now, dgvnumberList(i), ex.Message.Replace(ControlChars.CrLf, ""), searchDirList(i))
				Me.StatusLabel1.Text = errMessage
				FileOpereation.TextWriter(Me.errLogFile, errMessage & ControlChars.CrLf,
						   True, enc)

				errCnt = errCnt + 1
				Continue For
			End Try

			Dim cnt As Integer = 0

			' The progress bar and the cancel flag are reset for each row, so the cancel button
			' acts on the current row's files.
			Me.ProgressBar_RI.Value = 0
			Me.runCancel = False
			Me.Button_RICancel.Enabled = True

			For Each f As String In fileEnum

				Dim fullPath As String = Path.GetFullPath(f)
				' The leading backslash lets the destination path be built by plain concatenation.
				' For example, "C:\out" & "\report" & ".txt" gives "C:\out\report.txt".
				Dim fileNameWOExt As String = "\" & Path.GetFileNameWithoutExtension(f)
				Dim ext As String = Path.GetExtension(f)
				Dim mode As String = modeList(i)

				cnt += 1

				Me.Label_RIMode.Text = String.Format("{0}行目処理中[{1}]", dgvnumberList(i), mode)
				Me.Label_RIProgress.Text = String.Format("({0}/{1})", cnt, fileEnum.Count)
				Me.Label_RIPath.Text = fullPath
				Me.Panel_RunningInfo.Visible = True
				' Mono stacks recreated child windows in reverse, so after the tray the grid would cover the panel.
				Me.Panel_RunningInfo.BringToFront()
				Me.Refresh()

				If mode = CommonStructure.ModeType.Move Then

					If Me.moDialog.CheckBox_MoveRenameOn.Checked Then
						' The name returned by FileRename replaces the base name before the move
						' target is built.
						fileNameWOExt = FileRename(saveDirList(i), fileNameWOExt, ext)
					End If

					Dim MoveRunError As Boolean = False
					Dim MoveRunErrorDetails As String = ""
					' The move runs on a worker task. Its outcome comes back through the two
					' captured locals, which are read only after the Await completes.
					Await Task.Run(
						 Sub()
							 Try
								 File.Move(fullPath, saveDirList(i) & fileNameWOExt & ext)
							 Catch ex As Exception
								 MoveRunError = True
								 MoveRunErrorDetails = ex.Message.Replace(ControlChars.CrLf, "")
							 End Try
						 End Sub)
					If MoveRunError Then
						Dim dt As Date = DateTime.Now
						Dim errMessage As String = String.Format("{0} - 移動失敗({1}行目)「{2}」 ""{3}""",
																 dt, dgvnumberList(i), MoveRunErrorDetails, f)
						Me.StatusLabel1.Text = errMessage
						FileOpereation.TextWriter(Me.errLogFile, errMessage & ControlChars.CrLf,
								   True, enc)

						errCnt = errCnt + 1
					End If

				ElseIf mode = CommonStructure.ModeType.Copy Then

					If Me.moDialog.CheckBox_CopyDayOn.Checked Then
						' The timestamp is appended before any rename, so FileRename sees the
						' stamped name, for example "\report_yyyyMMddHHmmss".
						fileNameWOExt = fileNameWOExt & "_" & DateTime.Now.ToString("yyyyMMddHHmmss")
					End If

					If Me.moDialog.CheckBox_CopyRenameOn.Checked Then
						fileNameWOExt = FileRename(saveDirList(i), fileNameWOExt, ext)
					End If

					Dim CopyRunError As Boolean = False
					Dim CopyRunErrorDetails As String = ""
					Await Task.Run(
					   Sub()
						   Try
							   File.Copy(fullPath, saveDirList(i) & fileNameWOExt & ext)
						   Catch ex As Exception
							   CopyRunError = True
							   CopyRunErrorDetails = ex.Message.Replace(ControlChars.CrLf, "")
						   End Try
					   End Sub)
					If CopyRunError Then
						Dim dt As Date = DateTime.Now
						Dim errMessage As String = String.Format("{0} - コピー失敗({1}行目)「{2}」 ""{3}""",
																 dt, dgvnumberList(i), CopyRunErrorDetails, f)
						Me.StatusLabel1.Text = errMessage
						FileOpereation.TextWriter(Me.errLogFile, errMessage & ControlChars.CrLf,
								   True, enc)

						errCnt = errCnt + 1

					End If

				ElseIf mode = CommonStructure.ModeType.Delete Then
					Dim DeleteRunError As Boolean = False
					Dim DeleteRunErrorDetails As String = ""
					Await Task.Run(
					   Sub()
						   Try
							   ' With the recycle-bin option, only error dialogs are shown. If the
							   ' user cancels the dialog, no exception is raised, so no failure is
							   ' logged.
							   If Me.moDialog.CheckBox_RubbishBin.Checked Then
								   My.Computer.FileSystem.DeleteFile(
										f, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
										Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin,
										Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
							   Else
								   ' Deletion uses the path as returned by the search, not the
								   ' normalized fullPath.
								   Call File.Delete(f)
							   End If
						   Catch ex As Exception
							   DeleteRunError = True
							   DeleteRunErrorDetails = ex.Message.Replace(ControlChars.CrLf, "")
						   End Try
					   End Sub)
					If DeleteRunError Then
						Dim dt As Date = DateTime.Now
						Dim errMessage As String = String.Format("{0} - 削除失敗({1}行目)「{2}」 ""{3}""",
																 dt, dgvnumberList(i), DeleteRunErrorDetails, f)
						Me.StatusLabel1.Text = errMessage
						FileOpereation.TextWriter(Me.errLogFile, errMessage & ControlChars.CrLf,
								   True, enc)

						errCnt = errCnt + 1
					End If

				End If

				' Shows the percentage of this row's files handled so far; for example, 3 of 4
				' files gives 75.
				Me.ProgressBar_RI.Value = CInt((cnt / fileEnum.Count()) * 100)
				Me.Refresh()

				' Cancelling returns -10 at once. The remaining files and rows are skipped, and
				' the failure count is discarded.
				If Me.runCancel Then
					MessageBox.Show("実行をキャンセルしました。", "実行中断",
					MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Me.Panel_RunningInfo.Visible = False
					Me.FormControlsEnable(True)
					Return -10
				End If

				' Waits half a second after each file before the next one starts.
				System.Threading.Thread.Sleep(500)
			Next f

		Next i

		' This point is reached only when every row has been handled without a cancel.
		Me.Panel_RunningInfo.Visible = False

		Me.FormControlsEnable(True)

		Return errCnt

	End Function


End Class
