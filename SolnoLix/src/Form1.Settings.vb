' Sets up the main form at startup and stores its settings and saved records in an INI file.
' Initialize prepares the folder dialogs, the first grid row and the context menus. It also makes
' sure the error log and INI file exist, restores the window through AppSettingsLoad and reloads
' the last-used record through DataLoad. Each record lives in a numbered section (SaveItem.Section
' plus its index), and an application section holds the record count and the index of the record
' last used. DataSave either appends a new record at the current count or overwrites the one
' selected in the combo box, and IsNewSaveNameCheck scans every record to reject duplicate names.
' Window geometry is written on ResizeEnd, and minimizing hides the form behind the notification
' icon.
Imports MivoZa

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Field"

#End Region '"Field"

    ''' <summary>
    ''' Steps run in a fixed order: the INI file must exist and hold a record count before
    ''' AppSettingsLoad and the count check read it. The undo buttons are refreshed only after any
    ''' record has been loaded.
    ''' </summary>
    Private Sub Initialize()
#Region "FolderBrowserDialogのプロパティを指定"
        With fbd
            .Description = "検索対象にするフォルダを指定してください。"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            .ShowNewFolderButton = True
        End With
        With fbd2
            .Description = "移動先フォルダを指定してください。"
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            .ShowNewFolderButton = True
        End With
#End Region
        ' Setting False and then True makes sure Checked actually changes, so the radio button
        ' raises CheckedChanged even if it was already checked. It always ends up checked.
        With ard.RadioButton_Once
            .Checked = False
            .Checked = True
        End With
        ' Only the date part is kept, so the time of day is midnight.
        ard.DateTimePicker.Value = DateTime.Now.Date
        '1行目の1セルを初期化。
        DataGridView1.Columns(COLUMN_MODE).ReadOnly = True
        ' Row 0 exists before any record is loaded, so it gets default cell values here. Any
        ' record loaded later replaces them.
        SetModeCell(COLUMN_MODE, 0, CommonStructure.ModeType.Move)
        DataGridView1.Columns(COLUMN_SOURCE).ReadOnly = True
        DataGridView1.Columns(COLUMN_DESTINATION).ReadOnly = True
        DataGridView1.Columns(COLUMN_SUBFIND).ReadOnly = True
        DataGridView1.Item(COLUMN_SUBFIND, 0).Value = CommonStructure.FindType.NotFind

        'DataGridView1のHeaderCellにContextMenuStripを設定。
        DataGridView1.Columns(COLUMN_MODE).HeaderCell.ContextMenuStrip = ContextMenuStrip_Col
        DataGridView1.Columns(COLUMN_FIND).HeaderCell.ContextMenuStrip = ContextMenuStrip_Col
        DataGridView1.Columns(COLUMN_SOURCE).HeaderCell.ContextMenuStrip = ContextMenuStrip_Col
        DataGridView1.Columns(COLUMN_DESTINATION).HeaderCell.ContextMenuStrip = ContextMenuStrip_Col
        DataGridView1.Columns(COLUMN_SUBFIND).HeaderCell.ContextMenuStrip = ContextMenuStrip_Col
        ' The sort column uses its own header and cell menus; every other column shares
        ' ContextMenuStrip_Col and ContextMenuStrip_Cell.
        DataGridView1.Columns(COLUMN_SORT).HeaderCell.ContextMenuStrip = ContextMenuStrip_ColSort
        DataGridView1.Item(COLUMN_MODE, 0).ContextMenuStrip = ContextMenuStrip_Cell
        DataGridView1.Item(COLUMN_FIND, 0).ContextMenuStrip = ContextMenuStrip_Cell
        DataGridView1.Item(COLUMN_SOURCE, 0).ContextMenuStrip = ContextMenuStrip_Cell
        DataGridView1.Item(COLUMN_DESTINATION, 0).ContextMenuStrip = ContextMenuStrip_Cell
        DataGridView1.Item(COLUMN_SUBFIND, 0).ContextMenuStrip = ContextMenuStrip_Cell
        DataGridView1.Item(COLUMN_SORT, 0).ContextMenuStrip = ContextMenuStrip_CellSort

        ' Stops the user deleting rows directly in the grid.
        DataGridView1.AllowUserToDeleteRows = False
        If System.IO.File.Exists(errLogFile) = False Then
            FileIO.FileOpereation.FileCreate(errLogFile)
        End If
        ' A newly created INI file gets SaveCount 0, so the count check below reads 0 and skips
        ' DataLoad on first start.
        If System.IO.File.Exists(INI_FILE) = False Then
            FileIO.FileOpereation.FileCreate(INI_FILE)
            'INIファイルが存在しない場合、ファイルを作成。また、レコード件数を0にする。
            FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section,
                                            SaveItem_App.SaveCount,
                                            "0",
                                            INI_FILE)
        End If

        ' Runs after the INI file is sure to exist; any keys it does not find fall back to the
        ' defaults in AppSettingsLoad.
        Call AppSettingsLoad()

        Label_Version.Text = "Ver." & appVersion

        ' A missing count key also reads as 0, so nothing is loaded until at least one record has
        ' been saved.
        If FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                     SaveItem_App.SaveCount,
                                     0,
                                     INI_FILE) > 0 Then
            'レコード件数が1件以上ある場合、前回読み込んだ設定を読込む。
            Dim saveNumber As Integer = FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                                                        SaveItem_App.LoadData,
                                                                        0,
                                                                        INI_FILE)
            ' DataLoad signals failure with -1. For example, if LoadData holds 4 and DataLoad(4)
            ' returns -1, record 0 is loaded instead.
            If DataLoad(saveNumber) = -1 Then
                '前回読み込んでいたデータをINIファイルから読込に失敗した場合、データ番号を0にして読込処理を実行。
                saveNumber = 0
                DataLoad(saveNumber)
            End If
        End If
        ' Mirrors the undo manager's state after loading, so the buttons start out correct.
        ToolStripButton_Undo.Enabled = undoRedoManager.CanUndo
        ToolStripButton_Redo.Enabled = undoRedoManager.CanRedo
    End Sub

    Private Sub AppSettingsSave()
        ' Stores the window state as its integer enum value (0 Normal, 1 Minimized, 2 Maximized),
        ' which AppSettingsLoad casts back.
        FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.Form_WindowState, CStr(CInt(Me.WindowState)), INI_FILE)
    End Sub

    Private Sub AppSettingsLoad()
        ' Missing keys give a 50,50 origin and the minimum width and height. A manual start position keeps them, as on
        ' Windows: Mono would centre the form after Load.
        Me.StartPosition = FormStartPosition.Manual
        ' Arguments are x, y, width and height in desktop coordinates, the same values
        ' Form1_ResizeEnd saves from DesktopBounds.
        Me.SetDesktopBounds(FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                                            SaveItem_App.Form_Left,
                                                            50, INI_FILE),
                            FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                                            SaveItem_App.Form_Top,
                                                            50, INI_FILE),
                            FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                                            SaveItem_App.Form_Width,
                                                            Me.MinimumSize.Width, INI_FILE),
                            FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                                            SaveItem_App.Form_Height,
                                                            Me.MinimumSize.Height, INI_FILE))
        ' Applied after the bounds, so those bounds act as the normal size under a maximized
        ' state. A missing key gives 0, which is Normal.
        Me.WindowState = CType(FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                                               SaveItem_App.Form_WindowState,
                                                               0, INI_FILE), FormWindowState)
    End Sub

    Private Sub Form1_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Geometry is saved only in the Normal state, so a maximized or minimized size never
        ' replaces the stored normal bounds. ResizeEnd is also raised after a move, so position
        ' changes are saved too.
        If Me.WindowState = FormWindowState.Normal Then
            FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.Form_Left, CStr(DesktopBounds.Left), INI_FILE)
            FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.Form_Top, CStr(DesktopBounds.Top), INI_FILE)
            FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.Form_Width, CStr(DesktopBounds.Width), INI_FILE)
            FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.Form_Height, CStr(DesktopBounds.Height), INI_FILE)
        End If
    End Sub

    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        'Me.WindowState = FormWindowState.Minimizedの場合の処理。
        If Me.WindowState = FormWindowState.Minimized Then
            ' Processes pending window messages before the form is hidden and removed from the
            ' taskbar. Only the notification icon remains visible.
            Application.DoEvents()
            Me.ShowInTaskbar = False
            Me.Hide()
            NotifyIcon1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' INIファイルに対してデータ保存処理を行う。
    ''' </summary>
    ''' <param name="SaveType">新規保存か上書き保存かの設定。</param>
    ''' <returns>保存を正常に完了したか否か。</returns>
    Private Function DataSave(ByVal SaveType As SaveType) As Integer
        'レコード件数が0の場合は新規保存になる。
        If ComboBox_SaveName.Items.Count = 0 Or ComboBox_SaveName.SelectedIndex = -1 Then SaveType = SaveType.NewFile

        'SectionName
        Dim Section As String = SaveItem.Section
        ' SaveNumber is the record index appended to the section name. SaveName is used only for
        ' the status message at the end.
        Dim SaveNumber As Integer = 0
        Dim SaveName As String = ""
        ' A NewFile save may be cancelled, returning -1 with nothing written. If it goes ahead,
        ' the record count is incremented before any record data is written.
        Select Case SaveType
            Case SaveType.NewFile
                'レコードに保存をかける場合。
                Dim flg As Integer = 0
                ' Repeats the prompt until a name is both non-empty and unused. Cancel makes
                ' InputBox return an empty string, and a name of only spaces trims to empty, so
                ' either one ends the save.
                Do While flg <= 0
                    SaveName = InputBox("保存名を入力してください。", "新規保存")
                    SaveName = SaveName.Trim
                    If SaveName = "" Then
                        StatusLabel1.Text = "新規保存を取り消しました。"
                        Return -1
                    Else
                        ' Checks the name against the SaveName key of every existing record; a
                        ' duplicate shows an error and asks again.
                        If IsNewSaveNameCheck(SaveName) Then
                            'レコード名が保存されていない名前の場合、抜ける。
                            flg = 1
                        Else
                            '指定された名前が保存されている場合のメッセージを表示。
                            MessageBox.Show("指定した保存名は既に使用されています。" & vbCrLf &
                                            "別の保存名を指定してください。",
                                            "新規保存",
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Error)
                        End If
                    End If
                Loop
                'ここまで到達した場合、保存名は新規とする。
                Dim SaveCount As Integer = FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                                             SaveItem_App.SaveCount,
                                                             0,
                                                             INI_FILE)
                ' The new record takes the next free index. For example, with a count of 3 it is
                ' written to the section ending in 3 and the count becomes 4, so records stay
                ' numbered 0 to count-1.
                SaveNumber = SaveCount
                Section = Section & SaveNumber
                FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section,
                                                     SaveItem_App.SaveCount,
                                                     CStr(SaveCount + 1),
                                                     INI_FILE)
                FileIO.Ini.WritePrivateProfileString(Section, SaveItem.SaveName, SaveName, INI_FILE)
                ' The name is appended at the end of the combo box, keeping combo index and record
                ' number equal. Overwrite depends on that match.
                ComboBox_SaveName.Items.Add(SaveName)
                ComboBox_SaveName.Text = SaveName

            Case SaveType.Overwrite
                '上書保存の場合、上書保存確認メッセージを表示。
                Dim res As DialogResult = MessageBox.Show("""" & CStr(ComboBox_SaveName.SelectedItem) & """" & "に上書保存します。" & vbCrLf &
                                                          "よろしいですか？",
                                                          "上書保存",
                                                          MessageBoxButtons.OKCancel,
                                                          MessageBoxIcon.Question,
                                                          MessageBoxDefaultButton.Button2)
                ' The dialog's default button is Cancel, so an overwrite happens only when OK is
                ' clicked explicitly.
                If res = DialogResult.OK Then
                    'OKの場合のみ保存処理を行う。
                    SaveNumber = ComboBox_SaveName.SelectedIndex
                    Section = Section & SaveNumber
                    ' The name is read back from the INI file only for the status message;
                    ' overwriting never changes a record's name.
                    SaveName = FileIO.Ini.GetPrivateProfileStringSs(Section, SaveItem.SaveName, INI_FILE, "")
                Else
                    'キャンセルされた場合
                    StatusLabel1.Text = "上書保存を取り消しました。"
                    Return -1
                End If
        End Select
        ' Marks this record as the one Initialize reloads on the next start.
        FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.LoadData, CStr(SaveNumber), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(SaveItem_App.Section, SaveItem_App.Version, appVersion, INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.AutoRun, CStr(RadioButton_AutoRunOn.Checked), INI_FILE)
        ' The grid's last row is not written. For example, 4 grid rows give RowCount 3 and keys
        ' for rows 0 to 2 only.
        Dim RowCount As Integer = DataGridView1.Rows.Count - 1
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.RowCount, CStr(RowCount), INI_FILE)
        If RowCount >= 1 Then
            For Num As Integer = 0 To RowCount - 1
                With DataGridView1
                    ' Each key gets the row index appended, so one section holds every row's
                    ' values for that key.
                    FileIO.Ini.WritePrivateProfileString(Section, SaveItem.Mode & Num, CStr(.Item(COLUMN_MODE, Num).Value), INI_FILE)
                    FileIO.Ini.WritePrivateProfileString(Section, SaveItem.FindFileName & Num, CStr(.Item(COLUMN_FIND, Num).Value), INI_FILE)
                    FileIO.Ini.WritePrivateProfileString(Section, SaveItem.SourceFolder & Num, CStr(.Item(COLUMN_SOURCE, Num).Value), INI_FILE)
                    FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MoveFolder & Num, CStr(.Item(COLUMN_DESTINATION, Num).Value), INI_FILE)
                    FileIO.Ini.WritePrivateProfileString(Section, SaveItem.SubFolder & Num, CStr(.Item(COLUMN_SUBFIND, Num).Value), INI_FILE)
                    FileIO.Ini.WritePrivateProfileString(Section, SaveItem.Sort & Num, CStr(.Item(COLUMN_SORT, Num).Value), INI_FILE)
                End With
            Next
        End If

        ' If no radio button is checked, ardMode keeps the enum's zero value.
        Dim ardMode As AutoRunMode
        If ard.RadioButton_EveryTime.Checked = True Then
            ardMode = AutoRunMode.EveryTime
        ElseIf ard.RadioButton_Once.Checked = True Then
            ardMode = AutoRunMode.Once
        ElseIf ard.RadioButton_Week.Checked = True Then
            ardMode = AutoRunMode.Week
        ElseIf ard.RadioButton_Month.Checked = True Then
            ardMode = AutoRunMode.Month
        End If
        ' The auto-run mode is written as its integer enum value.
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Mode, CStr(CInt(ardMode)), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Hour, CStr(ard.NumericUpDown_Hour.Value), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Min, CStr(ard.NumericUpDown_Min.Value), INI_FILE)
        ' ToShortDateString uses the current culture, so this value reads back correctly only
        ' under the same date format.
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Day, ard.DateTimePicker.Value.ToShortDateString, INI_FILE)
        ' CStr of a Boolean writes "True" or "False".
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Sun, CStr(ard.CheckBox_Sun.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Mon, CStr(ard.CheckBox_Mon.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Tue, CStr(ard.CheckBox_Tue.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Wed, CStr(ard.CheckBox_Wed.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Thu, CStr(ard.CheckBox_Thu.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Fri, CStr(ard.CheckBox_Fri.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.ARD_Sat, CStr(ard.CheckBox_Sat.Checked), INI_FILE)

        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MOD_MoveRename, CStr(moDialog.CheckBox_MoveRenameOn.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MOD_CopyRename, CStr(moDialog.CheckBox_CopyRenameOn.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MOD_CopyDay, CStr(moDialog.CheckBox_CopyDayOn.Checked), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MOD_DeleteRubbishBin, CStr(moDialog.CheckBox_RubbishBin.Checked), INI_FILE)
        ' Colors are stored as signed ARGB integers from ToArgb.
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MOD_MoveColor, CStr(moDialog.MoveColor.BackColor.ToArgb), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MOD_CopyColor, CStr(moDialog.CopyColor.BackColor.ToArgb), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MOD_DeleteColor, CStr(moDialog.DeleteColor.BackColor.ToArgb), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.MOD_CellWidth_Auto, CStr(moDialog.RadioButton_CellWidthAuto.Checked), INI_FILE)

        ' Row header and column widths are saved whatever the auto-width setting is.
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.CellWidth_Header, CStr(DataGridView1.RowHeadersWidth), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.CellWidth_Mode, CStr(DataGridView1.Columns(COLUMN_MODE).Width), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.CellWidth_Find, CStr(DataGridView1.Columns(COLUMN_FIND).Width), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.CellWidth_Source, CStr(DataGridView1.Columns(COLUMN_SOURCE).Width), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.CellWidth_Folder, CStr(DataGridView1.Columns(COLUMN_DESTINATION).Width), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.CellWidth_SubFind, CStr(DataGridView1.Columns(COLUMN_SUBFIND).Width), INI_FILE)
        FileIO.Ini.WritePrivateProfileString(Section, SaveItem.CellWidth_Sort, CStr(DataGridView1.Columns(COLUMN_SORT).Width), INI_FILE)

        ' The new record's name comes from the input box; the overwritten record's name comes from
        ' the INI file.
        Select Case SaveType
            Case SaveType.NewFile
                StatusLabel1.Text = """" & SaveName & """に新規保存しました。"
            Case SaveType.Overwrite
                StatusLabel1.Text = """" & SaveName & """に上書保存しました。"
        End Select

        ' 0 means the record was written, and -1 (returned earlier) means the user cancelled.
        Return 0
    End Function
    ''' <summary>
    ''' 保存名が新規保存であるか返す。
    ''' </summary>
    ''' <param name="newName">新規保存の場合、合致判定。</param>
    ''' <returns>指定した保存名が新規保存の名前であればTrue、既にある保存名であればFalseを返す。</returns>
    Private Function IsNewSaveNameCheck(newName As String) As Boolean
        ' Uses the same count that DataSave increments, so records 0 to count-1 are the ones
        ' checked.
        Dim SaveCount As Integer = FileIO.Ini.GetPrivateProfileInt(SaveItem_App.Section,
                                                                   SaveItem_App.SaveCount,
                                                                   0,
                                                                   INI_FILE)
        ' A count of 0, or a missing key, means no record exists, so any name is new.
        If SaveCount <= 0 Then
            'SaveCountが0以下の場合、保存されているレコードが存在しない。
            Return True
        Else
            ' Linear scan over every record section. A section without a SaveName key reads as the
            ' empty default, which never equals the trimmed, non-empty names that DataSave passes
            ' in.
            For i As Integer = 0 To SaveCount - 1
                Dim SaveName As String = FileIO.Ini.GetPrivateProfileStringSs(SaveItem.Section & i, SaveItem.SaveName, INI_FILE, "")
                'newNameが指定されたSaveNameと一致していた場合、Falseを返す
                If newName = SaveName Then
                    ' Stops at the first matching record; only an exact string match counts as a
                    ' duplicate.
                    Return False
                End If
            Next
            'レコード数分の走査が終了している場合は、Trueを返す。
            Return True
        End If
    End Function

End Class
