''' <summary>
''' Takes an encrypted program path from the first command-line argument, decrypts it, and launches
''' it under stored credentials only if it matches a line of an allow-list file. The allow-list is
''' read in code page 932 (Shift_JIS), and each line has its double quotes removed and is decrypted
''' with the same KEY before an exact, case-sensitive comparison. The account name, password and
''' domain come from a settings XML through SetXml.getValue and are decrypted the same way. The file
''' extension then chooses the launcher that wraps the path, and SwitchUser.RunAs starts it. A
''' rejection or failed launch runs an error script through wscript, while exceptions are only
''' logged.
''' </summary>
Module Module1
    Sub Main(ByVal CmdArgs() As String)
        Try
            Dim exePath As String   '実行ファイル
            Dim SaveLine As String  '許可ファイル
            Dim extension As String '拡張子
            Dim cmd As String       '実行コマンド
            Dim user As String      '実行ユーザ
            Dim pas As String       '実行パスワード
            Dim domain As String    '実行ドメイン

            ' CmdArgs(0) must be present; with no argument the index throws, and control falls to
            ' the Catch, which only logs.
            exePath = MyEncrypt.DecryptString(CmdArgs(0), KEY)

            Dim fnc As New MyFunc
            Dim FilePath As String
            FilePath = fnc.AppPath() & APP_PATH_FILE
            Dim sysRead As New System.IO.StreamReader(FilePath, System.Text.Encoding.GetEncoding(932))

            ' An empty allow-list rejects every path before any comparison is made.
            If sysRead.Peek() < 0 Then
                fnc.Command("wscript """ & fnc.AppPath() & ERR_VBS & """ 許可されていないアプリケーションです。", 0)
                sysRead.Close()
                Exit Sub
            End If

            Do While sysRead.Peek() >= 0 'ファイルの終端までループ
                SaveLine = MyEncrypt.DecryptString(Replace(sysRead.ReadLine(), """", "", , , CompareMethod.Binary), KEY)
                If SaveLine = exePath Then
                    Exit Do
                Else
                    ' A non-matching line that is also the last one ends the run with the
                    ' rejection message, so getting past the loop means a match was found.
                    If sysRead.Peek = -1 Then
                        fnc.Command("wscript """ & fnc.AppPath() & ERR_VBS & """ 許可されていないアプリケーションです。", 0)
                        sysRead.Close()
                        Exit Sub
                    End If
                End If
            Loop
            sysRead.Close()


            Dim xml As New SetXml
            Dim xmlfile As String
            xmlfile = fnc.AppPath() & SETTING_XML_FILE

            user = MyEncrypt.DecryptString(xml.getValue(xmlfile, SET_SWITCH_USER), KEY)
            pas = MyEncrypt.DecryptString(xml.getValue(xmlfile, SET_SWITCH_PASS), KEY)
            domain = MyEncrypt.DecryptString(xml.getValue(xmlfile, SET_SWITCH_DOMAIN), KEY)

            ' A flag of "0" keeps the decrypted domain; any other value uses the local machine
            ' name, so the account is looked up as a local one.
            If xml.getValue(xmlfile, SET_SWITCH_FLG) = "0" Then
                domain = MyEncrypt.DecryptString(xml.getValue(xmlfile, SET_SWITCH_DOMAIN), KEY)
            Else
                domain = fnc.MachineName()
            End If

            cmd = Nothing
            ' Upper-casing makes the match case-insensitive, e.g. setup.Msi gives .MSI and becomes
            ' msiexec.exe /i "path".
            extension = fnc.GetFileExtension(exePath).ToUpper

            If extension = ".EXE" Then
                cmd = """" & exePath & """"
            ElseIf extension = ".MSI" Then
                cmd = "msiexec.exe /i """ & exePath & """"
            ElseIf extension = ".CMD" Then
                cmd = "cmd.exe /c """ & exePath & """"
            ElseIf extension = ".BAT" Then
                cmd = "cmd.exe /c """ & exePath & """"
            ElseIf extension = ".VBS" Then
                cmd = "wscript.exe """ & exePath & """"
            ElseIf extension = ".JS" Then
            ElseIf extension = ".INF" Then
            ElseIf extension = ".JAR" Then
            End If

            Dim sw As New SwitchUser
            If sw.RunAs(user, pas, domain, cmd) = False Then
                fnc.Command("wscript """ & fnc.AppPath() & ERR_VBS & """ プロセスの起動に失敗しました。", 0)
            End If

        Catch ex As Exception
            Dim fnc As New MyFunc
            fnc.CreateLog("Exception" & vbTab & "brarivo.Module1.Main" & vbTab & ex.Message)
        End Try

    End Sub
End Module
