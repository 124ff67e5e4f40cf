<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MoveOptionDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
            Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_MoveRenameOn = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_CopyRenameOn = New System.Windows.Forms.CheckBox()
        Me.CheckBox_CopyDayOn = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_RubbishBin = New System.Windows.Forms.CheckBox()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox_CellWidth = New System.Windows.Forms.GroupBox()
        Me.RadioButton_CellWidthManual = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CellWidthAuto = New System.Windows.Forms.RadioButton()
        Me.GroupBox_ModeColor = New System.Windows.Forms.GroupBox()
        Me.Button_ModeColorDef = New System.Windows.Forms.Button()
        Me.DeleteColor = New System.Windows.Forms.PictureBox()
        Me.CopyColor = New System.Windows.Forms.PictureBox()
        Me.MoveColor = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox_CellWidth.SuspendLayout()
        Me.GroupBox_ModeColor.SuspendLayout()
        CType(Me.DeleteColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CopyColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MoveColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CheckBox_MoveRenameOn)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(428, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "移動設定"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Move settings")
        '
        'CheckBox_MoveRenameOn
        '
        Me.CheckBox_MoveRenameOn.AutoSize = True
        Me.CheckBox_MoveRenameOn.Checked = True
        Me.CheckBox_MoveRenameOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_MoveRenameOn.Location = New System.Drawing.Point(19, 18)
        Me.CheckBox_MoveRenameOn.Name = "CheckBox_MoveRenameOn"
        Me.CheckBox_MoveRenameOn.Size = New System.Drawing.Size(386, 28)
        Me.CheckBox_MoveRenameOn.TabIndex = 0
        Me.CheckBox_MoveRenameOn.Text = "移動先に同じ名前のファイルがあった場合、リネーム(通し番号)して移動する。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "チェック無しの時は移動を諦めます。"
        Me.ToolTip1.SetToolTip(Me.CheckBox_MoveRenameOn, "If a file with the same name exists, then add the serial number.")
        Me.CheckBox_MoveRenameOn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CheckBox_CopyRenameOn)
        Me.GroupBox2.Controls.Add(Me.CheckBox_CopyDayOn)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(428, 92)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "コピー設定"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Copy settings")
        '
        'CheckBox_CopyRenameOn
        '
        Me.CheckBox_CopyRenameOn.AutoSize = True
        Me.CheckBox_CopyRenameOn.Location = New System.Drawing.Point(19, 52)
        Me.CheckBox_CopyRenameOn.Name = "CheckBox_CopyRenameOn"
        Me.CheckBox_CopyRenameOn.Size = New System.Drawing.Size(392, 28)
        Me.CheckBox_CopyRenameOn.TabIndex = 0
        Me.CheckBox_CopyRenameOn.Text = "コピー先に同じ名前のファイルがあった場合、リネーム(通し番号)してコピーする。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "チェック無しの時はコピーを諦めます。"
        Me.ToolTip1.SetToolTip(Me.CheckBox_CopyRenameOn, "If a file with the same name exists, then add the serial number.")
        Me.CheckBox_CopyRenameOn.UseVisualStyleBackColor = True
        '
        'CheckBox_CopyDayOn
        '
        Me.CheckBox_CopyDayOn.AutoSize = True
        Me.CheckBox_CopyDayOn.Checked = True
        Me.CheckBox_CopyDayOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_CopyDayOn.Location = New System.Drawing.Point(19, 18)
        Me.CheckBox_CopyDayOn.Name = "CheckBox_CopyDayOn"
        Me.CheckBox_CopyDayOn.Size = New System.Drawing.Size(373, 28)
        Me.CheckBox_CopyDayOn.TabIndex = 0
        Me.CheckBox_CopyDayOn.Text = "常にファイル名の語尾に日付を付与する。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(例: 2000年10月10日" & _
    "11時22分33秒→Document_20001010112233.txt)"
        Me.ToolTip1.SetToolTip(Me.CheckBox_CopyDayOn, "Always add the date to the ending of the file name.")
        Me.CheckBox_CopyDayOn.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.CheckBox_RubbishBin)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 178)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(428, 46)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "削除設定"
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Delete settings")
        '
        'CheckBox_RubbishBin
        '
        Me.CheckBox_RubbishBin.AutoSize = True
        Me.CheckBox_RubbishBin.Checked = True
        Me.CheckBox_RubbishBin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RubbishBin.Location = New System.Drawing.Point(19, 18)
        Me.CheckBox_RubbishBin.Name = "CheckBox_RubbishBin"
        Me.CheckBox_RubbishBin.Size = New System.Drawing.Size(305, 16)
        Me.CheckBox_RubbishBin.TabIndex = 0
        Me.CheckBox_RubbishBin.Text = "ゴミ箱に移動させる。(チェック無しの時は完全に削除します。)"
        Me.ToolTip1.SetToolTip(Me.CheckBox_RubbishBin, "Move to Trash")
        Me.CheckBox_RubbishBin.UseVisualStyleBackColor = True
        '
        'Button_Close
        '
        Me.Button_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Close.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Close.Location = New System.Drawing.Point(393, 357)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(75, 23)
        Me.Button_Close.TabIndex = 1
        Me.Button_Close.Text = "閉じる"
        Me.ToolTip1.SetToolTip(Me.Button_Close, "Close")
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(13, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(454, 338)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(446, 312)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "動作"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox_CellWidth)
        Me.TabPage2.Controls.Add(Me.GroupBox_ModeColor)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(446, 312)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "表"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox_CellWidth
        '
        Me.GroupBox_CellWidth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_CellWidth.Controls.Add(Me.RadioButton_CellWidthManual)
        Me.GroupBox_CellWidth.Controls.Add(Me.RadioButton_CellWidthAuto)
        Me.GroupBox_CellWidth.Location = New System.Drawing.Point(9, 73)
        Me.GroupBox_CellWidth.Name = "GroupBox_CellWidth"
        Me.GroupBox_CellWidth.Size = New System.Drawing.Size(428, 49)
        Me.GroupBox_CellWidth.TabIndex = 1
        Me.GroupBox_CellWidth.TabStop = False
        Me.GroupBox_CellWidth.Text = "セル幅の調整"
        '
        'RadioButton_CellWidthManual
        '
        Me.RadioButton_CellWidthManual.AutoSize = True
        Me.RadioButton_CellWidthManual.Location = New System.Drawing.Point(90, 18)
        Me.RadioButton_CellWidthManual.Name = "RadioButton_CellWidthManual"
        Me.RadioButton_CellWidthManual.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton_CellWidthManual.TabIndex = 0
        Me.RadioButton_CellWidthManual.Text = "手動"
        Me.RadioButton_CellWidthManual.UseVisualStyleBackColor = True
        '
        'RadioButton_CellWidthAuto
        '
        Me.RadioButton_CellWidthAuto.AutoSize = True
        Me.RadioButton_CellWidthAuto.Checked = True
        Me.RadioButton_CellWidthAuto.Location = New System.Drawing.Point(13, 19)
        Me.RadioButton_CellWidthAuto.Name = "RadioButton_CellWidthAuto"
        Me.RadioButton_CellWidthAuto.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton_CellWidthAuto.TabIndex = 0
        Me.RadioButton_CellWidthAuto.TabStop = True
        Me.RadioButton_CellWidthAuto.Text = "自動"
        Me.RadioButton_CellWidthAuto.UseVisualStyleBackColor = True
        '
        'GroupBox_ModeColor
        '
        Me.GroupBox_ModeColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_ModeColor.Controls.Add(Me.Button_ModeColorDef)
        Me.GroupBox_ModeColor.Controls.Add(Me.DeleteColor)
        Me.GroupBox_ModeColor.Controls.Add(Me.CopyColor)
        Me.GroupBox_ModeColor.Controls.Add(Me.MoveColor)
        Me.GroupBox_ModeColor.Controls.Add(Me.Label3)
        Me.GroupBox_ModeColor.Controls.Add(Me.Label2)
        Me.GroupBox_ModeColor.Controls.Add(Me.Label1)
        Me.GroupBox_ModeColor.Location = New System.Drawing.Point(9, 18)
        Me.GroupBox_ModeColor.Name = "GroupBox_ModeColor"
        Me.GroupBox_ModeColor.Size = New System.Drawing.Size(428, 49)
        Me.GroupBox_ModeColor.TabIndex = 0
        Me.GroupBox_ModeColor.TabStop = False
        Me.GroupBox_ModeColor.Text = "モード色"
        '
        'Button_ModeColorDef
        '
        Me.Button_ModeColorDef.Location = New System.Drawing.Point(332, 16)
        Me.Button_ModeColorDef.Name = "Button_ModeColorDef"
        Me.Button_ModeColorDef.Size = New System.Drawing.Size(75, 23)
        Me.Button_ModeColorDef.TabIndex = 2
        Me.Button_ModeColorDef.Text = "初期化"
        Me.Button_ModeColorDef.UseVisualStyleBackColor = True
        '
        'DeleteColor
        '
        Me.DeleteColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DeleteColor.Location = New System.Drawing.Point(257, 18)
        Me.DeleteColor.Name = "DeleteColor"
        Me.DeleteColor.Size = New System.Drawing.Size(35, 18)
        Me.DeleteColor.TabIndex = 1
        Me.DeleteColor.TabStop = False
        Me.DeleteColor.Tag = "Delete"
        '
        'CopyColor
        '
        Me.CopyColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CopyColor.Location = New System.Drawing.Point(159, 18)
        Me.CopyColor.Name = "CopyColor"
        Me.CopyColor.Size = New System.Drawing.Size(35, 18)
        Me.CopyColor.TabIndex = 1
        Me.CopyColor.TabStop = False
        Me.CopyColor.Tag = "Copy"
        '
        'MoveColor
        '
        Me.MoveColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MoveColor.Location = New System.Drawing.Point(58, 18)
        Me.MoveColor.Name = "MoveColor"
        Me.MoveColor.Size = New System.Drawing.Size(35, 18)
        Me.MoveColor.TabIndex = 1
        Me.MoveColor.TabStop = False
        Me.MoveColor.Tag = "Move"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(216, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "削除："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(115, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "コピー："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "移動："
        '
        'MoveOptionDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 396)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "MoveOptionDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "オプション"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox_CellWidth.ResumeLayout(False)
        Me.GroupBox_CellWidth.PerformLayout()
        Me.GroupBox_ModeColor.ResumeLayout(False)
        Me.GroupBox_ModeColor.PerformLayout()
        CType(Me.DeleteColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CopyColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MoveColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_MoveRenameOn As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_CopyRenameOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_CopyDayOn As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_RubbishBin As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox_ModeColor As System.Windows.Forms.GroupBox
    Friend WithEvents DeleteColor As System.Windows.Forms.PictureBox
    Friend WithEvents CopyColor As System.Windows.Forms.PictureBox
    Friend WithEvents MoveColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_CellWidth As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_CellWidthManual As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CellWidthAuto As System.Windows.Forms.RadioButton
    Friend WithEvents Button_ModeColorDef As System.Windows.Forms.Button
End Class
