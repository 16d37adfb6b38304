<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VersionDialog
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
        Me.Label_Software_Name = New System.Windows.Forms.Label()
        Me.Label_CopyRight = New System.Windows.Forms.Label()
        Me.Label_Version = New System.Windows.Forms.Label()
        Me.Button_JUMP_WEB = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_Software_Name
        '
        Me.Label_Software_Name.AutoSize = True
        Me.Label_Software_Name.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Software_Name.Location = New System.Drawing.Point(23, 21)
        Me.Label_Software_Name.Name = "Label_Software_Name"
        Me.Label_Software_Name.Size = New System.Drawing.Size(85, 15)
        Me.Label_Software_Name.TabIndex = 1
        Me.Label_Software_Name.Text = "ソフトウェア名"
        '
        'Label_CopyRight
        '
        Me.Label_CopyRight.AutoSize = True
        Me.Label_CopyRight.Location = New System.Drawing.Point(20, 58)
        Me.Label_CopyRight.Name = "Label_CopyRight"
        Me.Label_CopyRight.Size = New System.Drawing.Size(57, 12)
        Me.Label_CopyRight.TabIndex = 3
        Me.Label_CopyRight.Text = "コピーライト"
        '
        'Label_Version
        '
        Me.Label_Version.AutoSize = True
        Me.Label_Version.Location = New System.Drawing.Point(172, 24)
        Me.Label_Version.Name = "Label_Version"
        Me.Label_Version.Size = New System.Drawing.Size(50, 12)
        Me.Label_Version.TabIndex = 4
        Me.Label_Version.Text = "バージョン"
        '
        'Button_JUMP_WEB
        '
        Me.Button_JUMP_WEB.Location = New System.Drawing.Point(12, 118)
        Me.Button_JUMP_WEB.Name = "Button_JUMP_WEB"
        Me.Button_JUMP_WEB.Size = New System.Drawing.Size(345, 23)
        Me.Button_JUMP_WEB.TabIndex = 5
        Me.Button_JUMP_WEB.Text = "http://launcher-team.example/"
        Me.Button_JUMP_WEB.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label_Version)
        Me.GroupBox1.Controls.Add(Me.Label_CopyRight)
        Me.GroupBox1.Controls.Add(Me.Label_Software_Name)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(345, 97)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'VersionDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 156)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_JUMP_WEB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VersionDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バージョン情報"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Software_Name As System.Windows.Forms.Label
    Friend WithEvents Label_CopyRight As System.Windows.Forms.Label
    Friend WithEvents Label_Version As System.Windows.Forms.Label
    Friend WithEvents Button_JUMP_WEB As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
