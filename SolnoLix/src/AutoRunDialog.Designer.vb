<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoRunDialog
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox_Day = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox_Time = New System.Windows.Forms.GroupBox()
        Me.NumericUpDown_Hour = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Min = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox_AutoRunMode = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Once = New System.Windows.Forms.RadioButton()
        Me.RadioButton_EveryTime = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Week = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Month = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox_Week = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Sun = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Sat = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Mon = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Tue = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Wed = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Thu = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Fri = New System.Windows.Forms.CheckBox()
        Me.Button_OffClose = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button_OnClose = New System.Windows.Forms.Button()
        Me.GroupBox_Day.SuspendLayout()
        Me.GroupBox_Time.SuspendLayout()
        CType(Me.NumericUpDown_Hour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_AutoRunMode.SuspendLayout()
        Me.GroupBox_Week.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(286, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "自動実行が有効の時、設定した時刻に自動で実行します。"
        '
        'GroupBox_Day
        '
        Me.GroupBox_Day.Controls.Add(Me.DateTimePicker)
        Me.GroupBox_Day.Controls.Add(Me.Label9)
        Me.GroupBox_Day.Location = New System.Drawing.Point(15, 242)
        Me.GroupBox_Day.Name = "GroupBox_Day"
        Me.GroupBox_Day.Size = New System.Drawing.Size(439, 55)
        Me.GroupBox_Day.TabIndex = 8
        Me.GroupBox_Day.TabStop = False
        Me.GroupBox_Day.Text = "日付"
        Me.ToolTip1.SetToolTip(Me.GroupBox_Day, "Day")
        '
        'DateTimePicker
        '
        Me.DateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker.Location = New System.Drawing.Point(18, 18)
        Me.DateTimePicker.Name = "DateTimePicker"
        Me.DateTimePicker.Size = New System.Drawing.Size(122, 19)
        Me.DateTimePicker.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.DateTimePicker, "Year/Month/Day")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(146, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(226, 24)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "- 「毎月実行」選択時は日付のみ認識します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   (例: 2000年01月01日→毎月1日に実行)"
        '
        'GroupBox_Time
        '
        Me.GroupBox_Time.Controls.Add(Me.NumericUpDown_Hour)
        Me.GroupBox_Time.Controls.Add(Me.NumericUpDown_Min)
        Me.GroupBox_Time.Controls.Add(Me.Label2)
        Me.GroupBox_Time.Controls.Add(Me.Label3)
        Me.GroupBox_Time.Controls.Add(Me.Label6)
        Me.GroupBox_Time.Location = New System.Drawing.Point(15, 181)
        Me.GroupBox_Time.Name = "GroupBox_Time"
        Me.GroupBox_Time.Size = New System.Drawing.Size(439, 55)
        Me.GroupBox_Time.TabIndex = 7
        Me.GroupBox_Time.TabStop = False
        Me.GroupBox_Time.Text = "時刻(または周期)"
        Me.ToolTip1.SetToolTip(Me.GroupBox_Time, "Time")
        '
        'NumericUpDown_Hour
        '
        Me.NumericUpDown_Hour.Location = New System.Drawing.Point(18, 18)
        Me.NumericUpDown_Hour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown_Hour.Name = "NumericUpDown_Hour"
        Me.NumericUpDown_Hour.Size = New System.Drawing.Size(35, 19)
        Me.NumericUpDown_Hour.TabIndex = 1
        Me.NumericUpDown_Hour.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown_Min
        '
        Me.NumericUpDown_Min.Location = New System.Drawing.Point(82, 18)
        Me.NumericUpDown_Min.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumericUpDown_Min.Name = "NumericUpDown_Min"
        Me.NumericUpDown_Min.Size = New System.Drawing.Size(35, 19)
        Me.NumericUpDown_Min.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(59, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "時"
        Me.ToolTip1.SetToolTip(Me.Label2, "hour")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(123, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "分"
        Me.ToolTip1.SetToolTip(Me.Label3, "minute")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(146, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(231, 24)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "- 「周期実行」選択時は周期として認識します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   (例: 1時10分→1時間10分毎に実行)"
        '
        'GroupBox_AutoRunMode
        '
        Me.GroupBox_AutoRunMode.Controls.Add(Me.RadioButton_Once)
        Me.GroupBox_AutoRunMode.Controls.Add(Me.RadioButton_EveryTime)
        Me.GroupBox_AutoRunMode.Controls.Add(Me.RadioButton_Week)
        Me.GroupBox_AutoRunMode.Controls.Add(Me.RadioButton_Month)
        Me.GroupBox_AutoRunMode.Controls.Add(Me.Label5)
        Me.GroupBox_AutoRunMode.Controls.Add(Me.Label4)
        Me.GroupBox_AutoRunMode.Controls.Add(Me.Label8)
        Me.GroupBox_AutoRunMode.Controls.Add(Me.Label7)
        Me.GroupBox_AutoRunMode.Location = New System.Drawing.Point(15, 51)
        Me.GroupBox_AutoRunMode.Name = "GroupBox_AutoRunMode"
        Me.GroupBox_AutoRunMode.Size = New System.Drawing.Size(439, 124)
        Me.GroupBox_AutoRunMode.TabIndex = 6
        Me.GroupBox_AutoRunMode.TabStop = False
        Me.GroupBox_AutoRunMode.Text = "実行モード"
        Me.ToolTip1.SetToolTip(Me.GroupBox_AutoRunMode, "Mode")
        '
        'RadioButton_Once
        '
        Me.RadioButton_Once.AutoSize = True
        Me.RadioButton_Once.Checked = True
        Me.RadioButton_Once.Location = New System.Drawing.Point(18, 18)
        Me.RadioButton_Once.Name = "RadioButton_Once"
        Me.RadioButton_Once.Size = New System.Drawing.Size(92, 16)
        Me.RadioButton_Once.TabIndex = 0
        Me.RadioButton_Once.TabStop = True
        Me.RadioButton_Once.Text = "一回のみ実行"
        Me.ToolTip1.SetToolTip(Me.RadioButton_Once, "Once run")
        Me.RadioButton_Once.UseVisualStyleBackColor = True
        '
        'RadioButton_EveryTime
        '
        Me.RadioButton_EveryTime.AutoSize = True
        Me.RadioButton_EveryTime.Location = New System.Drawing.Point(18, 40)
        Me.RadioButton_EveryTime.Name = "RadioButton_EveryTime"
        Me.RadioButton_EveryTime.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton_EveryTime.TabIndex = 0
        Me.RadioButton_EveryTime.TabStop = True
        Me.RadioButton_EveryTime.Text = "周期実行"
        Me.ToolTip1.SetToolTip(Me.RadioButton_EveryTime, "Run every hour")
        Me.RadioButton_EveryTime.UseVisualStyleBackColor = True
        '
        'RadioButton_Week
        '
        Me.RadioButton_Week.AutoSize = True
        Me.RadioButton_Week.Location = New System.Drawing.Point(18, 74)
        Me.RadioButton_Week.Name = "RadioButton_Week"
        Me.RadioButton_Week.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton_Week.TabIndex = 0
        Me.RadioButton_Week.TabStop = True
        Me.RadioButton_Week.Text = "毎週実行"
        Me.ToolTip1.SetToolTip(Me.RadioButton_Week, "Run every week")
        Me.RadioButton_Week.UseVisualStyleBackColor = True
        '
        'RadioButton_Month
        '
        Me.RadioButton_Month.AutoSize = True
        Me.RadioButton_Month.Location = New System.Drawing.Point(18, 96)
        Me.RadioButton_Month.Name = "RadioButton_Month"
        Me.RadioButton_Month.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton_Month.TabIndex = 0
        Me.RadioButton_Month.TabStop = True
        Me.RadioButton_Month.Text = "毎月実行"
        Me.ToolTip1.SetToolTip(Me.RadioButton_Month, "Run every month")
        Me.RadioButton_Month.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(116, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(298, 24)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "- 指定した時間毎に、毎回実行します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   (起動時・自動実行有効切替時にタイマーリセットされます。)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(116, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(223, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "- 指定した日付・時刻に一度だけ実行します。"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(116, 98)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(204, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "- 指定した日付・時刻に毎月実行します。"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(116, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(204, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "- 指定した曜日・時刻に毎週実行します。"
        '
        'GroupBox_Week
        '
        Me.GroupBox_Week.Controls.Add(Me.CheckBox_Sun)
        Me.GroupBox_Week.Controls.Add(Me.CheckBox_Sat)
        Me.GroupBox_Week.Controls.Add(Me.CheckBox_Mon)
        Me.GroupBox_Week.Controls.Add(Me.CheckBox_Tue)
        Me.GroupBox_Week.Controls.Add(Me.CheckBox_Wed)
        Me.GroupBox_Week.Controls.Add(Me.CheckBox_Thu)
        Me.GroupBox_Week.Controls.Add(Me.CheckBox_Fri)
        Me.GroupBox_Week.Location = New System.Drawing.Point(15, 303)
        Me.GroupBox_Week.Name = "GroupBox_Week"
        Me.GroupBox_Week.Size = New System.Drawing.Size(439, 47)
        Me.GroupBox_Week.TabIndex = 5
        Me.GroupBox_Week.TabStop = False
        Me.GroupBox_Week.Text = "曜日"
        Me.ToolTip1.SetToolTip(Me.GroupBox_Week, "Week")
        '
        'CheckBox_Sun
        '
        Me.CheckBox_Sun.AutoSize = True
        Me.CheckBox_Sun.Location = New System.Drawing.Point(18, 18)
        Me.CheckBox_Sun.Name = "CheckBox_Sun"
        Me.CheckBox_Sun.Size = New System.Drawing.Size(36, 16)
        Me.CheckBox_Sun.TabIndex = 4
        Me.CheckBox_Sun.Text = "日"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Sun, "Sun")
        Me.CheckBox_Sun.UseVisualStyleBackColor = True
        '
        'CheckBox_Sat
        '
        Me.CheckBox_Sat.AutoSize = True
        Me.CheckBox_Sat.Location = New System.Drawing.Point(270, 18)
        Me.CheckBox_Sat.Name = "CheckBox_Sat"
        Me.CheckBox_Sat.Size = New System.Drawing.Size(36, 16)
        Me.CheckBox_Sat.TabIndex = 4
        Me.CheckBox_Sat.Text = "土"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Sat, "Sat")
        Me.CheckBox_Sat.UseVisualStyleBackColor = True
        '
        'CheckBox_Mon
        '
        Me.CheckBox_Mon.AutoSize = True
        Me.CheckBox_Mon.Location = New System.Drawing.Point(60, 18)
        Me.CheckBox_Mon.Name = "CheckBox_Mon"
        Me.CheckBox_Mon.Size = New System.Drawing.Size(36, 16)
        Me.CheckBox_Mon.TabIndex = 4
        Me.CheckBox_Mon.Text = "月"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Mon, "Mon")
        Me.CheckBox_Mon.UseVisualStyleBackColor = True
        '
        'CheckBox_Tue
        '
        Me.CheckBox_Tue.AutoSize = True
        Me.CheckBox_Tue.Location = New System.Drawing.Point(102, 18)
        Me.CheckBox_Tue.Name = "CheckBox_Tue"
        Me.CheckBox_Tue.Size = New System.Drawing.Size(36, 16)
        Me.CheckBox_Tue.TabIndex = 4
        Me.CheckBox_Tue.Text = "火"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Tue, "Tue")
        Me.CheckBox_Tue.UseVisualStyleBackColor = True
        '
        'CheckBox_Wed
        '
        Me.CheckBox_Wed.AutoSize = True
        Me.CheckBox_Wed.Location = New System.Drawing.Point(144, 18)
        Me.CheckBox_Wed.Name = "CheckBox_Wed"
        Me.CheckBox_Wed.Size = New System.Drawing.Size(36, 16)
        Me.CheckBox_Wed.TabIndex = 4
        Me.CheckBox_Wed.Text = "水"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Wed, "Wed")
        Me.CheckBox_Wed.UseVisualStyleBackColor = True
        '
        'CheckBox_Thu
        '
        Me.CheckBox_Thu.AutoSize = True
        Me.CheckBox_Thu.Location = New System.Drawing.Point(186, 18)
        Me.CheckBox_Thu.Name = "CheckBox_Thu"
        Me.CheckBox_Thu.Size = New System.Drawing.Size(36, 16)
        Me.CheckBox_Thu.TabIndex = 4
        Me.CheckBox_Thu.Text = "木"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Thu, "Thu")
        Me.CheckBox_Thu.UseVisualStyleBackColor = True
        '
        'CheckBox_Fri
        '
        Me.CheckBox_Fri.AutoSize = True
        Me.CheckBox_Fri.Location = New System.Drawing.Point(228, 18)
        Me.CheckBox_Fri.Name = "CheckBox_Fri"
        Me.CheckBox_Fri.Size = New System.Drawing.Size(36, 16)
        Me.CheckBox_Fri.TabIndex = 4
        Me.CheckBox_Fri.Text = "金"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Fri, "Fri")
        Me.CheckBox_Fri.UseVisualStyleBackColor = True
        '
        'Button_OffClose
        '
        Me.Button_OffClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OffClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_OffClose.Location = New System.Drawing.Point(279, 364)
        Me.Button_OffClose.Name = "Button_OffClose"
        Me.Button_OffClose.Size = New System.Drawing.Size(175, 23)
        Me.Button_OffClose.TabIndex = 2
        Me.Button_OffClose.Text = "自動実行を無効にして閉じる"
        Me.ToolTip1.SetToolTip(Me.Button_OffClose, "Close")
        Me.Button_OffClose.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        '
        'Button_OnClose
        '
        Me.Button_OnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OnClose.Location = New System.Drawing.Point(98, 364)
        Me.Button_OnClose.Name = "Button_OnClose"
        Me.Button_OnClose.Size = New System.Drawing.Size(175, 23)
        Me.Button_OnClose.TabIndex = 2
        Me.Button_OnClose.Text = "自動実行を有効にして閉じる"
        Me.Button_OnClose.UseVisualStyleBackColor = True
        '
        'AutoRunDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_OffClose
        Me.ClientSize = New System.Drawing.Size(468, 407)
        Me.Controls.Add(Me.GroupBox_Day)
        Me.Controls.Add(Me.GroupBox_Week)
        Me.Controls.Add(Me.Button_OnClose)
        Me.Controls.Add(Me.GroupBox_Time)
        Me.Controls.Add(Me.Button_OffClose)
        Me.Controls.Add(Me.GroupBox_AutoRunMode)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AutoRunDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "自動実行設定"
        Me.GroupBox_Day.ResumeLayout(False)
        Me.GroupBox_Day.PerformLayout()
        Me.GroupBox_Time.ResumeLayout(False)
        Me.GroupBox_Time.PerformLayout()
        CType(Me.NumericUpDown_Hour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Min, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_AutoRunMode.ResumeLayout(False)
        Me.GroupBox_AutoRunMode.PerformLayout()
        Me.GroupBox_Week.ResumeLayout(False)
        Me.GroupBox_Week.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Sat As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Fri As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Thu As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Wed As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Tue As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Mon As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Sun As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_Hour As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton_Month As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Week As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_EveryTime As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Once As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button_OffClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox_Day As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Time As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_AutoRunMode As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Week As System.Windows.Forms.GroupBox
    Friend WithEvents Button_OnClose As System.Windows.Forms.Button
End Class
