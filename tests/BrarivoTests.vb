Imports iLauncher

''' <summary>
''' ショートカットの作成と、ショートカットが起動する brarivo (別プロセス)
''' </summary>
Public Class BrarivoTests
    Inherits FormTest

    'brarivo.exe を引数 (ショートカットの Arguments の形) で起動し、標準エラーを返す
    Private Function RunBrarivo(ByVal arguments As String) As String
        ' Runs brarivo under mono. The exe path is quoted so spaces in the program folder survive,
        ' while arguments are appended as given, the same way a shortcut's Arguments string
        ' reaches the program.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDir(), "brarivo.exe") & """ " & arguments)
        info.UseShellExecute = False
        info.RedirectStandardError = True
        Using brarivo As Process = Process.Start(info)
            ' Standard error is read to the end before WaitForExit, so a child that fills the pipe
            ' cannot block on writing while the test blocks on waiting.
            Dim err As String = brarivo.StandardError.ReadToEnd()
            brarivo.WaitForExit()
            Return err
        End Using
    End Function

    <Fact>
    Public Sub ShortcutFromTheSettingsStartsThePermittedProgramThroughBrarivo()
        Dim marker As String = Path.Combine(Work, "ran")
        ' The marker file is written only if this shell script really runs, which proves the start
        ' went past the permission check.
        Dim setup As String = MakeFile("SETUP.EXE", "#!/bin/sh" & vbLf & "echo ran > '" & marker & "'" & vbLf)
        ' Execute holds one permitted program, as the encrypted, quoted line that Line produces.
        File.WriteAllText(ExecuteFile, Line(setup) & vbCrLf)
        SaveSwitchUser(localAccount:=False)
        Dim setting As SettingDialog = OpenSettings()
        Dim list As ListBox = ShortcutTab(setting)
        list.SelectedItem = setup

        Assert.Equal({"ショートカットを作成しました"}, Answer(Sub() Find(Of Button)(setting, "Button_Exec_Shortcut").PerformClick()))

        ' Parses the text .lnk into a dictionary: the key is the text before the first '=', and
        ' the value is everything after it, so values that contain '=' stay whole.
        Dim shortcut As Dictionary(Of String, String) = File.ReadAllLines(Path.Combine(Desktop, "SETUP.lnk")) _
            .ToDictionary(Function(field) field.Split("="c)(0), Function(field) field.Substring(field.IndexOf("="c) + 1))
        ' The shortcut starts brarivo from the program folder, not the installer, and passes the
        ' same encrypted line that Execute holds.
        Assert.Equal(Path.Combine(AppDir(), "brarivo.exe"), shortcut("TargetPath"))
        Assert.Equal(Line(setup), shortcut("Arguments"))
        Dim err As String = RunBrarivo(shortcut("Arguments"))
        ' With localAccount False, the saved domain CORP is written to standard error together
        ' with the user and the quoted command.
        Assert.Contains("user=installer domain=CORP command=""" & setup & """", err)
        ' The started script runs on its own, so the test polls for up to 5000 ms instead of
        ' checking once.
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(marker), 5000))
    End Sub

    <Fact>
    Public Sub DoubleClickAndContextMenuAlsoCreateTheShortcutButNotWithNothingChosen()
        Dim setup As String = MakeFile("SETUP.EXE")
        File.WriteAllText(ExecuteFile, Line(setup) & vbCrLf)
        Dim setting As SettingDialog = OpenSettings()
        Dim list As ListBox = ShortcutTab(setting)
        Dim shortcut As String = Path.Combine(Desktop, "SETUP.lnk")

        ' With no item selected, a double click only warns, and no shortcut file is made.
        Assert.Equal({"作成対象が選択されていません！"}, Answer(Sub() DoubleClick(list)))
        list.SelectedItem = setup
        Assert.Equal({"ショートカットを作成しました"}, Answer(Sub() DoubleClick(list)))
        Assert.True(File.Exists(shortcut))
        ' The file is deleted so that the next assertion proves the context menu creates it by
        ' itself.
        File.Delete(shortcut)
        Assert.Equal({"ショートカットを作成しました"}, Answer(Sub() ClickMenu(list.ContextMenuStrip.Items, "ショートカット作成ToolStripMenuItem")))
        Assert.True(File.Exists(shortcut))
    End Sub

    <Fact>
    Public Sub BrarivoStartsOnlyWhatAdminExecutePermitsAfterMatchingEachDecryptedLine()
        Dim setup As String = MakeFile("SETUP.EXE")
        Dim other As String = MakeFile("OTHER.EXE")
        SaveSwitchUser(localAccount:=False)

        ' Execute is still empty (the FormTest constructor cleared it), so brarivo refuses.
        Assert.Contains("許可されていないアプリケーションです。", RunBrarivo(Line(setup)))
        ' The permitted program is the second line, so a match is found only if every decrypted
        ' line is compared, not just the first.
        File.WriteAllText(ExecuteFile, Line(other) & vbCrLf & Line(setup) & vbCrLf)
        Assert.Contains("command=""" & setup & """", RunBrarivo(Line(setup)))
        File.WriteAllText(ExecuteFile, Line(other) & vbCrLf)
        Dim refused As String = RunBrarivo(Line(setup))
        Assert.Contains("許可されていないアプリケーションです。", refused)
        ' The refusal comes before any logon call, so the name of that call never appears in the
        ' error output.
        Assert.DoesNotContain("CreateProcessWithLogonW", refused)
    End Sub

    <Fact>
    Public Sub BrarivoGivesEachTypeItsCommandLineAndALocalAccountTheMachineName()
        Dim expected As Dictionary(Of String, String) = MakeInstallers()
        ' Each installer path becomes one encrypted line in Execute.
        File.WriteAllLines(ExecuteFile, expected.Keys.Select(AddressOf Line))
        SaveSwitchUser(localAccount:=True)

        For Each installer As KeyValuePair(Of String, String) In expected
            ' The expected command is the launcher prefix from MakeInstallers, then the path and a
            ' closing quote. For example, A.MSI gives command=msiexec.exe /i "<path>". With flg 1,
            ' the domain is the machine name.
            Assert.Contains("user=installer domain=" & Environment.MachineName & " command=" & installer.Value & installer.Key & """",
                            RunBrarivo(Line(installer.Key)))
        Next
    End Sub

    <Fact>
    Public Sub BrarivoReportsAFailedStartAndLogsAnException()
        Dim setup As String = MakeFile("SETUP.EXE")
        File.WriteAllText(ExecuteFile, Line(setup) & vbCrLf)

        ' No switch user is saved in this test, so the permitted program is found but the start is
        ' reported as failed.
        Assert.Contains("プロセスの起動に失敗しました。", RunBrarivo(Line(setup)))
        ' An empty argument makes Main log an exception. The log is read as code page 932, and
        ' Single relies on the constructor having removed older Log_*.txt files.
        RunBrarivo("")
        Dim log As String = File.ReadAllText(Directory.GetFiles(AppDir(), "Log_*.txt").Single(), Text.Encoding.GetEncoding(932))
        Assert.StartsWith("Exception" & vbTab & "brarivo.Module1.Main" & vbTab, log)
    End Sub

End Class
