' Handles the main form's saved settings sets, grid editing, scheduled auto-run, tray icon and
' error log. Saved sets live in an INI file as numbered sections (SaveItem.Section plus an index),
' with their count kept under SaveItem_App.SaveCount. The combo box lists their names in the same
' order, so a combo index is also a section number. Each grid edit takes a snapshot before and
' after the change and passes both to undoRedoManager as a CellDataChangeCommand, along with
' SetModeCell. On each tick, the auto-run timer compares the clock with the auto-run dialog's
' settings and calls Run.
Option Explicit On
Option Strict On

Imports MivoZa.FileIO.Ini
Imports MivoZa.FileIO.FileOpereation
Imports SolnoLix.UndoRedo

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "データ読込"
    ''' <summary>
    ''' Refills the name list from the INI file, then copies one saved section into the option
    ''' dialog, the grid's column widths and rows, the auto-run switch and the auto-run dialog. It
    ''' returns -1 when the section is absent and 0 otherwise. For example, saveNumber 2 reads
    ''' section SaveItem.Section &amp; "2".
    ''' </summary>
    Private Function DataLoad(ByVal saveNumber As Int32) As Int32
        ' The list is cleared first so that repeated loads do not add the names twice.
        ComboBox_SaveName.Items.Clear()

        '全保存名を取得
        Dim saveCount As Int32 = GetPrivateProfileInt(SaveItem_App.Section, SaveItem_App.SaveCount, 0, INI_FILE)
        ' Item i gets the name from section i, which keeps combo indexes and section numbers
        ' aligned; with a count of 0 the list stays empty.
        For i As Int32 = 0 To saveCount - 1
            ComboBox_SaveName.Items.Add(GetPrivateProfileStringSs(SaveItem.Section & i, SaveItem.SaveName, INI_FILE, ""))
        Next

        Dim iniSection As String = SaveItem.Section & saveNumber
        ' This return comes after the name list has been rebuilt, so the combo box matches the
        ' file even when the requested number has no section.
        If Not IsExistsPrivateProfileSection(iniSection, INI_FILE) Then
            Return -1
        End If

        ComboBox_SaveName.Text = GetPrivateProfileStringSs(iniSection, SaveItem.SaveName, INI_FILE, "")

        With moDialog
            ' Flags are stored as Boolean text and turned back into Boolean with CBool.
            .CheckBox_MoveRenameOn.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.MOD_MoveRename, INI_FILE, ""))
            .CheckBox_CopyRenameOn.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.MOD_CopyRename, INI_FILE, ""))
            .CheckBox_CopyDayOn.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.MOD_CopyDay, INI_FILE, ""))
            .CheckBox_RubbishBin.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.MOD_DeleteRubbishBin, INI_FILE, ""))
            ' Each colour passes its current ARGB value as the default, so a missing key leaves
            ' that colour unchanged. The colours are applied before the rows, so the SetModeCell
            ' calls below use the loaded colours.
            .MoveColor.BackColor = Color.FromArgb(GetPrivateProfileInt(iniSection, SaveItem.MOD_MoveColor, .MoveColor.BackColor.ToArgb, INI_FILE))
            .CopyColor.BackColor = Color.FromArgb(GetPrivateProfileInt(iniSection, SaveItem.MOD_CopyColor, .CopyColor.BackColor.ToArgb, INI_FILE))
            .DeleteColor.BackColor = Color.FromArgb(GetPrivateProfileInt(iniSection, SaveItem.MOD_DeleteColor, .DeleteColor.BackColor.ToArgb, INI_FILE))

            ' The default is True, so a section without this key selects automatic cell width.
            If CBool(GetPrivateProfileStringSs(iniSection, SaveItem.MOD_CellWidth_Auto, INI_FILE, True.ToString)) Then
                .RadioButton_CellWidthAuto.Checked = True
            Else
                .RadioButton_CellWidthManual.Checked = True
            End If

        End With

        ' Each width uses the control's current width as its default, so keys missing from an
        ' older section keep the present layout.
        DataGridView1.RowHeadersWidth = GetPrivateProfileInt(iniSection, SaveItem.CellWidth_Header, DataGridView1.RowHeadersWidth, INI_FILE)
        DataGridView1.Columns(COLUMN_MODE).Width = GetPrivateProfileInt(iniSection, SaveItem.CellWidth_Mode, DataGridView1.Columns(COLUMN_MODE).Width, INI_FILE)
        DataGridView1.Columns(COLUMN_FIND).Width = GetPrivateProfileInt(iniSection, SaveItem.CellWidth_Find, DataGridView1.Columns(COLUMN_FIND).Width, INI_FILE)
        DataGridView1.Columns(COLUMN_SOURCE).Width = GetPrivateProfileInt(iniSection, SaveItem.CellWidth_Source, DataGridView1.Columns(COLUMN_SOURCE).Width, INI_FILE)
        DataGridView1.Columns(COLUMN_DESTINATION).Width = GetPrivateProfileInt(iniSection, SaveItem.CellWidth_Folder, DataGridView1.Columns(COLUMN_DESTINATION).Width, INI_FILE)
        DataGridView1.Columns(COLUMN_SUBFIND).Width = GetPrivateProfileInt(iniSection, SaveItem.CellWidth_SubFind, DataGridView1.Columns(COLUMN_SUBFIND).Width, INI_FILE)
        DataGridView1.Columns(COLUMN_SORT).Width = GetPrivateProfileInt(iniSection, SaveItem.CellWidth_Sort, DataGridView1.Columns(COLUMN_SORT).Width, INI_FILE)

        ' Clearing and then adding rowCount blank rows in one call raises RowsAdded. That handler
        ' fills empty mode and sub-search cells with defaults, and the loop below then overwrites
        ' them with saved values.
        DataGridView1.Rows.Clear()
        Dim rowCount As Int32 = GetPrivateProfileInt(iniSection, SaveItem.RowCount, 0, INI_FILE)
        If rowCount > 0 Then
            DataGridView1.Rows.Add(rowCount)
            For i As Int32 = 0 To rowCount - 1
                ' A row without a stored mode becomes Move. Going through SetModeCell colours the
                ' cell as well as setting its text.
                Dim mode As String = GetPrivateProfileStringSs(iniSection, SaveItem.Mode & i, INI_FILE, ModeType.Move)
                SetModeCell(COLUMN_MODE, i, mode)
                DataGridView1.Item(COLUMN_FIND, i).Value = GetPrivateProfileStringSs(iniSection, SaveItem.FindFileName & i, INI_FILE, "")
                DataGridView1.Item(COLUMN_SOURCE, i).Value = GetPrivateProfileStringSs(iniSection, SaveItem.SourceFolder & i, INI_FILE, "")
                DataGridView1.Item(COLUMN_DESTINATION, i).Value = GetPrivateProfileStringSs(iniSection, SaveItem.MoveFolder & i, INI_FILE, "")
                ' A missing sub-search key defaults to NotFind, the same value RowsAdded gives new
                ' rows.
                DataGridView1.Item(COLUMN_SUBFIND, i).Value = GetPrivateProfileStringSs(iniSection, SaveItem.SubFolder & i, INI_FILE, FindType.NotFind)
                DataGridView1.Item(COLUMN_SORT, i).Value = GetPrivateProfileStringSs(iniSection, SaveItem.Sort & i, INI_FILE, "")
            Next
        End If

        ' The stored flag decides which of the two auto-run helpers runs; the CheckedChanged
        ' handler below reacts to the radio button's state.
        Dim arOn As Boolean = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.AutoRun, INI_FILE, ""))
        If arOn Then
            RadioButton_AutoRunOn_Check()
        Else
            RadioButton_AutoRunOff_Check()
        End If

        With ard
            ' The stored integer is matched against the AutoRunMode values. A number that matches
            ' none of them leaves the mode radio buttons as they were.
            Select Case GetPrivateProfileInt(iniSection, SaveItem.ARD_Mode, 0, INI_FILE)
                Case AutoRunMode.Once
                    .RadioButton_Once.Checked = True
                Case AutoRunMode.EveryTime
                    .RadioButton_EveryTime.Checked = True
                Case AutoRunMode.Week
                    .RadioButton_Week.Checked = True
                Case AutoRunMode.Month
                    .RadioButton_Month.Checked = True
            End Select
            ' The integer widens to the Decimal that NumericUpDown.Value takes. A value outside
            ' the control's Minimum and Maximum raises ArgumentOutOfRangeException.
            .NumericUpDown_Hour.Value = GetPrivateProfileInt(iniSection, SaveItem.ARD_Hour, 0, INI_FILE)
            .NumericUpDown_Min.Value = GetPrivateProfileInt(iniSection, SaveItem.ARD_Min, 0, INI_FILE)
            ' CDate parses the stored text using the current culture.
            .DateTimePicker.Value = CDate(GetPrivateProfileStringSs(iniSection, SaveItem.ARD_Day, INI_FILE, ""))

            .CheckBox_Sun.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.ARD_Sun, INI_FILE, ""))
            .CheckBox_Mon.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.ARD_Mon, INI_FILE, ""))
            .CheckBox_Tue.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.ARD_Tue, INI_FILE, ""))
            .CheckBox_Wed.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.ARD_Wed, INI_FILE, ""))
            .CheckBox_Thu.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.ARD_Thu, INI_FILE, ""))
            .CheckBox_Fri.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.ARD_Fri, INI_FILE, ""))
            .CheckBox_Sat.Checked = CBool(GetPrivateProfileStringSs(iniSection, SaveItem.ARD_Sat, INI_FILE, ""))
        End With

        ' The loaded number is recorded only after every value above has been applied.
        WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.LoadData, saveNumber.ToString, INI_FILE)
        StatusLabel1.Text = """" + Me.ComboBox_SaveName.Text + """を読込みました。"

        Return 0
    End Function
#End Region

#Region "データ削除"
    ''' <summary>
    ''' Asks for confirmation, removes the section and its combo entry, then renumbers the higher
    ''' sections down by one so they stay contiguous from 0. It returns -1 when the section is
    ''' missing or the user cancels. Example: with a count of 4, deleting 1 renames sections 2 and 3
    ''' to 1 and 2 and writes a count of 3.
    ''' </summary>
    Private Function DataDelete(ByVal saveNumber As Int32) As Int32
        Dim iniSection As String = SaveItem.Section & saveNumber

        If Not IsExistsPrivateProfileSection(iniSection, INI_FILE) Then
            Return -1
        End If

        ' The name is taken from the combo item at the same index, which relies on the alignment
        ' that DataLoad builds.
        Dim confirmText As String = CStr(ComboBox_SaveName.Items(saveNumber))
        Dim result As DialogResult = MessageBox.Show("""" + confirmText + """を削除します。" + vbCrLf +
                                                     "よろしいですか？",
                                                     "保存データ削除",
                                                     MessageBoxButtons.OKCancel,
                                                     MessageBoxIcon.Question)

        If result <> Windows.Forms.DialogResult.OK Then
            StatusLabel1.Text = """" + confirmText + """の削除をキャンセルしました。"
            Return -1
        End If

        ' The section is deleted before any renaming, so renaming section saveNumber+1 to
        ' saveNumber lands in an empty slot.
        DeletePrivateProfileSection(iniSection, INI_FILE)
        ComboBox_SaveName.Items.RemoveAt(saveNumber)

        Dim count As Int32 = GetPrivateProfileInt(SaveItem_App.Section, SaveItem_App.SaveCount, 0, INI_FILE)

        ' Deleting the last section (saveNumber = count-1) needs no renaming.
        If saveNumber < count - 1 Then
            For i As Int32 = saveNumber + 1 To count - 1
                ' The loop runs in ascending order because each rename fills the slot freed just
                ' before it. Since & binds more loosely than -, i - 1 is computed first: for i = 3
                ' the target is SaveItem.Section & "2".
                SectionNameReplace(SaveItem.Section & i, SaveItem.Section & i - 1, INI_FILE)
            Next
        End If

        ' The count drops by one only after the renumbering, so it again equals the number of
        ' sections.
        WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.SaveCount, (count - 1).ToString(), INI_FILE)

        StatusLabel1.Text = """" + confirmText + """を削除しました。"

        Return 0
    End Function
#End Region

#Region "終了"
    Private Sub Button_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_End.Click
        Close()
    End Sub
#End Region

#Region "対象ファイル名、移動元、移動先"
    ''' <summary>
    ''' Reacts to clicks by column. A mode cell cycles Move → Copy → Delete → Move. A folder cell
    ''' opens a folder picker. A sub-search cell toggles between Find and NotFind. Each change
    ''' records one undo step made from a snapshot before and a snapshot after.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A RowIndex of -1 is the column header, so header clicks do nothing; And evaluates both
        ' sides here, which is harmless for integer comparisons.
        If e.ColumnIndex = COLUMN_MODE And -1 < e.RowIndex Then
            ' The snapshot is taken before the value changes, so it becomes the undo state.
            Dim undoData As Data() = DataCommand.GetDataFromDgv(DataGridView1)

            ' A value that matches none of the three modes is left unchanged, but a command is
            ' still recorded.
            Select Case CStr(DataGridView1.Item(COLUMN_MODE, e.RowIndex).Value)
                Case ModeType.Move
                    SetModeCell(COLUMN_MODE, e.RowIndex, ModeType.Copy)
                Case ModeType.Copy
                    SetModeCell(COLUMN_MODE, e.RowIndex, ModeType.Delete)
                Case ModeType.Delete
                    SetModeCell(COLUMN_MODE, e.RowIndex, ModeType.Move)
            End Select

            ' The second snapshot is taken after the change, which makes it the redo state.
            undoRedoManager.FirstDo(New CellDataChangeCommand(CommandText.CellDataEdit, _
                                                              undoData, _
                                                              DataCommand.GetDataFromDgv(DataGridView1), _
                                                              DataGridView1, _
                                                              AddressOf SetModeCell))


        ElseIf e.ColumnIndex = COLUMN_SOURCE And -1 < e.RowIndex Then
            ' The source and destination pickers are given different objects (fbd and fbd2), and
            ' each starts from the cell's current path.
            Dim sdd As SelectDirectoryDialog = New SelectDirectoryDialog("移動元フォルダの指定", _
                                                                         fbd, _
                                                                         CStr(DataGridView1.Item(COLUMN_SOURCE, e.RowIndex).Value))

            ' Only OK changes the cell and records undo. Cancel leaves both the grid and the
            ' history untouched.
            If sdd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim undoData As Data() = DataCommand.GetDataFromDgv(DataGridView1)
                DataGridView1.Item(COLUMN_SOURCE, e.RowIndex).Value = sdd.Tbx_Path.Text
                undoRedoManager.FirstDo(New CellDataChangeCommand(CommandText.CellDataEdit, _
                                                                  undoData, _
                                                                  DataCommand.GetDataFromDgv(DataGridView1), _
                                                                  DataGridView1, _
                                                                  AddressOf SetModeCell))
            End If
            ' The dialog is disposed in both outcomes, after its path has already been read.
            sdd.Dispose()

        ElseIf e.ColumnIndex = COLUMN_DESTINATION And -1 < e.RowIndex Then
            Dim sdd As SelectDirectoryDialog = New SelectDirectoryDialog("移動先フォルダの指定", _
                                                                         fbd2, _
                                                                         CStr(DataGridView1.Item(COLUMN_DESTINATION, e.RowIndex).Value))

            If sdd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim undoData As Data() = DataCommand.GetDataFromDgv(DataGridView1)
                DataGridView1.Item(COLUMN_DESTINATION, e.RowIndex).Value = sdd.Tbx_Path.Text
                undoRedoManager.FirstDo(New CellDataChangeCommand(CommandText.CellDataEdit, _
                                                                  undoData, _
                                                                  DataCommand.GetDataFromDgv(DataGridView1), _
                                                                  DataGridView1, _
                                                                  AddressOf SetModeCell))
            End If
            sdd.Dispose()

        ElseIf e.ColumnIndex = COLUMN_SUBFIND And -1 < e.RowIndex Then
            Dim undoData As Data() = DataCommand.GetDataFromDgv(DataGridView1)
            ' Anything other than Find, including an empty cell, becomes Find.
            If CStr(DataGridView1.Item(COLUMN_SUBFIND, e.RowIndex).Value) = FindType.Find Then
                DataGridView1.Item(COLUMN_SUBFIND, e.RowIndex).Value = FindType.NotFind
            Else
                DataGridView1.Item(COLUMN_SUBFIND, e.RowIndex).Value = FindType.Find
            End If

            undoRedoManager.FirstDo(New CellDataChangeCommand(CommandText.CellDataEdit, _
                                                              undoData, _
                                                              DataCommand.GetDataFromDgv(DataGridView1), _
                                                              DataGridView1, _
                                                              AddressOf SetModeCell))
        End If

    End Sub
#End Region

#Region "コントロールの有効無効切り替え"
    ''' <summary>
    ''' Turns the whole working set of controls on or off together, which covers more controls than
    ''' AutoRunEnabledControl does.
    ''' </summary>
    Public Sub FormControlsEnable(ByVal enable As Boolean)
        Button_Run.Enabled = enable
        GroupBox_AutoRun.Enabled = enable
        GroupBox_Save.Enabled = enable
        DataGridView1.Enabled = enable
        Button_AutoRunSettings.Enabled = enable
        Button_MoveOption.Enabled = enable
        Button_ErrLog.Enabled = enable
        Button_LogDelete.Enabled = enable
        Button_End.Enabled = enable
        ToolStrip1.Enabled = enable
    End Sub
#End Region

#Region "FileRename:ファイル名の重複チェック"
    ''' <summary>
    ''' Returns a file name, without folder or extension, that does not yet exist. folder is joined
    ''' directly to the name, so it must end with a separator. Example: if a.txt and a(1).txt exist,
    ''' asking for "a" and ".txt" gives "a(2)".
    ''' </summary>
    Private Function FileRename(ByVal folder As String, _
                                ByVal newFileName As String, _
                                ByVal newExtension As String) As String

        '出力ファイル名重複チェック
        If Not System.IO.File.Exists(folder & newFileName & newExtension) Then
            Return newFileName
        End If

        '重複ファイル名あり
        Dim breakFlg As Boolean = False
        Dim i As Int32 = 1
        ' Each suffix is built from the untouched base, so the candidates are a(1), a(2) and so
        ' on, not a(1)(2).
        Dim renameBase As String = newFileName

        Do
            newFileName = renameBase & "(" & i & ")"
            If Not System.IO.File.Exists(folder & newFileName & newExtension) Then
                breakFlg = True
            End If
            i += 1
        Loop Until breakFlg

        Return newFileName
    End Function
#End Region

#Region "実行ボタンのエラーチェック"
    ''' <summary>
    ''' Callers pass the number of data rows. Zero shows an error and returns -1; any other count
    ''' returns 0.
    ''' </summary>
    Private Function Run_ErrCheck(ByVal rowCount As Int32) As Int32
        If rowCount = 0 Then
            MessageBox.Show("1行以上処理を指定してから実行してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If

        Return 0
    End Function
#End Region

#Region "自動実行ON/OFFによるコントロールの有効無効"
    ''' <summary>
    ''' Locks only the grid, run, move-option and toolbar controls while auto-run is active, leaving
    ''' saving, settings and the log buttons usable.
    ''' </summary>
    Private Sub AutoRunEnabledControl(ByVal enabled As Boolean)
        DataGridView1.Enabled = enabled
        Button_Run.Enabled = enabled
        Button_MoveOption.Enabled = enabled

        ToolStrip1.Enabled = enabled
    End Sub
#End Region

#Region "自動実行ON/OFF"
    ''' <summary>
    ''' This handler runs both when the button becomes checked and when it becomes unchecked, so
    ''' both branches matter.
    ''' </summary>
    Private Sub RadioButton_AutoRunOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_AutoRunOn.CheckedChanged
        If RadioButton_AutoRunOn.Checked Then

            ' RowCount - 1 leaves out the grid's trailing new-entry row. With no data rows,
            ' auto-run is switched back off before the timer starts.
            If Run_ErrCheck(DataGridView1.RowCount - 1) = -1 Then
                RadioButton_AutoRunOff_Check()
                Exit Sub
            End If

            Timer_AutoRun.Enabled = True
            RadioButton_AutoRunOn.ForeColor = Color.Red
            ' A Font cannot be edited in place, so a new bold one is built from the same family
            ' and size to mark auto-run as active.
            RadioButton_AutoRunOn.Font = New Font(RadioButton_AutoRunOn.Font.FontFamily, RadioButton_AutoRunOn.Font.Size, FontStyle.Bold)
            AutoRunEnabledControl(False)
            ' Resetting secCount makes the EveryTime interval count from the moment auto-run is
            ' switched on.
            secCount = 0
        Else
            ' Switching off stops the timer and restores the normal look and the controls.
            Timer_AutoRun.Enabled = False
            RadioButton_AutoRunOn.ForeColor = Color.Black
            RadioButton_AutoRunOn.Font = New Font(RadioButton_AutoRunOn.Font.FontFamily, RadioButton_AutoRunOn.Font.Size, FontStyle.Regular)
            AutoRunEnabledControl(True)
        End If
    End Sub
#End Region

#Region "移動オプションダイアログ表示"
    Private Sub Button_MoveOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_MoveOption.Click
        moDialog.ShowDialog(Me)
    End Sub
#End Region

#Region "DataGridView作成時の初期設定"
    Private Sub DataGridView1_RowsAdded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.RowsAdded, DataGridView1.UserAddedRow
        ' Every row is visited, not just the added range. Existing values are kept because
        ' defaults are set only on empty cells. UserAddedRow too: Mono raises no RowsAdded for the
        ' new row that follows a row the user has typed.
        For r As Int32 = 0 To DataGridView1.RowCount - 1
            '行ヘッダにコンテキストメニューの設定
            DataGridView1.Rows(r).HeaderCell.ContextMenuStrip = ContextMenuStrip_Row
            '移動モードにコンテキストメニューの設定
            DataGridView1.Item(COLUMN_MODE, r).ContextMenuStrip = ContextMenuStrip_Cell
            '対象ファイル名にコンテキストメニューの設定
            DataGridView1.Item(COLUMN_FIND, r).ContextMenuStrip = ContextMenuStrip_Cell
            '移動元フォルダにコンテキストメニューの設定
            DataGridView1.Item(COLUMN_SOURCE, r).ContextMenuStrip = ContextMenuStrip_Cell
            '移動先フォルダにコンテキストメニューの設定
            DataGridView1.Item(COLUMN_DESTINATION, r).ContextMenuStrip = ContextMenuStrip_Cell
            '下位検索にコンテキストメニューの設定
            DataGridView1.Item(COLUMN_SUBFIND, r).ContextMenuStrip = ContextMenuStrip_Cell
            'ソートにコンテキストメニューの設定
            DataGridView1.Item(COLUMN_SORT, r).ContextMenuStrip = ContextMenuStrip_CellSort

            '移動モード初期設定
            If DataGridView1.Item(COLUMN_MODE, r).Value Is Nothing Then
                ' SetModeCell is used instead of a plain assignment so that a new row also gets
                ' the Move colour.
                SetModeCell(COLUMN_MODE, r, ModeType.Move)
            End If

            If DataGridView1.Item(COLUMN_SUBFIND, r).Value Is Nothing Then
                DataGridView1.Item(COLUMN_SUBFIND, r).Value = FindType.NotFind
            End If
        Next
    End Sub
#End Region

#Region "新規保存ボタン"
    Private Sub Button_NewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_NewFile.Click
        DataSave(SaveType.NewFile)
    End Sub
#End Region

#Region "上書き保存ボタン"
    Private Sub Button_OverwriteSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OverwriteSave.Click
        DataSave(SaveType.Overwrite)
    End Sub
#End Region

#Region "設定削除ボタン"
    Private Sub Button_DeleteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DeleteFile.Click
        DataDelete(ComboBox_SaveName.SelectedIndex)
    End Sub
#End Region

#Region "設定読込ボタン"
    ''' <summary>
    ''' Loading discards the current grid, so the confirmation defaults to the Cancel button.
    ''' </summary>
    Private Sub Button_ReadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ReadFile.Click
        Dim confirmText As String = CStr(ComboBox_SaveName.SelectedItem)
        Dim result As DialogResult = MessageBox.Show("""" + confirmText + """を読込みます。" + vbCrLf +
                                                     "現在の状態を破棄しますが、よろしいですか？",
                                                     "データ読込",
                                                     MessageBoxButtons.OKCancel,
                                                     MessageBoxIcon.Question,
                                                     MessageBoxDefaultButton.Button2)

        If result <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        DataLoad(ComboBox_SaveName.SelectedIndex)

        ' The history is cleared after loading because its snapshots describe the grid that was
        ' just replaced.
        undoRedoManager.Clear()
    End Sub
#End Region

#Region "タスクトレイ"

#Region "メニュー"
    Private Sub TaskTrayMenu_FormShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskTrayMenu_FormShow.Click
        FormShow()
    End Sub

    Private Sub TaskTrayMenu_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskTrayMenu_End.Click
        Close()
    End Sub

    ''' <summary>
    ''' Restores the window from the tray: it shows the window, brings it back from minimized and
    ''' hides the tray icon, so only one entry is visible.
    ''' </summary>
    Private Sub FormShow()
        ShowInTaskbar = True
        Show()
        WindowState = FormWindowState.Normal 'This値がFormWindowState.Minimizedのとき
        NotifyIcon1.Visible = False
    End Sub
#End Region

#Region "左クリックでメニュー表示"
    Private Sub NotifyIcon1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        ' Clicks with other mouse buttons are ignored.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        FormShow()
    End Sub
#End Region

#End Region

#Region "移動モードのセル設定"
    ''' <summary>
    ''' Writes a mode string and colours the cell from the option dialog's colour swatches. The
    ''' selection colour is set to the same value so the mode colour stays visible when the cell is
    ''' selected. A mode that matches no case leaves the value and background unchanged, but the
    ''' selection text still becomes black.
    ''' </summary>
    Public Sub SetModeCell(ByVal col As Int32, ByVal row As Int32, ByVal mode As String)
        Select Case mode
            Case ModeType.Move
                DataGridView1.Item(col, row).Value = ModeType.Move
                DataGridView1.Item(col, row).Style.BackColor = moDialog.MoveColor.BackColor
                DataGridView1.Item(col, row).Style.SelectionBackColor = moDialog.MoveColor.BackColor
            Case ModeType.Copy
                DataGridView1.Item(col, row).Value = ModeType.Copy
                DataGridView1.Item(col, row).Style.BackColor = moDialog.CopyColor.BackColor
                DataGridView1.Item(col, row).Style.SelectionBackColor = moDialog.CopyColor.BackColor
            Case ModeType.Delete
                DataGridView1.Item(col, row).Value = ModeType.Delete
                DataGridView1.Item(col, row).Style.BackColor = moDialog.DeleteColor.BackColor
                DataGridView1.Item(col, row).Style.SelectionBackColor = moDialog.DeleteColor.BackColor
        End Select
        DataGridView1.Item(col, row).Style.SelectionForeColor = Color.Black
    End Sub
#End Region

#Region "自動実行"
    Private Sub AutoRun()
        Run()
    End Sub

    ''' <summary>
    ''' On each tick, reads the clock and the auto-run dialog. Hour and minute are padded to "HHmm"
    ''' and parsed, so 9 and 5 become "0905", which gives 09:05 today. The checked mode decides
    ''' whether Run is called.
    ''' </summary>
    Private Sub Timer_AutoRun_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_AutoRun.Tick
        Dim nowTime As DateTime = DateTime.Now
        Dim formDay As DateTime = ard.DateTimePicker.Value.Date
        Dim formTime As DateTime = DateTime.ParseExact(ard.NumericUpDown_Hour.Value.ToString("00") + ard.NumericUpDown_Min.Value.ToString("00"), "HHmm", Nothing)

        With ard
            If .RadioButton_Once.Checked Then
                ' Once compares date, hour and minute but not seconds. It then switches auto-run
                ' off, which stops further runs for the rest of that minute.
                If nowTime.Year = formDay.Year And nowTime.Month = formDay.Month And nowTime.Day = formDay.Day And
                   nowTime.Hour = formTime.Hour And nowTime.Minute = formTime.Minute Then
                    AutoRun()
                    RadioButton_AutoRunOff_Check()
                End If

            ElseIf .RadioButton_EveryTime.Checked Then
                ' EveryTime treats hour:minute as an interval, and 00:00 disables it. secCount
                ' counts ticks and is read as seconds. For 01:30, a run happens while the count is
                ' in 1h30m and the clock's second is 0, after which the count restarts.
                If formTime.Hour <> 0 Or formTime.Minute <> 0 Then

                    Dim ts As TimeSpan = New TimeSpan(0, 0, secCount)
                    secCount += 1
                    If formTime.Hour = ts.Hours And formTime.Minute = ts.Minutes And nowTime.Second = 0 Then
                        secCount = 0
                        AutoRun()
                    End If
                End If

            ElseIf .RadioButton_Week.Checked Then
                ' Week fires at second 0 of the set time. Only one weekday can equal today's
                ' DayOfWeek, so at most one of the checks below calls AutoRun on any tick.
                If nowTime.Hour = formTime.Hour And nowTime.Minute = formTime.Minute And nowTime.Second = 0 Then
                    If .CheckBox_Sun.Checked And nowTime.DayOfWeek = DayOfWeek.Sunday Then
                        AutoRun()
                    End If
                    If .CheckBox_Mon.Checked And nowTime.DayOfWeek = DayOfWeek.Monday Then
                        AutoRun()
                    End If
                    If .CheckBox_Tue.Checked And nowTime.DayOfWeek = DayOfWeek.Tuesday Then
                        AutoRun()
                    End If
                    If .CheckBox_Wed.Checked And nowTime.DayOfWeek = DayOfWeek.Wednesday Then
                        AutoRun()
                    End If
                    If .CheckBox_Thu.Checked And nowTime.DayOfWeek = DayOfWeek.Thursday Then
                        AutoRun()
                    End If
                    If .CheckBox_Fri.Checked And nowTime.DayOfWeek = DayOfWeek.Friday Then
                        AutoRun()
                    End If
                    If .CheckBox_Sat.Checked And nowTime.DayOfWeek = DayOfWeek.Saturday Then
                        AutoRun()
                    End If
                End If
            ElseIf .RadioButton_Month.Checked Then
                ' Month compares the day of the month from the date picker with today, together
                ' with the time at second 0.
                If nowTime.Day = formDay.Day And
                   nowTime.Hour = formTime.Hour And nowTime.Minute = formTime.Minute And nowTime.Second = 0 Then
                    AutoRun()
                End If
            End If
        End With
    End Sub
#End Region

#Region "ERROR LOG"
    ''' <summary>
    ''' Empties the error log after a confirmation that defaults to Cancel. The status line records
    ''' the time of the deletion.
    ''' </summary>
    Private Sub Button_LogDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_LogDelete.Click
        Dim result As DialogResult = MessageBox.Show("ErrLog.txtの内容を削除します。" + vbCrLf +
                                                     "よろしいですか？",
                                                     "ログ削除",
                                                     MessageBoxButtons.OKCancel,
                                                     MessageBoxIcon.Question,
                                                     MessageBoxDefaultButton.Button2)

        If result <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' The log is rewritten with an empty string through TextWriter using the shared encoding
        ' enc.
        TextWriter(errLogFile, "", False, enc)
        StatusLabel1.Text = "エラーログを削除しました。 - " & CStr(DateTime.Now)
    End Sub
#End Region

#Region "DGVのContextMenuStripの設定"
    Private Sub DGV_ToolStripMenuSet()

        With DataGridView1
            Dim rowCount As Int32 = .RowCount - 1
        End With

    End Sub
#End Region

    ''' <summary>
    ''' On Unix, backslashes become slashes and the path is wrapped in quotes, so xdg-open receives
    ''' it as one argument even when it contains spaces.
    ''' </summary>
    Private Sub Button_ErrLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ErrLog.Click
        ' The file opens in its associated program through the shell; off Windows, through the desktop's opener.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & errLogFile.Replace("\", "/") & """") Else System.Diagnostics.Process.Start(errLogFile)
    End Sub

#Region "選択セルのデータ消去"
    ''' <summary>
    ''' Empties the selected cells as a single undo step labelled CellDataDelete. Mode and
    ''' sub-search cells are skipped so they always keep a value. An empty selection returns without
    ''' recording anything.
    ''' </summary>
    Private Sub SelectedCellsDataDelete()

        If 0 = DataGridView1.SelectedCells.Count Then
            Exit Sub
        End If

        Dim undoData As Data() = DataCommand.GetDataFromDgv(DataGridView1)

        For Each selectedCell As DataGridViewCell In DataGridView1.SelectedCells
            With selectedCell
                ' Negative indexes belong to header cells, which hold no data, so they are
                ' skipped.
                If .ColumnIndex <> COLUMN_MODE And .ColumnIndex <> COLUMN_SUBFIND _
                 And .ColumnIndex >= 0 _
                 And .RowIndex >= 0 Then
                    DataGridView1.Item(.ColumnIndex, .RowIndex).Value = Nothing
                End If
            End With
        Next

        ' The redo snapshot is taken once, after all cells are cleared, so undo restores the whole
        ' batch in one step.
        Dim redoData As Data() = DataCommand.GetDataFromDgv(DataGridView1)

        undoRedoManager.FirstDo(New CellDataChangeCommand(CommandText.CellDataDelete,
                                                          undoData,
                                                          redoData,
                                                          DataGridView1,
                                                          AddressOf SetModeCell))


    End Sub
#End Region

End Class
