Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button_Run = New System.Windows.Forms.Button()
        Me.GroupBox_AutoRun = New System.Windows.Forms.GroupBox()
        Me.RadioButton_AutoRunOff = New System.Windows.Forms.RadioButton()
        Me.RadioButton_AutoRunOn = New System.Windows.Forms.RadioButton()
        Me.Button_AutoRunSettings = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button_MoveOption = New System.Windows.Forms.Button()
        Me.GroupBox_Save = New System.Windows.Forms.GroupBox()
        Me.ComboBox_SaveName = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_ReadFile = New System.Windows.Forms.Button()
        Me.Button_DeleteFile = New System.Windows.Forms.Button()
        Me.Button_OverwriteSave = New System.Windows.Forms.Button()
        Me.Button_NewFile = New System.Windows.Forms.Button()
        Me.Button_End = New System.Windows.Forms.Button()
        Me.Button_LogDelete = New System.Windows.Forms.Button()
        Me.Button_ErrLog = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.MoveMode = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.FindFileName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceFolder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DestinationFolder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubFolderFind = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Sort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer_AutoRun = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip_TaskTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TaskTrayMenu_FormShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaskTrayMenu_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label_Version = New System.Windows.Forms.Label()
        Me.ContextMenuStrip_Row = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_RowInsert1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_RowDelete1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Cut3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Copy3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Paste3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_CellDataDelete3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip_Cell = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.行の操作RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_RowInsert2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_RowDelete2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ソートSToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortS1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortO1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Cut1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Copy1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Paste1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_CellDataDelete1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip_ColSort = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ソートSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortS2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortO2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_RunningNo1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip_Col = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ソートSToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortS3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortO3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_RunningInfo = New System.Windows.Forms.Panel()
        Me.Button_RICancel = New System.Windows.Forms.Button()
        Me.ProgressBar_RI = New System.Windows.Forms.ProgressBar()
        Me.Label_RIPath = New System.Windows.Forms.Label()
        Me.Label_RIProgress = New System.Windows.Forms.Label()
        Me.Label_RIMode = New System.Windows.Forms.Label()
        Me.ContextMenuStrip_CellSort = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.行の操作RToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_RowInsert3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_RowDelete3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ソートSToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortS4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortO4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_RunningNo2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Cut2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Copy2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Paste2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_CellDataDelete2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_Undo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Redo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Cut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Copy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Paste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_DataDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_RowInsert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_RowDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_RowUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_RowDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_RunningNo = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox_AutoRun.SuspendLayout()
        Me.GroupBox_Save.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_TaskTray.SuspendLayout()
        Me.ContextMenuStrip_Row.SuspendLayout()
        Me.ContextMenuStrip_Cell.SuspendLayout()
        Me.ContextMenuStrip_ColSort.SuspendLayout()
        Me.ContextMenuStrip_Col.SuspendLayout()
        Me.Panel_RunningInfo.SuspendLayout()
        Me.ContextMenuStrip_CellSort.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Run
        '
        Me.Button_Run.AccessibleDescription = ""
        Me.Button_Run.AccessibleName = ""
        Me.Button_Run.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_Run.Location = New System.Drawing.Point(12, 12)
        Me.Button_Run.Name = "Button_Run"
        Me.Button_Run.Size = New System.Drawing.Size(75, 45)
        Me.Button_Run.TabIndex = 0
        Me.Button_Run.Text = "実行"
        Me.ToolTip1.SetToolTip(Me.Button_Run, "Run - 直ちに実行します")
        Me.Button_Run.UseVisualStyleBackColor = True
        '
        'GroupBox_AutoRun
        '
        Me.GroupBox_AutoRun.Controls.Add(Me.RadioButton_AutoRunOff)
        Me.GroupBox_AutoRun.Controls.Add(Me.RadioButton_AutoRunOn)
        Me.GroupBox_AutoRun.Location = New System.Drawing.Point(94, 13)
        Me.GroupBox_AutoRun.Name = "GroupBox_AutoRun"
        Me.GroupBox_AutoRun.Size = New System.Drawing.Size(115, 44)
        Me.GroupBox_AutoRun.TabIndex = 1
        Me.GroupBox_AutoRun.TabStop = False
        Me.GroupBox_AutoRun.Text = "自動実行"
        Me.ToolTip1.SetToolTip(Me.GroupBox_AutoRun, "AutoRun")
        '
        'RadioButton_AutoRunOff
        '
        Me.RadioButton_AutoRunOff.AutoCheck = False
        Me.RadioButton_AutoRunOff.AutoSize = True
        Me.RadioButton_AutoRunOff.Checked = True
        Me.RadioButton_AutoRunOff.Location = New System.Drawing.Point(59, 18)
        Me.RadioButton_AutoRunOff.Name = "RadioButton_AutoRunOff"
        Me.RadioButton_AutoRunOff.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton_AutoRunOff.TabIndex = 2
        Me.RadioButton_AutoRunOff.TabStop = True
        Me.RadioButton_AutoRunOff.Text = "無効"
        Me.ToolTip1.SetToolTip(Me.RadioButton_AutoRunOff, "Unavailable - 自動実行を無効にします")
        Me.RadioButton_AutoRunOff.UseVisualStyleBackColor = True
        '
        'RadioButton_AutoRunOn
        '
        Me.RadioButton_AutoRunOn.AutoCheck = False
        Me.RadioButton_AutoRunOn.AutoSize = True
        Me.RadioButton_AutoRunOn.Location = New System.Drawing.Point(6, 18)
        Me.RadioButton_AutoRunOn.Name = "RadioButton_AutoRunOn"
        Me.RadioButton_AutoRunOn.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton_AutoRunOn.TabIndex = 1
        Me.RadioButton_AutoRunOn.TabStop = True
        Me.RadioButton_AutoRunOn.Text = "有効"
        Me.ToolTip1.SetToolTip(Me.RadioButton_AutoRunOn, "Available - 自動実行を有効にします")
        Me.RadioButton_AutoRunOn.UseVisualStyleBackColor = True
        '
        'Button_AutoRunSettings
        '
        Me.Button_AutoRunSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_AutoRunSettings.Location = New System.Drawing.Point(12, 240)
        Me.Button_AutoRunSettings.Name = "Button_AutoRunSettings"
        Me.Button_AutoRunSettings.Size = New System.Drawing.Size(90, 23)
        Me.Button_AutoRunSettings.TabIndex = 9
        Me.Button_AutoRunSettings.Text = "自動設定..."
        Me.ToolTip1.SetToolTip(Me.Button_AutoRunSettings, "AutoRunSettings - 自動実行設定ダイアログを開きます")
        Me.Button_AutoRunSettings.UseVisualStyleBackColor = True
        '
        'Button_MoveOption
        '
        Me.Button_MoveOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_MoveOption.Location = New System.Drawing.Point(108, 240)
        Me.Button_MoveOption.Name = "Button_MoveOption"
        Me.Button_MoveOption.Size = New System.Drawing.Size(90, 23)
        Me.Button_MoveOption.TabIndex = 10
        Me.Button_MoveOption.Text = "オプション..."
        Me.ToolTip1.SetToolTip(Me.Button_MoveOption, "Option - 各モードの詳細な動作設定を行えます。")
        Me.Button_MoveOption.UseVisualStyleBackColor = True
        '
        'GroupBox_Save
        '
        Me.GroupBox_Save.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Save.Controls.Add(Me.ComboBox_SaveName)
        Me.GroupBox_Save.Controls.Add(Me.Label2)
        Me.GroupBox_Save.Controls.Add(Me.Button_ReadFile)
        Me.GroupBox_Save.Controls.Add(Me.Button_DeleteFile)
        Me.GroupBox_Save.Controls.Add(Me.Button_OverwriteSave)
        Me.GroupBox_Save.Controls.Add(Me.Button_NewFile)
        Me.GroupBox_Save.Location = New System.Drawing.Point(215, 13)
        Me.GroupBox_Save.Name = "GroupBox_Save"
        Me.GroupBox_Save.Size = New System.Drawing.Size(466, 44)
        Me.GroupBox_Save.TabIndex = 7
        Me.GroupBox_Save.TabStop = False
        Me.GroupBox_Save.Text = "保存"
        Me.ToolTip1.SetToolTip(Me.GroupBox_Save, "Save - 各設定を保存したり読み込んだりする項目です")
        '
        'ComboBox_SaveName
        '
        Me.ComboBox_SaveName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_SaveName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_SaveName.FormattingEnabled = True
        Me.ComboBox_SaveName.Location = New System.Drawing.Point(53, 17)
        Me.ComboBox_SaveName.Name = "ComboBox_SaveName"
        Me.ComboBox_SaveName.Size = New System.Drawing.Size(188, 20)
        Me.ComboBox_SaveName.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "保存名"
        Me.ToolTip1.SetToolTip(Me.Label2, "SaveName")
        '
        'Button_ReadFile
        '
        Me.Button_ReadFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_ReadFile.Location = New System.Drawing.Point(411, 15)
        Me.Button_ReadFile.Name = "Button_ReadFile"
        Me.Button_ReadFile.Size = New System.Drawing.Size(49, 23)
        Me.Button_ReadFile.TabIndex = 7
        Me.Button_ReadFile.Text = "読込..."
        Me.ToolTip1.SetToolTip(Me.Button_ReadFile, "ReadFile - 「保存名」を読み込みます")
        Me.Button_ReadFile.UseVisualStyleBackColor = True
        '
        'Button_DeleteFile
        '
        Me.Button_DeleteFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_DeleteFile.Location = New System.Drawing.Point(356, 15)
        Me.Button_DeleteFile.Name = "Button_DeleteFile"
        Me.Button_DeleteFile.Size = New System.Drawing.Size(49, 23)
        Me.Button_DeleteFile.TabIndex = 6
        Me.Button_DeleteFile.Text = "削除..."
        Me.ToolTip1.SetToolTip(Me.Button_DeleteFile, "DeleteFile - 「保存名」を削除します")
        Me.Button_DeleteFile.UseVisualStyleBackColor = True
        '
        'Button_OverwriteSave
        '
        Me.Button_OverwriteSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OverwriteSave.Location = New System.Drawing.Point(301, 15)
        Me.Button_OverwriteSave.Name = "Button_OverwriteSave"
        Me.Button_OverwriteSave.Size = New System.Drawing.Size(49, 23)
        Me.Button_OverwriteSave.TabIndex = 5
        Me.Button_OverwriteSave.Text = "上書..."
        Me.ToolTip1.SetToolTip(Me.Button_OverwriteSave, "OverwriteSave - 全ての設定を「保存名」に上書き保存します")
        Me.Button_OverwriteSave.UseVisualStyleBackColor = True
        '
        'Button_NewFile
        '
        Me.Button_NewFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_NewFile.Location = New System.Drawing.Point(247, 15)
        Me.Button_NewFile.Name = "Button_NewFile"
        Me.Button_NewFile.Size = New System.Drawing.Size(49, 23)
        Me.Button_NewFile.TabIndex = 4
        Me.Button_NewFile.Text = "新規..."
        Me.ToolTip1.SetToolTip(Me.Button_NewFile, "NewFile - 全ての設定を新規保存します")
        Me.Button_NewFile.UseVisualStyleBackColor = True
        '
        'Button_End
        '
        Me.Button_End.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_End.Location = New System.Drawing.Point(606, 240)
        Me.Button_End.Name = "Button_End"
        Me.Button_End.Size = New System.Drawing.Size(75, 23)
        Me.Button_End.TabIndex = 13
        Me.Button_End.Text = "終了"
        Me.ToolTip1.SetToolTip(Me.Button_End, "End - アプリケーションを終了します")
        Me.Button_End.UseVisualStyleBackColor = True
        '
        'Button_LogDelete
        '
        Me.Button_LogDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_LogDelete.Location = New System.Drawing.Point(300, 240)
        Me.Button_LogDelete.Name = "Button_LogDelete"
        Me.Button_LogDelete.Size = New System.Drawing.Size(90, 23)
        Me.Button_LogDelete.TabIndex = 12
        Me.Button_LogDelete.Text = "ログ削除"
        Me.ToolTip1.SetToolTip(Me.Button_LogDelete, "LogDelete - エラーログを削除します。")
        Me.Button_LogDelete.UseVisualStyleBackColor = True
        '
        'Button_ErrLog
        '
        Me.Button_ErrLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_ErrLog.Location = New System.Drawing.Point(204, 240)
        Me.Button_ErrLog.Name = "Button_ErrLog"
        Me.Button_ErrLog.Size = New System.Drawing.Size(90, 23)
        Me.Button_ErrLog.TabIndex = 11
        Me.Button_ErrLog.Text = "エラーログ..."
        Me.ToolTip1.SetToolTip(Me.Button_ErrLog, "ErrorLog - エラーログを開きます。")
        Me.Button_ErrLog.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MoveMode, Me.FindFileName, Me.SourceFolder, Me.DestinationFolder, Me.SubFolderFind, Me.Sort})
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.Location = New System.Drawing.Point(12, 88)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(669, 146)
        Me.DataGridView1.TabIndex = 8
        '
        'MoveMode
        '
        Me.MoveMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MoveMode.HeaderText = "ﾓｰﾄﾞ"
        Me.MoveMode.MinimumWidth = 54
        Me.MoveMode.Name = "MoveMode"
        Me.MoveMode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.MoveMode.Text = ""
        Me.MoveMode.ToolTipText = "Mode - クリックする毎に「移動」「コピー」「削除」の動作に切り替えることが出来ます"
        Me.MoveMode.Width = 54
        '
        'FindFileName
        '
        Me.FindFileName.HeaderText = "検索ﾌｧｲﾙ名"
        Me.FindFileName.MinimumWidth = 100
        Me.FindFileName.Name = "FindFileName"
        Me.FindFileName.ToolTipText = "FindFileName - 対象にするファイルの検索条件を指定します"
        '
        'SourceFolder
        '
        Me.SourceFolder.HeaderText = "移動元ﾌｫﾙﾀﾞ(検索対象)"
        Me.SourceFolder.MinimumWidth = 170
        Me.SourceFolder.Name = "SourceFolder"
        Me.SourceFolder.ToolTipText = "SourceFolder - ファイルの操作対象となるフォルダを指定します"
        Me.SourceFolder.Width = 170
        '
        'DestinationFolder
        '
        Me.DestinationFolder.HeaderText = "移動先ﾌｫﾙﾀﾞ"
        Me.DestinationFolder.MinimumWidth = 170
        Me.DestinationFolder.Name = "DestinationFolder"
        Me.DestinationFolder.ToolTipText = "DestinationFolder - 移動やコピー先となるフォルダを指定します"
        Me.DestinationFolder.Width = 170
        '
        'SubFolderFind
        '
        Me.SubFolderFind.HeaderText = "ｻﾌﾞﾌｫﾙﾀﾞの検索"
        Me.SubFolderFind.MinimumWidth = 81
        Me.SubFolderFind.Name = "SubFolderFind"
        Me.SubFolderFind.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SubFolderFind.ToolTipText = "SubFolderFind - サブフォルダを検索対象に含めるか指定します"
        Me.SubFolderFind.Width = 81
        '
        'Sort
        '
        Me.Sort.HeaderText = "ｿｰﾄ"
        Me.Sort.MinimumWidth = 50
        Me.Sort.Name = "Sort"
        Me.Sort.ToolTipText = "Sort - ソート用に自由に文字を入力出来ます。(実行時、上の行から順に処理します)"
        Me.Sort.Width = 51
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 266)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(693, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel1
        '
        Me.StatusLabel1.Name = "StatusLabel1"
        Me.StatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'Timer_AutoRun
        '
        Me.Timer_AutoRun.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip_TaskTray
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "SolnoLix"
        '
        'ContextMenuStrip_TaskTray
        '
        Me.ContextMenuStrip_TaskTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TaskTrayMenu_FormShow, Me.TaskTrayMenu_End})
        Me.ContextMenuStrip_TaskTray.Name = "ContextMenuStrip_TaskTray"
        Me.ContextMenuStrip_TaskTray.Size = New System.Drawing.Size(190, 48)
        '
        'TaskTrayMenu_FormShow
        '
        Me.TaskTrayMenu_FormShow.Name = "TaskTrayMenu_FormShow"
        Me.TaskTrayMenu_FormShow.Size = New System.Drawing.Size(189, 22)
        Me.TaskTrayMenu_FormShow.Text = "SolnoLixを表示する"
        '
        'TaskTrayMenu_End
        '
        Me.TaskTrayMenu_End.Name = "TaskTrayMenu_End"
        Me.TaskTrayMenu_End.Size = New System.Drawing.Size(189, 22)
        Me.TaskTrayMenu_End.Text = "終了"
        '
        'Label_Version
        '
        Me.Label_Version.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Version.Font = New System.Drawing.Font("MS UI Gothic", 8.5!)
        Me.Label_Version.Location = New System.Drawing.Point(516, 2)
        Me.Label_Version.Name = "Label_Version"
        Me.Label_Version.Size = New System.Drawing.Size(165, 14)
        Me.Label_Version.TabIndex = 14
        Me.Label_Version.Text = "バージョン"
        Me.Label_Version.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ContextMenuStrip_Row
        '
        Me.ContextMenuStrip_Row.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_RowInsert1, Me.ToolStripMenuItem_RowDelete1, Me.ToolStripSeparator1, Me.ToolStripMenuItem_Cut3, Me.ToolStripMenuItem_Copy3, Me.ToolStripMenuItem_Paste3, Me.ToolStripMenuItem_CellDataDelete3})
        Me.ContextMenuStrip_Row.Name = "ContextMenuStrip_Row"
        Me.ContextMenuStrip_Row.Size = New System.Drawing.Size(171, 142)
        '
        'ToolStripMenuItem_RowInsert1
        '
        Me.ToolStripMenuItem_RowInsert1.Name = "ToolStripMenuItem_RowInsert1"
        Me.ToolStripMenuItem_RowInsert1.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_RowInsert1.Text = "行の挿入(&I)"
        '
        'ToolStripMenuItem_RowDelete1
        '
        Me.ToolStripMenuItem_RowDelete1.Name = "ToolStripMenuItem_RowDelete1"
        Me.ToolStripMenuItem_RowDelete1.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_RowDelete1.Text = "行の削除(&D)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'ToolStripMenuItem_Cut3
        '
        Me.ToolStripMenuItem_Cut3.Name = "ToolStripMenuItem_Cut3"
        Me.ToolStripMenuItem_Cut3.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_Cut3.Text = "切り取り(&T)"
        '
        'ToolStripMenuItem_Copy3
        '
        Me.ToolStripMenuItem_Copy3.Name = "ToolStripMenuItem_Copy3"
        Me.ToolStripMenuItem_Copy3.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_Copy3.Text = "コピー(&C)"
        '
        'ToolStripMenuItem_Paste3
        '
        Me.ToolStripMenuItem_Paste3.Name = "ToolStripMenuItem_Paste3"
        Me.ToolStripMenuItem_Paste3.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_Paste3.Text = "貼り付け(&P)"
        '
        'ToolStripMenuItem_CellDataDelete3
        '
        Me.ToolStripMenuItem_CellDataDelete3.Name = "ToolStripMenuItem_CellDataDelete3"
        Me.ToolStripMenuItem_CellDataDelete3.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_CellDataDelete3.Text = "セルデータの削除(&D)"
        '
        'ContextMenuStrip_Cell
        '
        Me.ContextMenuStrip_Cell.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.行の操作RToolStripMenuItem, Me.ソートSToolStripMenuItem1, Me.ToolStripSeparator2, Me.ToolStripMenuItem_Cut1, Me.ToolStripMenuItem_Copy1, Me.ToolStripMenuItem_Paste1, Me.ToolStripMenuItem_CellDataDelete1})
        Me.ContextMenuStrip_Cell.Name = "ContextMenuStrip_Cell"
        Me.ContextMenuStrip_Cell.Size = New System.Drawing.Size(171, 142)
        '
        '行の操作RToolStripMenuItem
        '
        Me.行の操作RToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_RowInsert2, Me.ToolStripMenuItem_RowDelete2})
        Me.行の操作RToolStripMenuItem.Name = "行の操作RToolStripMenuItem"
        Me.行の操作RToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.行の操作RToolStripMenuItem.Text = "行の操作(&R)"
        '
        'ToolStripMenuItem_RowInsert2
        '
        Me.ToolStripMenuItem_RowInsert2.Name = "ToolStripMenuItem_RowInsert2"
        Me.ToolStripMenuItem_RowInsert2.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem_RowInsert2.Text = "行の挿入(&I)"
        '
        'ToolStripMenuItem_RowDelete2
        '
        Me.ToolStripMenuItem_RowDelete2.Name = "ToolStripMenuItem_RowDelete2"
        Me.ToolStripMenuItem_RowDelete2.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem_RowDelete2.Text = "行の削除(&D)"
        '
        'ソートSToolStripMenuItem1
        '
        Me.ソートSToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_SortS1, Me.ToolStripMenuItem_SortO1})
        Me.ソートSToolStripMenuItem1.Name = "ソートSToolStripMenuItem1"
        Me.ソートSToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        Me.ソートSToolStripMenuItem1.Text = "ソート(&S)"
        '
        'ToolStripMenuItem_SortS1
        '
        Me.ToolStripMenuItem_SortS1.Name = "ToolStripMenuItem_SortS1"
        Me.ToolStripMenuItem_SortS1.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem_SortS1.Text = "昇順で並び替え(&S)"
        '
        'ToolStripMenuItem_SortO1
        '
        Me.ToolStripMenuItem_SortO1.Name = "ToolStripMenuItem_SortO1"
        Me.ToolStripMenuItem_SortO1.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem_SortO1.Text = "降順で並び替え(&O)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(167, 6)
        '
        'ToolStripMenuItem_Cut1
        '
        Me.ToolStripMenuItem_Cut1.Name = "ToolStripMenuItem_Cut1"
        Me.ToolStripMenuItem_Cut1.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_Cut1.Text = "切り取り(&T)"
        '
        'ToolStripMenuItem_Copy1
        '
        Me.ToolStripMenuItem_Copy1.Name = "ToolStripMenuItem_Copy1"
        Me.ToolStripMenuItem_Copy1.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_Copy1.Text = "コピー(&C)"
        '
        'ToolStripMenuItem_Paste1
        '
        Me.ToolStripMenuItem_Paste1.Name = "ToolStripMenuItem_Paste1"
        Me.ToolStripMenuItem_Paste1.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_Paste1.Text = "貼り付け(&P)"
        '
        'ToolStripMenuItem_CellDataDelete1
        '
        Me.ToolStripMenuItem_CellDataDelete1.Name = "ToolStripMenuItem_CellDataDelete1"
        Me.ToolStripMenuItem_CellDataDelete1.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem_CellDataDelete1.Text = "セルデータの削除(&D)"
        '
        'ContextMenuStrip_ColSort
        '
        Me.ContextMenuStrip_ColSort.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ソートSToolStripMenuItem, Me.ToolStripMenuItem_RunningNo1})
        Me.ContextMenuStrip_ColSort.Name = "ContextMenuStrip_ColSort"
        Me.ContextMenuStrip_ColSort.Size = New System.Drawing.Size(186, 48)
        '
        'ソートSToolStripMenuItem
        '
        Me.ソートSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_SortS2, Me.ToolStripMenuItem_SortO2})
        Me.ソートSToolStripMenuItem.Name = "ソートSToolStripMenuItem"
        Me.ソートSToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ソートSToolStripMenuItem.Text = "ソート(&S)"
        '
        'ToolStripMenuItem_SortS2
        '
        Me.ToolStripMenuItem_SortS2.Name = "ToolStripMenuItem_SortS2"
        Me.ToolStripMenuItem_SortS2.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem_SortS2.Text = "昇順で並び替え(&S)"
        '
        'ToolStripMenuItem_SortO2
        '
        Me.ToolStripMenuItem_SortO2.Name = "ToolStripMenuItem_SortO2"
        Me.ToolStripMenuItem_SortO2.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem_SortO2.Text = "降順で並び替え(&O)"
        '
        'ToolStripMenuItem_RunningNo1
        '
        Me.ToolStripMenuItem_RunningNo1.Name = "ToolStripMenuItem_RunningNo1"
        Me.ToolStripMenuItem_RunningNo1.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem_RunningNo1.Text = "通し番号を付与する(&R)"
        '
        'ContextMenuStrip_Col
        '
        Me.ContextMenuStrip_Col.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ソートSToolStripMenuItem2})
        Me.ContextMenuStrip_Col.Name = "ContextMenuStrip_Col"
        Me.ContextMenuStrip_Col.Size = New System.Drawing.Size(114, 26)
        '
        'ソートSToolStripMenuItem2
        '
        Me.ソートSToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_SortS3, Me.ToolStripMenuItem_SortO3})
        Me.ソートSToolStripMenuItem2.Name = "ソートSToolStripMenuItem2"
        Me.ソートSToolStripMenuItem2.Size = New System.Drawing.Size(113, 22)
        Me.ソートSToolStripMenuItem2.Text = "ソート(&S)"
        '
        'ToolStripMenuItem_SortS3
        '
        Me.ToolStripMenuItem_SortS3.Name = "ToolStripMenuItem_SortS3"
        Me.ToolStripMenuItem_SortS3.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem_SortS3.Text = "昇順で並び替え(&S)"
        '
        'ToolStripMenuItem_SortO3
        '
        Me.ToolStripMenuItem_SortO3.Name = "ToolStripMenuItem_SortO3"
        Me.ToolStripMenuItem_SortO3.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem_SortO3.Text = "降順で並び替え(&O)"
        '
        'Panel_RunningInfo
        '
        Me.Panel_RunningInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_RunningInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_RunningInfo.Controls.Add(Me.Button_RICancel)
        Me.Panel_RunningInfo.Controls.Add(Me.ProgressBar_RI)
        Me.Panel_RunningInfo.Controls.Add(Me.Label_RIPath)
        Me.Panel_RunningInfo.Controls.Add(Me.Label_RIProgress)
        Me.Panel_RunningInfo.Controls.Add(Me.Label_RIMode)
        Me.Panel_RunningInfo.Location = New System.Drawing.Point(183, 95)
        Me.Panel_RunningInfo.Name = "Panel_RunningInfo"
        Me.Panel_RunningInfo.Size = New System.Drawing.Size(327, 99)
        Me.Panel_RunningInfo.TabIndex = 16
        Me.Panel_RunningInfo.Visible = False
        '
        'Button_RICancel
        '
        Me.Button_RICancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_RICancel.Location = New System.Drawing.Point(239, 66)
        Me.Button_RICancel.Name = "Button_RICancel"
        Me.Button_RICancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_RICancel.TabIndex = 2
        Me.Button_RICancel.Text = "キャンセル"
        Me.Button_RICancel.UseVisualStyleBackColor = True
        '
        'ProgressBar_RI
        '
        Me.ProgressBar_RI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar_RI.Location = New System.Drawing.Point(14, 41)
        Me.ProgressBar_RI.Name = "ProgressBar_RI"
        Me.ProgressBar_RI.Size = New System.Drawing.Size(300, 19)
        Me.ProgressBar_RI.TabIndex = 1
        '
        'Label_RIPath
        '
        Me.Label_RIPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_RIPath.AutoEllipsis = True
        Me.Label_RIPath.Location = New System.Drawing.Point(12, 25)
        Me.Label_RIPath.Name = "Label_RIPath"
        Me.Label_RIPath.Size = New System.Drawing.Size(300, 12)
        Me.Label_RIPath.TabIndex = 0
        Me.Label_RIPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_RIProgress
        '
        Me.Label_RIProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_RIProgress.AutoSize = True
        Me.Label_RIProgress.Location = New System.Drawing.Point(275, 10)
        Me.Label_RIProgress.Name = "Label_RIProgress"
        Me.Label_RIProgress.Size = New System.Drawing.Size(37, 12)
        Me.Label_RIProgress.TabIndex = 0
        Me.Label_RIProgress.Text = "(1/10)"
        '
        'Label_RIMode
        '
        Me.Label_RIMode.AutoEllipsis = True
        Me.Label_RIMode.Location = New System.Drawing.Point(12, 10)
        Me.Label_RIMode.Name = "Label_RIMode"
        Me.Label_RIMode.Size = New System.Drawing.Size(257, 12)
        Me.Label_RIMode.TabIndex = 0
        Me.Label_RIMode.Text = "処理内容"
        '
        'ContextMenuStrip_CellSort
        '
        Me.ContextMenuStrip_CellSort.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.行の操作RToolStripMenuItem1, Me.ソートSToolStripMenuItem3, Me.ToolStripMenuItem_RunningNo2, Me.ToolStripSeparator3, Me.ToolStripMenuItem_Cut2, Me.ToolStripMenuItem_Copy2, Me.ToolStripMenuItem_Paste2, Me.ToolStripMenuItem_CellDataDelete2})
        Me.ContextMenuStrip_CellSort.Name = "ContextMenuStrip_CellSort"
        Me.ContextMenuStrip_CellSort.Size = New System.Drawing.Size(186, 164)
        '
        '行の操作RToolStripMenuItem1
        '
        Me.行の操作RToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_RowInsert3, Me.ToolStripMenuItem_RowDelete3})
        Me.行の操作RToolStripMenuItem1.Name = "行の操作RToolStripMenuItem1"
        Me.行の操作RToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.行の操作RToolStripMenuItem1.Text = "行の操作(&R)"
        '
        'ToolStripMenuItem_RowInsert3
        '
        Me.ToolStripMenuItem_RowInsert3.Name = "ToolStripMenuItem_RowInsert3"
        Me.ToolStripMenuItem_RowInsert3.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem_RowInsert3.Text = "行の挿入(&I)"
        '
        'ToolStripMenuItem_RowDelete3
        '
        Me.ToolStripMenuItem_RowDelete3.Name = "ToolStripMenuItem_RowDelete3"
        Me.ToolStripMenuItem_RowDelete3.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem_RowDelete3.Text = "行の削除(&D)"
        '
        'ソートSToolStripMenuItem3
        '
        Me.ソートSToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_SortS4, Me.ToolStripMenuItem_SortO4})
        Me.ソートSToolStripMenuItem3.Name = "ソートSToolStripMenuItem3"
        Me.ソートSToolStripMenuItem3.Size = New System.Drawing.Size(185, 22)
        Me.ソートSToolStripMenuItem3.Text = "ソート(&S)"
        '
        'ToolStripMenuItem_SortS4
        '
        Me.ToolStripMenuItem_SortS4.Name = "ToolStripMenuItem_SortS4"
        Me.ToolStripMenuItem_SortS4.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem_SortS4.Text = "昇順で並び替え(&S)"
        '
        'ToolStripMenuItem_SortO4
        '
        Me.ToolStripMenuItem_SortO4.Name = "ToolStripMenuItem_SortO4"
        Me.ToolStripMenuItem_SortO4.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItem_SortO4.Text = "降順で並び替え(&O)"
        '
        'ToolStripMenuItem_RunningNo2
        '
        Me.ToolStripMenuItem_RunningNo2.Name = "ToolStripMenuItem_RunningNo2"
        Me.ToolStripMenuItem_RunningNo2.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem_RunningNo2.Text = "通し番号を付与する(&R)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(182, 6)
        '
        'ToolStripMenuItem_Cut2
        '
        Me.ToolStripMenuItem_Cut2.Name = "ToolStripMenuItem_Cut2"
        Me.ToolStripMenuItem_Cut2.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem_Cut2.Text = "切り取り(&T)"
        '
        'ToolStripMenuItem_Copy2
        '
        Me.ToolStripMenuItem_Copy2.Name = "ToolStripMenuItem_Copy2"
        Me.ToolStripMenuItem_Copy2.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem_Copy2.Text = "コピー(&C)"
        '
        'ToolStripMenuItem_Paste2
        '
        Me.ToolStripMenuItem_Paste2.Name = "ToolStripMenuItem_Paste2"
        Me.ToolStripMenuItem_Paste2.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem_Paste2.Text = "貼り付け(&P)"
        '
        'ToolStripMenuItem_CellDataDelete2
        '
        Me.ToolStripMenuItem_CellDataDelete2.Name = "ToolStripMenuItem_CellDataDelete2"
        Me.ToolStripMenuItem_CellDataDelete2.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem_CellDataDelete2.Text = "セルデータの削除(&D)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_Undo, Me.ToolStripButton_Redo, Me.ToolStripSeparator4, Me.ToolStripButton_Cut, Me.ToolStripButton_Copy, Me.ToolStripButton_Paste, Me.ToolStripButton_DataDelete, Me.ToolStripSeparator5, Me.ToolStripButton_RowInsert, Me.ToolStripButton_RowDelete, Me.ToolStripButton_RowUp, Me.ToolStripButton_RowDown, Me.ToolStripSeparator6, Me.ToolStripButton_RunningNo})
        Me.ToolStrip1.Location = New System.Drawing.Point(12, 60)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(579, 25)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton_Undo
        '
        Me.ToolStripButton_Undo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Undo.Image = My.Resources.Resources.Undo_16x
        Me.ToolStripButton_Undo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Undo.Name = "ToolStripButton_Undo"
        Me.ToolStripButton_Undo.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Undo.Text = "元に戻す"
        Me.ToolStripButton_Undo.ToolTipText = "元に戻す(Ctrl+Z)"
        '
        'ToolStripButton_Redo
        '
        Me.ToolStripButton_Redo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Redo.Image = My.Resources.Resources.Redo_16x
        Me.ToolStripButton_Redo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Redo.Name = "ToolStripButton_Redo"
        Me.ToolStripButton_Redo.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Redo.Text = "やり直し"
        Me.ToolStripButton_Redo.ToolTipText = "やり直し(Ctrl+Y)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_Cut
        '
        Me.ToolStripButton_Cut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Cut.Image = My.Resources.Resources.Cut_16x
        Me.ToolStripButton_Cut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Cut.Name = "ToolStripButton_Cut"
        Me.ToolStripButton_Cut.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Cut.Text = "切り取り"
        Me.ToolStripButton_Cut.ToolTipText = "切り取り(Ctrl+X)"
        '
        'ToolStripButton_Copy
        '
        Me.ToolStripButton_Copy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Copy.Image = My.Resources.Resources.Copy_16x
        Me.ToolStripButton_Copy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Copy.Name = "ToolStripButton_Copy"
        Me.ToolStripButton_Copy.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Copy.Text = "コピー"
        Me.ToolStripButton_Copy.ToolTipText = "コピー(Ctrl+C)"
        '
        'ToolStripButton_Paste
        '
        Me.ToolStripButton_Paste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Paste.Image = My.Resources.Resources.Paste_16x
        Me.ToolStripButton_Paste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Paste.Name = "ToolStripButton_Paste"
        Me.ToolStripButton_Paste.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Paste.Text = "貼り付け"
        Me.ToolStripButton_Paste.ToolTipText = "貼り付け(Ctrl+V)"
        '
        'ToolStripButton_DataDelete
        '
        Me.ToolStripButton_DataDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_DataDelete.Image = My.Resources.Resources.Cancel_16x
        Me.ToolStripButton_DataDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_DataDelete.Name = "ToolStripButton_DataDelete"
        Me.ToolStripButton_DataDelete.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_DataDelete.Text = "セルデータの削除"
        Me.ToolStripButton_DataDelete.ToolTipText = "セルデータの削除(Delete)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_RowInsert
        '
        Me.ToolStripButton_RowInsert.Image = My.Resources.Resources.AddRow_16x
        Me.ToolStripButton_RowInsert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RowInsert.Name = "ToolStripButton_RowInsert"
        Me.ToolStripButton_RowInsert.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButton_RowInsert.Text = "行の挿入"
        '
        'ToolStripButton_RowDelete
        '
        Me.ToolStripButton_RowDelete.Image = My.Resources.Resources.DeleteTableRow_16x
        Me.ToolStripButton_RowDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RowDelete.Name = "ToolStripButton_RowDelete"
        Me.ToolStripButton_RowDelete.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButton_RowDelete.Text = "行の削除"
        '
        'ToolStripButton_RowUp
        '
        Me.ToolStripButton_RowUp.Image = My.Resources.Resources.Upload_16x
        Me.ToolStripButton_RowUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RowUp.Name = "ToolStripButton_RowUp"
        Me.ToolStripButton_RowUp.Size = New System.Drawing.Size(72, 22)
        Me.ToolStripButton_RowUp.Text = "上に移動"
        '
        'ToolStripButton_RowDown
        '
        Me.ToolStripButton_RowDown.Image = My.Resources.Resources.Download_16x
        Me.ToolStripButton_RowDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RowDown.Name = "ToolStripButton_RowDown"
        Me.ToolStripButton_RowDown.Size = New System.Drawing.Size(72, 22)
        Me.ToolStripButton_RowDown.Text = "下に移動"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_RunningNo
        '
        Me.ToolStripButton_RunningNo.Image = My.Resources.Resources.DomainType_16x
        Me.ToolStripButton_RunningNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RunningNo.Name = "ToolStripButton_RunningNo"
        Me.ToolStripButton_RunningNo.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripButton_RunningNo.Text = "ソート列に連番を付与"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(693, 288)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel_RunningInfo)
        Me.Controls.Add(Me.Label_Version)
        Me.Controls.Add(Me.Button_AutoRunSettings)
        Me.Controls.Add(Me.Button_ErrLog)
        Me.Controls.Add(Me.Button_LogDelete)
        Me.Controls.Add(Me.Button_MoveOption)
        Me.Controls.Add(Me.Button_End)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox_Save)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox_AutoRun)
        Me.Controls.Add(Me.Button_Run)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(709, 327)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SolnoLix"
        Me.GroupBox_AutoRun.ResumeLayout(False)
        Me.GroupBox_AutoRun.PerformLayout()
        Me.GroupBox_Save.ResumeLayout(False)
        Me.GroupBox_Save.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_TaskTray.ResumeLayout(False)
        Me.ContextMenuStrip_Row.ResumeLayout(False)
        Me.ContextMenuStrip_Cell.ResumeLayout(False)
        Me.ContextMenuStrip_ColSort.ResumeLayout(False)
        Me.ContextMenuStrip_Col.ResumeLayout(False)
        Me.Panel_RunningInfo.ResumeLayout(False)
        Me.Panel_RunningInfo.PerformLayout()
        Me.ContextMenuStrip_CellSort.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
