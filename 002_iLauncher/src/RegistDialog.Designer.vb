<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistDialog))
        Me.GroupBox_Regist = New System.Windows.Forms.GroupBox()
        Me.TextBox_Regist = New System.Windows.Forms.TextBox()
        Me.Button_Exec_Regist = New System.Windows.Forms.Button()
        Me.Button_Regist_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox_Regist.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_Regist
        '
        Me.GroupBox_Regist.Controls.Add(Me.TextBox_Regist)
        Me.GroupBox_Regist.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_Regist.Name = "GroupBox_Regist"
        Me.GroupBox_Regist.Size = New System.Drawing.Size(410, 182)
        Me.GroupBox_Regist.TabIndex = 1
        Me.GroupBox_Regist.TabStop = False
        Me.GroupBox_Regist.Text = "購入状況"
        '
        'TextBox_Regist
        '
        Me.TextBox_Regist.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Regist.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_Regist.Location = New System.Drawing.Point(22, 31)
        Me.TextBox_Regist.Multiline = True
        Me.TextBox_Regist.Name = "TextBox_Regist"
        Me.TextBox_Regist.ReadOnly = True
        Me.TextBox_Regist.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_Regist.Size = New System.Drawing.Size(372, 134)
        Me.TextBox_Regist.TabIndex = 1
        '
        'Button_Exec_Regist
        '
        Me.Button_Exec_Regist.Location = New System.Drawing.Point(285, 211)
        Me.Button_Exec_Regist.Name = "Button_Exec_Regist"
        Me.Button_Exec_Regist.Size = New System.Drawing.Size(67, 27)
        Me.Button_Exec_Regist.TabIndex = 3
        Me.Button_Exec_Regist.Text = "レジスト"
        Me.Button_Exec_Regist.UseVisualStyleBackColor = True
        '
        'Button_Regist_Cancel
        '
        Me.Button_Regist_Cancel.Location = New System.Drawing.Point(356, 211)
        Me.Button_Regist_Cancel.Name = "Button_Regist_Cancel"
        Me.Button_Regist_Cancel.Size = New System.Drawing.Size(67, 27)
        Me.Button_Regist_Cancel.TabIndex = 4
        Me.Button_Regist_Cancel.Text = "キャンセル"
        Me.Button_Regist_Cancel.UseVisualStyleBackColor = True
        '
        'RegistDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 256)
        Me.Controls.Add(Me.Button_Regist_Cancel)
        Me.Controls.Add(Me.Button_Exec_Regist)
        Me.Controls.Add(Me.GroupBox_Regist)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegistDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "レジスト"
        Me.GroupBox_Regist.ResumeLayout(False)
        Me.GroupBox_Regist.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_Regist As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Exec_Regist As System.Windows.Forms.Button
    Friend WithEvents TextBox_Regist As System.Windows.Forms.TextBox
    Friend WithEvents Button_Regist_Cancel As System.Windows.Forms.Button
End Class
