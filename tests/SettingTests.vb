Imports iLauncher

Public Class SettingTests
    Inherits FormTest

    ''' <summary>
    ''' With expected left as Nothing, no message box may appear; otherwise exactly that one text
    ''' must appear. file answers any file or folder dialog the click opens.
    ''' </summary>
    Private Sub Click(ByVal setting As SettingDialog, ByVal button As String, Optional ByVal expected As String = Nothing, Optional ByVal file As String = Nothing)
        Dim shown As List(Of String) = Answer(Sub() Find(Of Button)(setting, button).PerformClick(), file)
        If expected Is Nothing Then
            Assert.Empty(shown)
        Else
            Assert.Equal({expected}, shown)
        End If
    End Sub

    <Fact>
    Public Sub OkSavesTheInstallTabAndTheFirstSaveStartsTheTrial()
        Dim setting As SettingDialog = OpenSettings()
        SetSecret("/setting/path/apppath", Work)
        Find(Of TextBox)(setting, "TextBox_Software_Path").Text = ""
        ' The folder dialog is answered with Work, which must end up in the text box.
        Click(setting, "Button_Software_Path", file:=Work)
        Assert.Equal(Work, Find(Of TextBox)(setting, "TextBox_Software_Path").Text)
        Find(Of TextBox)(setting, "TextBox_Switch_User").Text = "installer"
        Find(Of MaskedTextBox)(setting, "MaskedTextBox_Switch_Pass").Text = "secret"
        Find(Of TextBox)(setting, "TextBox_Switch_Domain").Text = "CORP"
        ' Checking CheckBox_Switch_Domain is saved as flg "1", the same value SaveSwitchUser
        ' writes for a local account.
        Find(Of CheckBox)(setting, "CheckBox_Switch_Domain").Checked = True
        ' Only bat is switched off, so the other filter flags keep their shipped values.
        Find(Of CheckBox)(setting, "CheckBox_BAT").Checked = False

        Click(setting, "OK_Button", "設定を更新しました")

        ' Each secret is read back through GetSecret, so this also checks that the dialog encrypts
        ' with Key.
        Assert.Equal(Work, GetSecret("/setting/path/apppath"))
        Assert.Equal("installer", GetSecret("/setting/switchuser/user"))
        Assert.Equal("secret", GetSecret("/setting/switchuser/password"))
        Assert.Equal("CORP", GetSecret("/setting/switchuser/domain"))
        Assert.Equal("1", Xml.getValue(XmlFile, "/setting/switchuser/flg"))
        Assert.Equal("0", Xml.getValue(XmlFile, "/setting/filter/bat"))
        Assert.Equal("1", Xml.getValue(XmlFile, "/setting/filter/exe"))
        ' On the first save, the trial starts today, ends 30 days later and records this machine's
        ' name.
        Assert.Equal(Date.Today.ToShortDateString, GetSecret("/setting/reg/day1"))
        Assert.Equal(Date.Today.AddDays(30).ToShortDateString, GetSecret("/setting/reg/day2"))
        Assert.Equal(Environment.MachineName, GetSecret("/setting/reg/name"))
    End Sub

    <Fact>
    Public Sub MissingModuleFolderIsSavedAsThePlaceholderAndLaterSavesKeepTheTrial()
        ' Existing trial values must survive a later save unchanged.
        SetSecret("/setting/reg/day1", "2026/01/01")
        SetSecret("/setting/reg/day2", "2026/01/31")
        SetSecret("/setting/reg/name", "FIRST-PC")
        Dim setting As SettingDialog = OpenSettings()
        Find(Of TextBox)(setting, "TextBox_Software_Path").Text = Path.Combine(Work, "missing")

        Click(setting, "OK_Button", "設定を更新しました")

        ' A folder that does not exist is saved as the placeholder prompt text, encrypted like a
        ' real path.
        Assert.Equal("<モジュール配置フォルダーのパスを入力>", GetSecret("/setting/path/apppath"))
        Assert.Equal("2026/01/01", GetSecret("/setting/reg/day1"))
        Assert.Equal("2026/01/31", GetSecret("/setting/reg/day2"))
        Assert.Equal("FIRST-PC", GetSecret("/setting/reg/name"))
    End Sub

    <Fact>
    Public Sub CancelKeepsTheFileAsItWas()
        Dim before As Byte() = File.ReadAllBytes(XmlFile)
        Dim setting As SettingDialog = OpenSettings()
        Find(Of TextBox)(setting, "TextBox_Switch_User").Text = "someone"
        Find(Of CheckBox)(setting, "CheckBox_EXE").Checked = False

        Click(setting, "Cancel_Button")

        ' Cancel writes nothing, even after both fields were changed, and closes the dialog.
        Assert.Equal(before, File.ReadAllBytes(XmlFile))
        Assert.Empty(Application.OpenForms.OfType(Of SettingDialog)())
    End Sub

    <Fact>
    Public Sub ShortcutTabListsAddsAndRemovesPermittedPrograms()
        ' The two files sit in different subfolders, so the list shows full paths.
        Dim setup As String = MakeFile("a/SETUP.EXE")
        Dim tool As String = MakeFile("b/TOOL.MSI")
        File.WriteAllText(ExecuteFile, Line(setup) & vbCrLf)
        Dim setting As SettingDialog = OpenSettings()
        Dim list As ListBox = ShortcutTab(setting)
        ' The tab lists the decrypted paths from Execute.
        Assert.Equal({setup}, list.Items.Cast(Of String)())

        ' Choosing a file appends it to the list and shows its path in TextBox_Add_Software.
        Click(setting, "Button_Select_Software", file:=tool)
        Assert.Equal({setup, tool}, list.Items.Cast(Of String)())
        Assert.Equal(tool, Find(Of TextBox)(setting, "TextBox_Add_Software").Text)

        list.SelectedItem = setup
        ' Selecting an entry loads its icon into PictureBox_Icon_Image.
        Assert.NotNull(Find(Of PictureBox)(setting, "PictureBox_Icon_Image").Image)
        ClickMenu(list.ContextMenuStrip.Items, "削除ToolStripMenuItem")
        Assert.Equal({tool}, list.Items.Cast(Of String)())
        ' Deleting rewrites Execute with only the remaining program, still as an encrypted, quoted
        ' line.
        Assert.Equal({Line(tool)}, File.ReadAllLines(ExecuteFile))
    End Sub

    <Fact>
    Public Sub ShortcutTabRefusesDuplicatesAndNetworkPathsAndWarnsOfMissingFiles()
        Dim setup As String = MakeFile("SETUP.EXE")
        ' GONE.EXE is never created but is registered anyway, to test the missing-file warning.
        Dim gone As String = Path.Combine(Work, "GONE.EXE")
        File.WriteAllText(ExecuteFile, Line(setup) & vbCrLf & Line(gone) & vbCrLf)
        Dim setting As SettingDialog = OpenSettings()
        Dim list As ListBox = ShortcutTab(setting)

        ' A path already in the list is refused.
        Click(setting, "Button_Select_Software", "既に登録済みのモジュールです", setup)
        ' The same path written with backslashes is refused as not local.
        Click(setting, "Button_Select_Software", "ローカルモジュールを指定して下さい！", setup.Replace("/", "\"))
        ' Neither refusal changed Execute.
        Assert.Equal({Line(setup), Line(gone)}, File.ReadAllLines(ExecuteFile))

        ' The missing-file warning appears as soon as the entry is selected.
        Assert.Equal({"選択したファイルは存在しません！"}, Answer(Sub() list.SelectedItem = gone))
        ' Deleting with no selection warns instead of removing anything.
        Assert.Equal({"登録削除モジュールが選択されていません！"}, Answer(Sub()
                                                                        list.ClearSelected()
                                                                        ClickMenu(list.ContextMenuStrip.Items, "削除ToolStripMenuItem")
                                                                    End Sub))
    End Sub

End Class
