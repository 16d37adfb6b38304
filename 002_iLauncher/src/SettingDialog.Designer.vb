<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingDialog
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingDialog))
        Me.TabControl_Setting = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel_Setting = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox_Software_Path = New System.Windows.Forms.GroupBox
        Me.Button_Software_Path = New System.Windows.Forms.Button
        Me.TextBox_Software_Path = New System.Windows.Forms.TextBox
        Me.GroupBox_Switch_User = New System.Windows.Forms.GroupBox
        Me.CheckBox_Switch_Domain = New System.Windows.Forms.CheckBox
        Me.Label_Switch_Domain = New System.Windows.Forms.Label
        Me.TextBox_Switch_Domain = New System.Windows.Forms.TextBox
        Me.Label_Switch_Pass = New System.Windows.Forms.Label
        Me.Label_Switch_User = New System.Windows.Forms.Label
        Me.MaskedTextBox_Switch_Pass = New System.Windows.Forms.MaskedTextBox
        Me.TextBox_Switch_User = New System.Windows.Forms.TextBox
        Me.GroupBox_Extension_Filter = New System.Windows.Forms.GroupBox
        Me.CheckBox_INF = New System.Windows.Forms.CheckBox
        Me.CheckBox_JAR = New System.Windows.Forms.CheckBox
        Me.CheckBox_JS = New System.Windows.Forms.CheckBox
        Me.CheckBox_VBS = New System.Windows.Forms.CheckBox
        Me.CheckBox_CMD = New System.Windows.Forms.CheckBox
        Me.CheckBox_BAT = New System.Windows.Forms.CheckBox
        Me.CheckBox_MSI = New System.Windows.Forms.CheckBox
        Me.CheckBox_EXE = New System.Windows.Forms.CheckBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.PictureBox_Icon_Image = New System.Windows.Forms.PictureBox
        Me.Label_ICON_IMAGE = New System.Windows.Forms.Label
        Me.Button_Select_Software = New System.Windows.Forms.Button
        Me.TextBox_Add_Software = New System.Windows.Forms.TextBox
        Me.Label_Add_Software = New System.Windows.Forms.Label
        Me.Label_Perm_Software = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Button_Exec_Shortcut = New System.Windows.Forms.Button
        Me.Button_Cancel_Shortcut = New System.Windows.Forms.Button
        Me.ListBox_Perm_Software = New System.Windows.Forms.ListBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ショートカット作成ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.TabControl_Setting.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel_Setting.SuspendLayout()
        Me.GroupBox_Software_Path.SuspendLayout()
        Me.GroupBox_Switch_User.SuspendLayout()
        Me.GroupBox_Extension_Filter.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureBox_Icon_Image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl_Setting
        '
        Me.TabControl_Setting.Controls.Add(Me.TabPage1)
        Me.TabControl_Setting.Controls.Add(Me.TabPage2)
        Me.TabControl_Setting.Location = New System.Drawing.Point(0, 2)
        Me.TabControl_Setting.Name = "TabControl_Setting"
        Me.TabControl_Setting.SelectedIndex = 0
        Me.TabControl_Setting.Size = New System.Drawing.Size(447, 396)
        Me.TabControl_Setting.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel_Setting)
        Me.TabPage1.Controls.Add(Me.GroupBox_Software_Path)
        Me.TabPage1.Controls.Add(Me.GroupBox_Switch_User)
        Me.TabPage1.Controls.Add(Me.GroupBox_Extension_Filter)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(439, 370)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "インストール"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Setting
        '
        Me.TableLayoutPanel_Setting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_Setting.ColumnCount = 2
        Me.TableLayoutPanel_Setting.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Setting.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Setting.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel_Setting.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel_Setting.Location = New System.Drawing.Point(274, 323)
        Me.TableLayoutPanel_Setting.Name = "TableLayoutPanel_Setting"
        Me.TableLayoutPanel_Setting.RowCount = 1
        Me.TableLayoutPanel_Setting.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Setting.Size = New System.Drawing.Size(146, 33)
        Me.TableLayoutPanel_Setting.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'GroupBox_Software_Path
        '
        Me.GroupBox_Software_Path.Controls.Add(Me.Button_Software_Path)
        Me.GroupBox_Software_Path.Controls.Add(Me.TextBox_Software_Path)
        Me.GroupBox_Software_Path.Location = New System.Drawing.Point(14, 11)
        Me.GroupBox_Software_Path.Name = "GroupBox_Software_Path"
        Me.GroupBox_Software_Path.Size = New System.Drawing.Size(403, 85)
        Me.GroupBox_Software_Path.TabIndex = 0
        Me.GroupBox_Software_Path.TabStop = False
        Me.GroupBox_Software_Path.Text = "モジュール配置フォルダ"
        '
        'Button_Software_Path
        '
        Me.Button_Software_Path.Location = New System.Drawing.Point(367, 32)
        Me.Button_Software_Path.Name = "Button_Software_Path"
        Me.Button_Software_Path.Size = New System.Drawing.Size(19, 19)
        Me.Button_Software_Path.TabIndex = 1
        Me.Button_Software_Path.Text = "... "
        Me.Button_Software_Path.UseVisualStyleBackColor = True
        '
        'TextBox_Software_Path
        '
        Me.TextBox_Software_Path.Location = New System.Drawing.Point(13, 33)
        Me.TextBox_Software_Path.Name = "TextBox_Software_Path"
        Me.TextBox_Software_Path.Size = New System.Drawing.Size(343, 19)
        Me.TextBox_Software_Path.TabIndex = 0
        '
        'GroupBox_Switch_User
        '
        Me.GroupBox_Switch_User.Controls.Add(Me.CheckBox_Switch_Domain)
        Me.GroupBox_Switch_User.Controls.Add(Me.Label_Switch_Domain)
        Me.GroupBox_Switch_User.Controls.Add(Me.TextBox_Switch_Domain)
        Me.GroupBox_Switch_User.Controls.Add(Me.Label_Switch_Pass)
        Me.GroupBox_Switch_User.Controls.Add(Me.Label_Switch_User)
        Me.GroupBox_Switch_User.Controls.Add(Me.MaskedTextBox_Switch_Pass)
        Me.GroupBox_Switch_User.Controls.Add(Me.TextBox_Switch_User)
        Me.GroupBox_Switch_User.Location = New System.Drawing.Point(14, 102)
        Me.GroupBox_Switch_User.Name = "GroupBox_Switch_User"
        Me.GroupBox_Switch_User.Size = New System.Drawing.Size(403, 100)
        Me.GroupBox_Switch_User.TabIndex = 2
        Me.GroupBox_Switch_User.TabStop = False
        Me.GroupBox_Switch_User.Text = "スイッチユーザー"
        '
        'CheckBox_Switch_Domain
        '
        Me.CheckBox_Switch_Domain.AutoSize = True
        Me.CheckBox_Switch_Domain.Location = New System.Drawing.Point(263, 69)
        Me.CheckBox_Switch_Domain.Name = "CheckBox_Switch_Domain"
        Me.CheckBox_Switch_Domain.Size = New System.Drawing.Size(106, 16)
        Me.CheckBox_Switch_Domain.TabIndex = 7
        Me.CheckBox_Switch_Domain.Text = "ローカルアカウント"
        Me.CheckBox_Switch_Domain.UseVisualStyleBackColor = True
        '
        'Label_Switch_Domain
        '
        Me.Label_Switch_Domain.AutoSize = True
        Me.Label_Switch_Domain.Location = New System.Drawing.Point(13, 69)
        Me.Label_Switch_Domain.Name = "Label_Switch_Domain"
        Me.Label_Switch_Domain.Size = New System.Drawing.Size(40, 12)
        Me.Label_Switch_Domain.TabIndex = 6
        Me.Label_Switch_Domain.Text = "ドメイン"
        '
        'TextBox_Switch_Domain
        '
        Me.TextBox_Switch_Domain.Location = New System.Drawing.Point(65, 66)
        Me.TextBox_Switch_Domain.Name = "TextBox_Switch_Domain"
        Me.TextBox_Switch_Domain.Size = New System.Drawing.Size(123, 19)
        Me.TextBox_Switch_Domain.TabIndex = 5
        '
        'Label_Switch_Pass
        '
        Me.Label_Switch_Pass.AutoSize = True
        Me.Label_Switch_Pass.Location = New System.Drawing.Point(193, 32)
        Me.Label_Switch_Pass.Name = "Label_Switch_Pass"
        Me.Label_Switch_Pass.Size = New System.Drawing.Size(66, 12)
        Me.Label_Switch_Pass.TabIndex = 4
        Me.Label_Switch_Pass.Text = "/　パスワード"
        '
        'Label_Switch_User
        '
        Me.Label_Switch_User.AutoSize = True
        Me.Label_Switch_User.Location = New System.Drawing.Point(13, 31)
        Me.Label_Switch_User.Name = "Label_Switch_User"
        Me.Label_Switch_User.Size = New System.Drawing.Size(49, 12)
        Me.Label_Switch_User.TabIndex = 3
        Me.Label_Switch_User.Text = "アカウント"
        '
        'MaskedTextBox_Switch_Pass
        '
        Me.MaskedTextBox_Switch_Pass.Location = New System.Drawing.Point(263, 29)
        Me.MaskedTextBox_Switch_Pass.Name = "MaskedTextBox_Switch_Pass"
        Me.MaskedTextBox_Switch_Pass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.MaskedTextBox_Switch_Pass.Size = New System.Drawing.Size(123, 19)
        Me.MaskedTextBox_Switch_Pass.TabIndex = 2
        '
        'TextBox_Switch_User
        '
        Me.TextBox_Switch_User.Location = New System.Drawing.Point(65, 28)
        Me.TextBox_Switch_User.Name = "TextBox_Switch_User"
        Me.TextBox_Switch_User.Size = New System.Drawing.Size(123, 19)
        Me.TextBox_Switch_User.TabIndex = 1
        '
        'GroupBox_Extension_Filter
        '
        Me.GroupBox_Extension_Filter.Controls.Add(Me.CheckBox_INF)
        Me.GroupBox_Extension_Filter.Controls.Add(Me.CheckBox_JAR)
        Me.GroupBox_Extension_Filter.Controls.Add(Me.CheckBox_JS)
        Me.GroupBox_Extension_Filter.Controls.Add(Me.CheckBox_VBS)
        Me.GroupBox_Extension_Filter.Controls.Add(Me.CheckBox_CMD)
        Me.GroupBox_Extension_Filter.Controls.Add(Me.CheckBox_BAT)
        Me.GroupBox_Extension_Filter.Controls.Add(Me.CheckBox_MSI)
        Me.GroupBox_Extension_Filter.Controls.Add(Me.CheckBox_EXE)
        Me.GroupBox_Extension_Filter.Location = New System.Drawing.Point(14, 208)
        Me.GroupBox_Extension_Filter.Name = "GroupBox_Extension_Filter"
        Me.GroupBox_Extension_Filter.Size = New System.Drawing.Size(403, 106)
        Me.GroupBox_Extension_Filter.TabIndex = 1
        Me.GroupBox_Extension_Filter.TabStop = False
        Me.GroupBox_Extension_Filter.Text = "拡張子フィルター"
        '
        'CheckBox_INF
        '
        Me.CheckBox_INF.AutoSize = True
        Me.CheckBox_INF.Location = New System.Drawing.Point(195, 58)
        Me.CheckBox_INF.Name = "CheckBox_INF"
        Me.CheckBox_INF.Size = New System.Drawing.Size(42, 16)
        Me.CheckBox_INF.TabIndex = 7
        Me.CheckBox_INF.Text = "INF"
        Me.CheckBox_INF.UseVisualStyleBackColor = True
        Me.CheckBox_INF.Visible = False
        '
        'CheckBox_JAR
        '
        Me.CheckBox_JAR.AutoSize = True
        Me.CheckBox_JAR.Location = New System.Drawing.Point(280, 58)
        Me.CheckBox_JAR.Name = "CheckBox_JAR"
        Me.CheckBox_JAR.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox_JAR.TabIndex = 6
        Me.CheckBox_JAR.Text = "JAR"
        Me.CheckBox_JAR.UseVisualStyleBackColor = True
        Me.CheckBox_JAR.Visible = False
        '
        'CheckBox_JS
        '
        Me.CheckBox_JS.AutoSize = True
        Me.CheckBox_JS.Location = New System.Drawing.Point(110, 58)
        Me.CheckBox_JS.Name = "CheckBox_JS"
        Me.CheckBox_JS.Size = New System.Drawing.Size(38, 16)
        Me.CheckBox_JS.TabIndex = 5
        Me.CheckBox_JS.Text = "JS"
        Me.CheckBox_JS.UseVisualStyleBackColor = True
        Me.CheckBox_JS.Visible = False
        '
        'CheckBox_VBS
        '
        Me.CheckBox_VBS.AutoSize = True
        Me.CheckBox_VBS.Location = New System.Drawing.Point(25, 58)
        Me.CheckBox_VBS.Name = "CheckBox_VBS"
        Me.CheckBox_VBS.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox_VBS.TabIndex = 4
        Me.CheckBox_VBS.Text = "VBS"
        Me.CheckBox_VBS.UseVisualStyleBackColor = True
        '
        'CheckBox_CMD
        '
        Me.CheckBox_CMD.AutoSize = True
        Me.CheckBox_CMD.Location = New System.Drawing.Point(280, 27)
        Me.CheckBox_CMD.Name = "CheckBox_CMD"
        Me.CheckBox_CMD.Size = New System.Drawing.Size(49, 16)
        Me.CheckBox_CMD.TabIndex = 3
        Me.CheckBox_CMD.Text = "CMD"
        Me.CheckBox_CMD.UseVisualStyleBackColor = True
        '
        'CheckBox_BAT
        '
        Me.CheckBox_BAT.AutoSize = True
        Me.CheckBox_BAT.Location = New System.Drawing.Point(195, 27)
        Me.CheckBox_BAT.Name = "CheckBox_BAT"
        Me.CheckBox_BAT.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox_BAT.TabIndex = 2
        Me.CheckBox_BAT.Text = "BAT"
        Me.CheckBox_BAT.UseVisualStyleBackColor = True
        '
        'CheckBox_MSI
        '
        Me.CheckBox_MSI.AutoSize = True
        Me.CheckBox_MSI.Location = New System.Drawing.Point(110, 27)
        Me.CheckBox_MSI.Name = "CheckBox_MSI"
        Me.CheckBox_MSI.Size = New System.Drawing.Size(43, 16)
        Me.CheckBox_MSI.TabIndex = 1
        Me.CheckBox_MSI.Text = "MSI"
        Me.CheckBox_MSI.UseVisualStyleBackColor = True
        '
        'CheckBox_EXE
        '
        Me.CheckBox_EXE.AutoSize = True
        Me.CheckBox_EXE.Location = New System.Drawing.Point(25, 27)
        Me.CheckBox_EXE.Name = "CheckBox_EXE"
        Me.CheckBox_EXE.Size = New System.Drawing.Size(45, 16)
        Me.CheckBox_EXE.TabIndex = 0
        Me.CheckBox_EXE.Text = "EXE"
        Me.CheckBox_EXE.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PictureBox_Icon_Image)
        Me.TabPage2.Controls.Add(Me.Label_ICON_IMAGE)
        Me.TabPage2.Controls.Add(Me.Button_Select_Software)
        Me.TabPage2.Controls.Add(Me.TextBox_Add_Software)
        Me.TabPage2.Controls.Add(Me.Label_Add_Software)
        Me.TabPage2.Controls.Add(Me.Label_Perm_Software)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage2.Controls.Add(Me.ListBox_Perm_Software)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(439, 370)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ショートカット"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PictureBox_Icon_Image
        '
        Me.PictureBox_Icon_Image.Location = New System.Drawing.Point(17, 300)
        Me.PictureBox_Icon_Image.Name = "PictureBox_Icon_Image"
        Me.PictureBox_Icon_Image.Size = New System.Drawing.Size(46, 41)
        Me.PictureBox_Icon_Image.TabIndex = 9
        Me.PictureBox_Icon_Image.TabStop = False
        Me.PictureBox_Icon_Image.WaitOnLoad = True
        '
        'Label_ICON_IMAGE
        '
        Me.Label_ICON_IMAGE.AutoSize = True
        Me.Label_ICON_IMAGE.Location = New System.Drawing.Point(14, 281)
        Me.Label_ICON_IMAGE.Name = "Label_ICON_IMAGE"
        Me.Label_ICON_IMAGE.Size = New System.Drawing.Size(64, 12)
        Me.Label_ICON_IMAGE.TabIndex = 10
        Me.Label_ICON_IMAGE.Text = "使用アイコン"
        '
        'Button_Select_Software
        '
        Me.Button_Select_Software.Location = New System.Drawing.Point(397, 243)
        Me.Button_Select_Software.Name = "Button_Select_Software"
        Me.Button_Select_Software.Size = New System.Drawing.Size(19, 19)
        Me.Button_Select_Software.TabIndex = 8
        Me.Button_Select_Software.Text = "... "
        Me.Button_Select_Software.UseVisualStyleBackColor = True
        '
        'TextBox_Add_Software
        '
        Me.TextBox_Add_Software.Location = New System.Drawing.Point(14, 243)
        Me.TextBox_Add_Software.Name = "TextBox_Add_Software"
        Me.TextBox_Add_Software.ReadOnly = True
        Me.TextBox_Add_Software.Size = New System.Drawing.Size(377, 19)
        Me.TextBox_Add_Software.TabIndex = 7
        '
        'Label_Add_Software
        '
        Me.Label_Add_Software.AutoSize = True
        Me.Label_Add_Software.Location = New System.Drawing.Point(14, 226)
        Me.Label_Add_Software.Name = "Label_Add_Software"
        Me.Label_Add_Software.Size = New System.Drawing.Size(180, 12)
        Me.Label_Add_Software.TabIndex = 6
        Me.Label_Add_Software.Text = "ショートカット作成アプリケーション選択"
        '
        'Label_Perm_Software
        '
        Me.Label_Perm_Software.AutoSize = True
        Me.Label_Perm_Software.Location = New System.Drawing.Point(14, 18)
        Me.Label_Perm_Software.Name = "Label_Perm_Software"
        Me.Label_Perm_Software.Size = New System.Drawing.Size(145, 12)
        Me.Label_Perm_Software.TabIndex = 5
        Me.Label_Perm_Software.Text = "許可登録済みアプリケーション"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button_Exec_Shortcut, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button_Cancel_Shortcut, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(274, 323)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 33)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Button_Exec_Shortcut
        '
        Me.Button_Exec_Shortcut.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_Exec_Shortcut.Location = New System.Drawing.Point(3, 3)
        Me.Button_Exec_Shortcut.Name = "Button_Exec_Shortcut"
        Me.Button_Exec_Shortcut.Size = New System.Drawing.Size(67, 27)
        Me.Button_Exec_Shortcut.TabIndex = 0
        Me.Button_Exec_Shortcut.Text = "作成"
        '
        'Button_Cancel_Shortcut
        '
        Me.Button_Cancel_Shortcut.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_Cancel_Shortcut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel_Shortcut.Location = New System.Drawing.Point(76, 3)
        Me.Button_Cancel_Shortcut.Name = "Button_Cancel_Shortcut"
        Me.Button_Cancel_Shortcut.Size = New System.Drawing.Size(67, 27)
        Me.Button_Cancel_Shortcut.TabIndex = 1
        Me.Button_Cancel_Shortcut.Text = "キャンセル"
        '
        'ListBox_Perm_Software
        '
        Me.ListBox_Perm_Software.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListBox_Perm_Software.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox_Perm_Software.FormattingEnabled = True
        Me.ListBox_Perm_Software.HorizontalScrollbar = True
        Me.ListBox_Perm_Software.ItemHeight = 15
        Me.ListBox_Perm_Software.Location = New System.Drawing.Point(14, 35)
        Me.ListBox_Perm_Software.Name = "ListBox_Perm_Software"
        Me.ListBox_Perm_Software.Size = New System.Drawing.Size(403, 169)
        Me.ListBox_Perm_Software.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.削除ToolStripMenuItem, Me.ショートカット作成ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(185, 70)
        '
        '削除ToolStripMenuItem
        '
        Me.削除ToolStripMenuItem.Image = My.Resources.Resources.delete_12x12
        Me.削除ToolStripMenuItem.Name = "削除ToolStripMenuItem"
        Me.削除ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.削除ToolStripMenuItem.Text = "削除"
        '
        'ショートカット作成ToolStripMenuItem
        '
        Me.ショートカット作成ToolStripMenuItem.Image = My.Resources.Resources.Shortcut
        Me.ショートカット作成ToolStripMenuItem.Name = "ショートカット作成ToolStripMenuItem"
        Me.ショートカット作成ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ショートカット作成ToolStripMenuItem.Text = "ショートカット作成"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 388)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(441, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'SettingDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 410)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl_Setting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "設定"
        Me.TabControl_Setting.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel_Setting.ResumeLayout(False)
        Me.GroupBox_Software_Path.ResumeLayout(False)
        Me.GroupBox_Software_Path.PerformLayout()
        Me.GroupBox_Switch_User.ResumeLayout(False)
        Me.GroupBox_Switch_User.PerformLayout()
        Me.GroupBox_Extension_Filter.ResumeLayout(False)
        Me.GroupBox_Extension_Filter.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureBox_Icon_Image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_Software_Path As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Extension_Filter As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_INF As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_JAR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_JS As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_VBS As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_CMD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_BAT As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_MSI As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_EXE As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Software_Path As System.Windows.Forms.Button
    Friend WithEvents TextBox_Software_Path As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_Switch_User As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Switch_Pass As System.Windows.Forms.Label
    Friend WithEvents Label_Switch_User As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBox_Switch_Pass As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TextBox_Switch_User As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel_Setting As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Label_Switch_Domain As System.Windows.Forms.Label
    Friend WithEvents TextBox_Switch_Domain As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_Switch_Domain As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl_Setting As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ListBox_Perm_Software As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox_Icon_Image As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Select_Software As System.Windows.Forms.Button
    Friend WithEvents TextBox_Add_Software As System.Windows.Forms.TextBox
    Friend WithEvents Label_Add_Software As System.Windows.Forms.Label
    Friend WithEvents Label_Perm_Software As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button_Exec_Shortcut As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel_Shortcut As System.Windows.Forms.Button
    Friend WithEvents Label_ICON_IMAGE As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ショートカット作成ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
