<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip_InstallLauncher = New System.Windows.Forms.MenuStrip
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ツールTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.設定DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.レジストRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプHToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.バージョンAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip_InstallLauncher = New System.Windows.Forms.StatusStrip
        Me.ListBox_Select_Software = New System.Windows.Forms.ListBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.再読込ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.インストールToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip_InstallLauncher.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip_InstallLauncher
        '
        Me.MenuStrip_InstallLauncher.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.ツールTToolStripMenuItem, Me.ヘルプHToolStripMenuItem})
        Me.MenuStrip_InstallLauncher.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip_InstallLauncher.Name = "MenuStrip_InstallLauncher"
        Me.MenuStrip_InstallLauncher.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip_InstallLauncher.Size = New System.Drawing.Size(629, 26)
        Me.MenuStrip_InstallLauncher.TabIndex = 3
        Me.MenuStrip_InstallLauncher.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.終了ToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.ファイルToolStripMenuItem.Text = "ファイル(&F)"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.終了ToolStripMenuItem.Text = "終了(&X)"
        '
        'ツールTToolStripMenuItem
        '
        Me.ツールTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.設定DToolStripMenuItem, Me.レジストRToolStripMenuItem})
        Me.ツールTToolStripMenuItem.Name = "ツールTToolStripMenuItem"
        Me.ツールTToolStripMenuItem.Size = New System.Drawing.Size(74, 22)
        Me.ツールTToolStripMenuItem.Text = "ツール(&T)"
        '
        '設定DToolStripMenuItem
        '
        Me.設定DToolStripMenuItem.Image = My.Resources.Resources.settings_16
        Me.設定DToolStripMenuItem.Name = "設定DToolStripMenuItem"
        Me.設定DToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.設定DToolStripMenuItem.Text = "設定(&S)"
        '
        'レジストRToolStripMenuItem
        '
        Me.レジストRToolStripMenuItem.Image = My.Resources.Resources.Keys
        Me.レジストRToolStripMenuItem.Name = "レジストRToolStripMenuItem"
        Me.レジストRToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.レジストRToolStripMenuItem.Text = "レジスト(&R)"
        Me.レジストRToolStripMenuItem.Visible = False
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ヘルプHToolStripMenuItem1, Me.バージョンAToolStripMenuItem})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(75, 22)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'ヘルプHToolStripMenuItem1
        '
        Me.ヘルプHToolStripMenuItem1.Image = My.Resources.Resources.Help_s
        Me.ヘルプHToolStripMenuItem1.Name = "ヘルプHToolStripMenuItem1"
        Me.ヘルプHToolStripMenuItem1.Size = New System.Drawing.Size(178, 22)
        Me.ヘルプHToolStripMenuItem1.Text = "ヘルプ(&H)"
        '
        'バージョンAToolStripMenuItem
        '
        Me.バージョンAToolStripMenuItem.Name = "バージョンAToolStripMenuItem"
        Me.バージョンAToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.バージョンAToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'StatusStrip_InstallLauncher
        '
        Me.StatusStrip_InstallLauncher.Location = New System.Drawing.Point(0, 215)
        Me.StatusStrip_InstallLauncher.Name = "StatusStrip_InstallLauncher"
        Me.StatusStrip_InstallLauncher.Size = New System.Drawing.Size(629, 22)
        Me.StatusStrip_InstallLauncher.SizingGrip = False
        Me.StatusStrip_InstallLauncher.TabIndex = 4
        Me.StatusStrip_InstallLauncher.Text = "StatusStrip1"
        '
        'ListBox_Select_Software
        '
        Me.ListBox_Select_Software.BackColor = System.Drawing.SystemColors.Control
        Me.ListBox_Select_Software.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox_Select_Software.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox_Select_Software.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox_Select_Software.FormattingEnabled = True
        Me.ListBox_Select_Software.HorizontalScrollbar = True
        Me.ListBox_Select_Software.ItemHeight = 20
        Me.ListBox_Select_Software.Location = New System.Drawing.Point(0, 26)
        Me.ListBox_Select_Software.Name = "ListBox_Select_Software"
        Me.ListBox_Select_Software.ScrollAlwaysVisible = True
        Me.ListBox_Select_Software.Size = New System.Drawing.Size(629, 189)
        Me.ListBox_Select_Software.TabIndex = 5
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.再読込ToolStripMenuItem, Me.インストールToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 48)
        '
        '再読込ToolStripMenuItem
        '
        Me.再読込ToolStripMenuItem.Image = My.Resources.Resources.RepeatHS
        Me.再読込ToolStripMenuItem.Name = "再読込ToolStripMenuItem"
        Me.再読込ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.再読込ToolStripMenuItem.Text = "再読込"
        '
        'インストールToolStripMenuItem
        '
        Me.インストールToolStripMenuItem.Image = My.Resources.Resources.Setup_Install
        Me.インストールToolStripMenuItem.Name = "インストールToolStripMenuItem"
        Me.インストールToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.インストールToolStripMenuItem.Text = "インストール"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 237)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.ListBox_Select_Software)
        Me.Controls.Add(Me.StatusStrip_InstallLauncher)
        Me.Controls.Add(Me.MenuStrip_InstallLauncher)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip_InstallLauncher
        Me.MaximumSize = New System.Drawing.Size(645, 275)
        Me.MinimumSize = New System.Drawing.Size(645, 275)
        Me.Name = "Main"
        Me.Text = "iLauncher"
        Me.MenuStrip_InstallLauncher.ResumeLayout(False)
        Me.MenuStrip_InstallLauncher.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip_InstallLauncher As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ツールTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バージョンAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip_InstallLauncher As System.Windows.Forms.StatusStrip
    Friend WithEvents 設定DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents レジストRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox_Select_Software As System.Windows.Forms.ListBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 再読込ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents インストールToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
