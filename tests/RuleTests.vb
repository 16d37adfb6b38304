''' <summary>
''' ジョブが頼る規則: 設定ファイルの読み書き、両プログラムに共通の暗号化キーと MyFunc の補助
''' </summary>
Public Class RuleTests
    Inherits FormTest

    <Fact>
    Public Sub SetXmlWritesAndReadsElementsAndReportsAMissingFile()
        ' setValue returns True when the element was found and written.
        Assert.True(Xml.setValue(XmlFile, "/setting/switchuser/flg", "1"))
        Assert.Equal("1", Xml.getValue(XmlFile, "/setting/switchuser/flg"))
        ' An XPath union returns every matched value in document order, joined by
        ' Environment.NewLine.
        Assert.Equal("1" & Environment.NewLine & "1", Xml.getValue(XmlFile, "/setting/filter/exe | /setting/filter/msi"))
        ' An element that does not exist gives Nothing, not an empty string.
        Assert.Null(Xml.getValue(XmlFile, "/setting/nothing"))

        Dim missing As String = Path.Combine(Work, "Property.xml")
        ' Work has no Property.xml, so setValue fails with False, getValue gives Nothing, and the
        ' failure is logged under the brarivo.SetXml.getValue name.
        Assert.False(Xml.setValue(missing, "/setting/switchuser/flg", "1"))
        Assert.Null(Xml.getValue(missing, "/setting/switchuser/flg"))
        Assert.Contains("brarivo.SetXml.getValue", File.ReadAllText(Directory.GetFiles(AppDir(), "Log_*.txt").Single(), Text.Encoding.GetEncoding(932)))
    End Sub

    <Fact>
    Public Sub BothProgramsEncryptWithTheOneKey()
        ' MyFunc's KEY constant must equal iLauncher's KEY, or neither program could read what the
        ' other encrypted; the shipped full-access password decrypts with it.
        Assert.Equal(Key, ConstValue(GetType(MyFunc), "KEY"))
        Assert.Equal("fullaccess", GetSecret("/setting/auth/full"))
        Dim secret As String = MyEncrypt.EncryptString("/opt/インストーラ/SETUP.EXE", Key)
        Assert.Equal("/opt/インストーラ/SETUP.EXE", MyEncrypt.DecryptString(secret, Key))
        ' A different key must not recover the plain text.
        Assert.NotEqual("/opt/インストーラ/SETUP.EXE", MyEncrypt.DecryptString(secret, "another key"))
    End Sub

    <Fact>
    Public Sub CreateTextLeavesTheFileFreeForTheNextWrite()
        Dim text As String = Path.Combine(Work, "new.txt")
        File.WriteAllText(text, "old")
        ' CreateText empties an existing file and releases it, so the append after it succeeds and
        ' leaves only "new".
        Assert.True(New MyFunc().CreateText(text))
        File.AppendAllText(text, "new")
        Assert.Equal("new", File.ReadAllText(text))
    End Sub

    <Fact>
    Public Sub CommandWaitsForABatchThatPrintsMoreThanThePipeHolds()
        Dim marker As String = Path.Combine(Work, "done")
        ' The batch writes 300000 bytes to standard output, more than a pipe buffer holds, so
        ' Command must drain the output while it waits or the child blocks.
        Dim batch As String = MakeFile("NOISY.BAT", "#!/bin/sh" & vbLf & "head -c 300000 /dev/zero | tr '\0' x" & vbLf & "echo done > '" & marker & "'" & vbLf)
        Dim run As Threading.Tasks.Task(Of Boolean) = Threading.Tasks.Task.Run(Function() New MyFunc().Command(batch, 1))
        ' Running on a task with a 30-second wait turns a hang into a failed assertion.
        Assert.True(run.Wait(30000))
        Assert.True(run.Result)
        Assert.True(File.Exists(marker))
    End Sub

    <Fact>
    Public Sub ConnectClosesTheConnectionItTested()
        ' Port 0 lets the system pick a free loopback port.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
            Assert.True(New MyFunc().connect(IPAddress.Loopback.ToString(), port))
            Using peer As TcpClient = listener.AcceptTcpClient()
                peer.ReceiveTimeout = 5000
                ' Read returns 0 only when connect has closed its side. The ReceiveTimeout makes a
                ' connection left open fail after 5 seconds instead of hanging.
                Assert.Equal(0, peer.GetStream().Read(New Byte(0) {}, 0, 1))
            End Using
        Finally
            listener.Stop()
        End Try
    End Sub

    'HKEY_LOCAL_MACHINE は tests/run.sh の MONO_REGISTRY_PATH (一時フォルダー) にある
    <Fact>
    Public Sub GetRegValueFindsTheValueBesideSubkeysAndUnderEverySubkey()
        ' A unique key name per run keeps tests apart, and the whole tree is removed in Finally.
        Dim root As String = "SOFTWARE\iLauncherTest_" & Guid.NewGuid().ToString("N")
        Try
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(root)
                key.SetValue("InstallDir", "/opt/root")
                key.CreateSubKey("Child").Close()
            End Using
            Dim fnc As New MyFunc()
            Dim found As String = Nothing
            ' The value sits directly under root even though root also has a subkey, and it must
            ' still be found.
            fnc.GetRegValue(root, "InstallDir", found)
            Assert.Equal("/opt/root", found)

            '値はレジストリが最後に列挙するサブキーにだけある
            Using vendor As RegistryKey = Registry.LocalMachine.CreateSubKey(root & "\Vendor")
                vendor.CreateSubKey("First").Close()
                vendor.CreateSubKey("Second").Close()
                ' The value is placed in the last name GetSubKeyNames returns, so finding it
                ' proves every subkey is searched.
                Using last As RegistryKey = vendor.OpenSubKey(vendor.GetSubKeyNames().Last(), True)
                    last.SetValue("InstallDir", "/opt/last")
                End Using
            End Using
            found = Nothing
            fnc.GetRegValue(root & "\Vendor", "InstallDir", found)
            Assert.Equal("/opt/last", found)
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(root)
        End Try
    End Sub

    <Fact>
    Public Sub PartitionStringBSplitsFromTheFirstByteEveryTimeAndRepeatsNoByte()
        Dim fnc As New MyFunc()
        ' LeftB counts bytes, so one byte of the UNC path gives a single backslash.
        Assert.Equal("\", fnc.LeftB("\\server\share", 1))
        ' The string is cut every 3 bytes, and each piece after the first follows a CRLF and the
        ' ">" prefix: "abcdefg" gives abc, >def, >g.
        Assert.Equal("abc" & vbCrLf & ">def" & vbCrLf & ">g", fnc.PartitionStringB("abcdefg", 3, ">"))
        ' When the length is a multiple of 3, the result still ends with a CRLF and a bare ">".
        Assert.Equal("abc" & vbCrLf & ">def" & vbCrLf & ">", fnc.PartitionStringB("abcdef", 3, ">"))
    End Sub

End Class
