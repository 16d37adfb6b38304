<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginDialog))
        Me.GroupBox_Unlock = New System.Windows.Forms.GroupBox
        Me.Button_Unlock = New System.Windows.Forms.Button
        Me.MaskedTextBox_Unlock_Pass = New System.Windows.Forms.MaskedTextBox
        Me.Button_Show_Dialog = New System.Windows.Forms.Button
        Me.ComboBox_Unlock_User = New System.Windows.Forms.ComboBox
        Me.Label_Unlock_User = New System.Windows.Forms.Label
        Me.Label_Unlock_Pass = New System.Windows.Forms.Label
        Me.GroupBox_Change_Pass = New System.Windows.Forms.GroupBox
        Me.Button_Change_Pass = New System.Windows.Forms.Button
        Me.MaskedTextBox_New_Pass2 = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBox_New_Pass1 = New System.Windows.Forms.MaskedTextBox
        Me.Label_New_Pass2 = New System.Windows.Forms.Label
        Me.Label_New_Pass1 = New System.Windows.Forms.Label
        Me.GroupBox_Unlock.SuspendLayout()
        Me.GroupBox_Change_Pass.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_Unlock
        '
        Me.GroupBox_Unlock.Controls.Add(Me.Button_Unlock)
        Me.GroupBox_Unlock.Controls.Add(Me.MaskedTextBox_Unlock_Pass)
        Me.GroupBox_Unlock.Controls.Add(Me.Button_Show_Dialog)
        Me.GroupBox_Unlock.Controls.Add(Me.ComboBox_Unlock_User)
        Me.GroupBox_Unlock.Controls.Add(Me.Label_Unlock_User)
        Me.GroupBox_Unlock.Controls.Add(Me.Label_Unlock_Pass)
        Me.GroupBox_Unlock.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_Unlock.Name = "GroupBox_Unlock"
        Me.GroupBox_Unlock.Size = New System.Drawing.Size(289, 132)
        Me.GroupBox_Unlock.TabIndex = 11
        Me.GroupBox_Unlock.TabStop = False
        Me.GroupBox_Unlock.Text = "解除"
        '
        'Button_Unlock
        '
        Me.Button_Unlock.Location = New System.Drawing.Point(126, 85)
        Me.Button_Unlock.Name = "Button_Unlock"
        Me.Button_Unlock.Size = New System.Drawing.Size(67, 26)
        Me.Button_Unlock.TabIndex = 3
        Me.Button_Unlock.Text = "パス変更"
        Me.Button_Unlock.UseVisualStyleBackColor = True
        '
        'MaskedTextBox_Unlock_Pass
        '
        Me.MaskedTextBox_Unlock_Pass.Location = New System.Drawing.Point(84, 60)
        Me.MaskedTextBox_Unlock_Pass.Name = "MaskedTextBox_Unlock_Pass"
        Me.MaskedTextBox_Unlock_Pass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.MaskedTextBox_Unlock_Pass.Size = New System.Drawing.Size(182, 19)
        Me.MaskedTextBox_Unlock_Pass.TabIndex = 1
        '
        'Button_Show_Dialog
        '
        Me.Button_Show_Dialog.Location = New System.Drawing.Point(199, 85)
        Me.Button_Show_Dialog.Name = "Button_Show_Dialog"
        Me.Button_Show_Dialog.Size = New System.Drawing.Size(67, 26)
        Me.Button_Show_Dialog.TabIndex = 2
        Me.Button_Show_Dialog.Text = "設定画面"
        Me.Button_Show_Dialog.UseVisualStyleBackColor = True
        '
        'ComboBox_Unlock_User
        '
        Me.ComboBox_Unlock_User.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Unlock_User.FormattingEnabled = True
        Me.ComboBox_Unlock_User.Location = New System.Drawing.Point(84, 32)
        Me.ComboBox_Unlock_User.Name = "ComboBox_Unlock_User"
        Me.ComboBox_Unlock_User.Size = New System.Drawing.Size(182, 20)
        Me.ComboBox_Unlock_User.TabIndex = 7
        '
        'Label_Unlock_User
        '
        Me.Label_Unlock_User.AutoSize = True
        Me.Label_Unlock_User.Location = New System.Drawing.Point(18, 35)
        Me.Label_Unlock_User.Name = "Label_Unlock_User"
        Me.Label_Unlock_User.Size = New System.Drawing.Size(33, 12)
        Me.Label_Unlock_User.TabIndex = 5
        Me.Label_Unlock_User.Text = "モード"
        '
        'Label_Unlock_Pass
        '
        Me.Label_Unlock_Pass.AutoSize = True
        Me.Label_Unlock_Pass.Location = New System.Drawing.Point(16, 64)
        Me.Label_Unlock_Pass.Name = "Label_Unlock_Pass"
        Me.Label_Unlock_Pass.Size = New System.Drawing.Size(52, 12)
        Me.Label_Unlock_Pass.TabIndex = 6
        Me.Label_Unlock_Pass.Text = "パスワード"
        '
        'GroupBox_Change_Pass
        '
        Me.GroupBox_Change_Pass.Controls.Add(Me.Button_Change_Pass)
        Me.GroupBox_Change_Pass.Controls.Add(Me.MaskedTextBox_New_Pass2)
        Me.GroupBox_Change_Pass.Controls.Add(Me.MaskedTextBox_New_Pass1)
        Me.GroupBox_Change_Pass.Controls.Add(Me.Label_New_Pass2)
        Me.GroupBox_Change_Pass.Controls.Add(Me.Label_New_Pass1)
        Me.GroupBox_Change_Pass.Enabled = False
        Me.GroupBox_Change_Pass.Location = New System.Drawing.Point(12, 150)
        Me.GroupBox_Change_Pass.Name = "GroupBox_Change_Pass"
        Me.GroupBox_Change_Pass.Size = New System.Drawing.Size(289, 125)
        Me.GroupBox_Change_Pass.TabIndex = 12
        Me.GroupBox_Change_Pass.TabStop = False
        Me.GroupBox_Change_Pass.Text = "パスワード変更"
        '
        'Button_Change_Pass
        '
        Me.Button_Change_Pass.Location = New System.Drawing.Point(199, 77)
        Me.Button_Change_Pass.Name = "Button_Change_Pass"
        Me.Button_Change_Pass.Size = New System.Drawing.Size(67, 26)
        Me.Button_Change_Pass.TabIndex = 6
        Me.Button_Change_Pass.Text = "変更"
        Me.Button_Change_Pass.UseVisualStyleBackColor = True
        '
        'MaskedTextBox_New_Pass2
        '
        Me.MaskedTextBox_New_Pass2.Location = New System.Drawing.Point(75, 52)
        Me.MaskedTextBox_New_Pass2.Name = "MaskedTextBox_New_Pass2"
        Me.MaskedTextBox_New_Pass2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.MaskedTextBox_New_Pass2.Size = New System.Drawing.Size(191, 19)
        Me.MaskedTextBox_New_Pass2.TabIndex = 5
        '
        'MaskedTextBox_New_Pass1
        '
        Me.MaskedTextBox_New_Pass1.Location = New System.Drawing.Point(75, 23)
        Me.MaskedTextBox_New_Pass1.Name = "MaskedTextBox_New_Pass1"
        Me.MaskedTextBox_New_Pass1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.MaskedTextBox_New_Pass1.Size = New System.Drawing.Size(191, 19)
        Me.MaskedTextBox_New_Pass1.TabIndex = 4
        '
        'Label_New_Pass2
        '
        Me.Label_New_Pass2.AutoSize = True
        Me.Label_New_Pass2.Location = New System.Drawing.Point(9, 54)
        Me.Label_New_Pass2.Name = "Label_New_Pass2"
        Me.Label_New_Pass2.Size = New System.Drawing.Size(41, 12)
        Me.Label_New_Pass2.TabIndex = 9
        Me.Label_New_Pass2.Text = "再入力"
        '
        'Label_New_Pass1
        '
        Me.Label_New_Pass1.AutoSize = True
        Me.Label_New_Pass1.Location = New System.Drawing.Point(9, 28)
        Me.Label_New_Pass1.Name = "Label_New_Pass1"
        Me.Label_New_Pass1.Size = New System.Drawing.Size(52, 12)
        Me.Label_New_Pass1.TabIndex = 8
        Me.Label_New_Pass1.Text = "パスワード"
        '
        'LoginDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(315, 285)
        Me.Controls.Add(Me.GroupBox_Change_Pass)
        Me.Controls.Add(Me.GroupBox_Unlock)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LoginDialog"
        Me.Text = "パスワード入力画面"
        Me.GroupBox_Unlock.ResumeLayout(False)
        Me.GroupBox_Unlock.PerformLayout()
        Me.GroupBox_Change_Pass.ResumeLayout(False)
        Me.GroupBox_Change_Pass.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_Unlock As System.Windows.Forms.GroupBox
    Friend WithEvents MaskedTextBox_Unlock_Pass As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button_Show_Dialog As System.Windows.Forms.Button
    Friend WithEvents ComboBox_Unlock_User As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Unlock_User As System.Windows.Forms.Label
    Friend WithEvents Label_Unlock_Pass As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Change_Pass As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Change_Pass As System.Windows.Forms.Button
    Friend WithEvents MaskedTextBox_New_Pass2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox_New_Pass1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label_New_Pass2 As System.Windows.Forms.Label
    Friend WithEvents Label_New_Pass1 As System.Windows.Forms.Label
    Friend WithEvents Button_Unlock As System.Windows.Forms.Button
End Class
