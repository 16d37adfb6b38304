''' <summary>
''' Drives the main window opened by StartMain and checks its installer list and how it starts the
''' chosen program. The helpers read the ListBox_Select_Software items and click the context menu's
''' reload and install items; install goes through Answer, so the message box texts come back as a
''' list. The list is built from the module folder saved at /setting/path/apppath and from the
''' extension flags in Property.xml, so each test writes these before StartMain and calls Reload
''' after changing them. Starts are observed through standard error captured by StdErr and through
''' marker files written by the test scripts.
''' </summary>
Public Class MainTests
    Inherits FormTest

    Private Function List(ByVal main As Form) As ListBox
        Return Find(Of ListBox)(main, "ListBox_Select_Software")
    End Function

    Private Function Items(ByVal main As Form) As String()
        Return List(main).Items.Cast(Of String)().ToArray()
    End Function

    Private Sub Reload(ByVal main As Form)
        ClickMenu(main.ContextMenuStrip.Items, "再読込ToolStripMenuItem")
    End Sub

    Private Function Install(ByVal main As Form) As List(Of String)
        Return Answer(Sub() ClickMenu(main.ContextMenuStrip.Items, "インストールToolStripMenuItem"))
    End Function

    <Fact>
    Public Sub ListsTheAllowedInstallersOfTheModuleFolderAndReloads()
        Dim setup As String = MakeFile("SETUP.EXE")
        Dim tool As String = MakeFile("sub/TOOL.MSI")
        Dim batch As String = MakeFile("RUN.BAT")
        SetSecret("/setting/path/apppath", Work)

        Dim main As Form = StartMain()
        ' Files in subfolders are listed too, as full paths.
        Assert.Equal({setup, tool, batch}, Items(main))

        Dim added As String = MakeFile("NEW.CMD")
        Reload(main)
        ' Reload picks up a file created after the window opened, without restarting it.
        Assert.Equal({setup, tool, batch, added}, Items(main))
    End Sub

    <Fact>
    Public Sub FilterFlagsDecideTheListAndNoneLeavesTheMessage()
        MakeFile("SETUP.EXE")
        Dim script As String = MakeFile("A.VBS")
        Dim js As String = MakeFile("B.JS")
        SetSecret("/setting/path/apppath", Work)
        ' With exe switched off and js switched on, SETUP.EXE drops out while A.VBS and B.JS
        ' remain.
        Xml.setValue(XmlFile, "/setting/filter/exe", "0")
        Xml.setValue(XmlFile, "/setting/filter/js", "1")

        Dim main As Form = StartMain()
        Assert.Equal({script, js}, Items(main))

        For Each flag As String In {"exe", "msi", "vbs", "bat", "cmd", "js", "inf", "jar"}
            Xml.setValue(XmlFile, "/setting/filter/" & flag, "0")
        Next
        ' Once all eight flags are "0", the list holds the single message text in place of paths.
        Reload(main)
        Assert.Equal({"許可されたインストーラはありません"}, Items(main))
    End Sub

    <Fact>
    Public Sub WithoutAModuleFolderTheDocFolderIsListed()
        ' With no apppath saved, the doc folder under the program folder is listed. That folder is
        ' shared with other tests, so the file is removed in Finally.
        Dim setup As String = Path.Combine(AppDir(), "doc", "SETUP.EXE")
        File.WriteAllText(setup, "")
        Try
            ' Backslashes are turned into slashes so GetFileName works whichever separator the
            ' list item uses.
            Assert.Equal({"SETUP.EXE"}, Items(StartMain()).Select(Function(item) Path.GetFileName(item.Replace("\", "/"))))
        Finally
            File.Delete(setup)
        End Try
    End Sub

    <Fact>
    Public Sub DoubleClickStartsTheChosenExeAsTheSwitchUserWithTheSavedDomain()
        Dim marker As String = Path.Combine(Work, "ran")
        Dim setup As String = MakeFile("SETUP.EXE", "#!/bin/sh" & vbLf & "echo ran > '" & marker & "'" & vbLf)
        SetSecret("/setting/path/apppath", Work)
        SaveSwitchUser(localAccount:=False)
        Dim main As Form = StartMain()
        List(main).SelectedItem = setup

        Dim shown As List(Of String) = Nothing
        ' StdErr wraps Answer so that both message boxes and standard error are captured from the
        ' one double click.
        Dim err As String = StdErr(Sub() shown = Answer(Sub() DoubleClick(List(main))))

        ' A successful start shows no message box.
        Assert.Empty(shown)
        Assert.Contains("user=installer domain=CORP command=""" & setup & """", err)
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(marker), 5000))
    End Sub

    <Fact>
    Public Sub InstallGivesEachTypeItsCommandLineAndALocalAccountTheMachineName()
        Dim expected As Dictionary(Of String, String) = MakeInstallers()
        SetSecret("/setting/path/apppath", Work)
        SaveSwitchUser(localAccount:=True)
        Dim main As Form = StartMain()

        For Each installer As KeyValuePair(Of String, String) In expected
            List(main).SelectedItem = installer.Key
            ' Each type must start without any message box before its command line is checked.
            Dim err As String = StdErr(Sub() Assert.Empty(Install(main)))
            Assert.Contains("user=installer domain=" & Environment.MachineName & " command=" & installer.Value & installer.Key & """", err)
        Next
    End Sub

    <Fact>
    Public Sub InstallReportsNothingChosenAFileThatHasGoneAndAFailedStart()
        Dim setup As String = MakeFile("SETUP.EXE")
        Dim gone As String = MakeFile("GONE.EXE")
        SetSecret("/setting/path/apppath", Work)
        Dim main As Form = StartMain()

        ' The three failures are checked in turn: nothing selected, a listed file deleted before
        ' install, and an existing file whose start fails because no switch user is saved.
        Assert.Equal({"実行ファイルが選択されていません！"}, Install(main))
        List(main).SelectedItem = gone
        File.Delete(gone)
        Assert.Equal({"実行ファイルが存在しません！"}, Install(main))
        List(main).SelectedItem = setup
        Assert.Equal({"プロセスの起動に失敗しました。"}, Install(main))
    End Sub

End Class
