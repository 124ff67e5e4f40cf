<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValDialog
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
        Me.NumericUpDown_Row = New System.Windows.Forms.NumericUpDown()
        Me.Label_Message = New System.Windows.Forms.Label()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label_NumMax = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.NumericUpDown_Row, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NumericUpDown_Row
        '
        Me.NumericUpDown_Row.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.NumericUpDown_Row.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumericUpDown_Row.Location = New System.Drawing.Point(140, 3)
        Me.NumericUpDown_Row.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown_Row.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Row.Name = "NumericUpDown_Row"
        Me.NumericUpDown_Row.Size = New System.Drawing.Size(46, 19)
        Me.NumericUpDown_Row.TabIndex = 0
        Me.NumericUpDown_Row.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label_Message
        '
        Me.Label_Message.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label_Message.AutoSize = True
        Me.Label_Message.Location = New System.Drawing.Point(3, 6)
        Me.Label_Message.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label_Message.Name = "Label_Message"
        Me.Label_Message.Size = New System.Drawing.Size(72, 12)
        Me.Label_Message.TabIndex = 1
        Me.Label_Message.Text = "挿入する行数"
        Me.Label_Message.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Btn_OK
        '
        Me.Btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Btn_OK.Location = New System.Drawing.Point(18, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 1
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(99, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "キャンセル"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.Label_Message)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label_NumMax)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.NumericUpDown_Row)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(189, 25)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'Label_NumMax
        '
        Me.Label_NumMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label_NumMax.AutoSize = True
        Me.Label_NumMax.Location = New System.Drawing.Point(75, 6)
        Me.Label_NumMax.Margin = New System.Windows.Forms.Padding(0)
        Me.Label_NumMax.Name = "Label_NumMax"
        Me.Label_NumMax.Size = New System.Drawing.Size(48, 12)
        Me.Label_NumMax.TabIndex = 1
        Me.Label_NumMax.Text = "(Max:10)"
        Me.Label_NumMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(123, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Panel1.Controls.Add(Me.Btn_OK)
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Location = New System.Drawing.Point(15, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 29)
        Me.Panel1.TabIndex = 4
        '
        'ValDialog
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(222, 91)
        Me.ControlBox = False
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ValDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "行の挿入"
        CType(Me.NumericUpDown_Row, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NumericUpDown_Row As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label_Message As System.Windows.Forms.Label
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label_NumMax As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
