<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectDirectoryDialog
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
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Btn_OK = New System.Windows.Forms.Button()
    Me.Btn_Cancel = New System.Windows.Forms.Button()
    Me.Tbx_Path = New System.Windows.Forms.TextBox()
    Me.Btn_ShowTree = New System.Windows.Forms.Button()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel1.Controls.Add(Me.Btn_OK)
    Me.Panel1.Controls.Add(Me.Btn_Cancel)
    Me.Panel1.Location = New System.Drawing.Point(155, 50)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(192, 29)
    Me.Panel1.TabIndex = 5
    '
    'Btn_OK
    '
    Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Btn_OK.Location = New System.Drawing.Point(33, 3)
    Me.Btn_OK.Name = "Btn_OK"
    Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
    Me.Btn_OK.TabIndex = 3
    Me.Btn_OK.Text = "OK"
    Me.Btn_OK.UseVisualStyleBackColor = True
    '
    'Btn_Cancel
    '
    Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Btn_Cancel.Location = New System.Drawing.Point(114, 3)
    Me.Btn_Cancel.Name = "Btn_Cancel"
    Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
    Me.Btn_Cancel.TabIndex = 4
    Me.Btn_Cancel.Text = "キャンセル"
    Me.Btn_Cancel.UseVisualStyleBackColor = True
    '
    'Tbx_Path
    '
    Me.Tbx_Path.Location = New System.Drawing.Point(16, 17)
    Me.Tbx_Path.Name = "Tbx_Path"
    Me.Tbx_Path.Size = New System.Drawing.Size(288, 19)
    Me.Tbx_Path.TabIndex = 1
    '
    'Btn_ShowTree
    '
    Me.Btn_ShowTree.Location = New System.Drawing.Point(310, 15)
    Me.Btn_ShowTree.Name = "Btn_ShowTree"
    Me.Btn_ShowTree.Size = New System.Drawing.Size(34, 23)
    Me.Btn_ShowTree.TabIndex = 2
    Me.Btn_ShowTree.Text = "..."
    Me.Btn_ShowTree.UseVisualStyleBackColor = True
    '
    'SelectDirectoryDialog
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.ClientSize = New System.Drawing.Size(359, 91)
    Me.ControlBox = False
    Me.Controls.Add(Me.Btn_ShowTree)
    Me.Controls.Add(Me.Tbx_Path)
    Me.Controls.Add(Me.Panel1)
    Me.KeyPreview = True
    Me.Name = "SelectDirectoryDialog"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.Text = "SelectDirectoryDialog"
    Me.Panel1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents Panel1 As Panel
  Friend WithEvents Btn_OK As Button
  Friend WithEvents Btn_Cancel As Button
  Friend WithEvents Tbx_Path As TextBox
  Friend WithEvents Btn_ShowTree As Button
End Class
