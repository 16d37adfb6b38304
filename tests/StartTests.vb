''' <summary>
''' Checks the main window as StartMain opens it, with its title and three menu-bar menus, the
''' version dialog reached from the Help menu, and that File then Exit hides the window and leaves
''' no form open. Menu-bar items are clicked from parent to child through ClickMenu.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub MainWindowOpensFromTheStartWithItsMenus()
        Dim main As Form = StartMain()

        Assert.IsType(Of iLauncher.Main)(main)
        Assert.True(main.Visible)
        Assert.Equal("iLauncher", main.Text)
        Assert.Equal({"ファイル(&F)", "ツール(&T)", "ヘルプ(&H)"},
                     main.MainMenuStrip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
    End Sub

    <Fact>
    Public Sub VersionDialogShowsProductVersionAndCopyrightOfTheBuild()
        Dim main As Form = StartMain()
        ClickMenu(main.MainMenuStrip.Items, "ヘルプHToolStripMenuItem", "バージョンAToolStripMenuItem")

        Dim dialog As iLauncher.VersionDialog = OpenForm(Of iLauncher.VersionDialog)()
        Assert.Equal("iLauncher", Find(Of Label)(dialog, "Label_Software_Name").Text)
        Assert.Equal("Version. 1.0.0.0", Find(Of Label)(dialog, "Label_Version").Text)
        Assert.Equal("Copyright © InstallLauncher", Find(Of Label)(dialog, "Label_CopyRight").Text)
    End Sub

    <Fact>
    Public Sub FileExitClosesTheProgram()
        Dim main As Form = StartMain()
        ClickMenu(main.MainMenuStrip.Items, "ファイルToolStripMenuItem", "終了ToolStripMenuItem")

        Assert.False(main.Visible)
        Assert.Empty(Application.OpenForms)
    End Sub

End Class
