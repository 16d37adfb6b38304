' General helpers: thin wrappers over System.IO for paths, attributes and file operations, code
' page 932 text reading, writing and logging, recursive file, folder and size scans, byte-based
' string slicing, process launch, network checks, registry lookup and rounding. Many of them catch
' exceptions and report failure as False or Nothing instead of throwing. CreateLog builds a daily
' file name under AppPath and passes each line to CreateTextFile. Both lock on the instance, so
' the lock orders writers only when they share one MyFunc. The byte helpers share the byteStart
' field: MidB advances it, and PartitionStringB resets it and then relies on that advance to find
' each next chunk.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.Text
Imports System.Reflection
Imports System.Threading


Public Class MyFunc

    ''' <summary>
    ''' Current 1-based byte position that PartitionStringB uses as the start of each chunk. MidB
    ''' moves it forward after every call, including calls made through LeftB. PartitionStringB
    ''' sets it back to 1 before it splits.
    ''' </summary>
    Private byteStart As Integer = 1
    '★★★拡張子変更★★★
    Public Function ChangeExtension(ByVal FileName As String, ByVal NewExtension As String) As String
        Return System.IO.Path.ChangeExtension(FileName, NewExtension)
    End Function

    '★★★拡張子取得★★★
    Public Function GetFileExtension(ByVal FileName As String) As String
        Return System.IO.Path.GetExtension(FileName)
    End Function
    '★★★ファイル名取得★★★
    Public Function GetFileName(ByVal FileName As String) As String
        Return System.IO.Path.GetFileName(FileName)
    End Function
    '★★★ファイル名取得(拡張子なし)★★★
    Public Function GetFileNameWithoutExtension(ByVal FileName As String) As String
        Return System.IO.Path.GetFileNameWithoutExtension(FileName)
    End Function
    '★★★ファイルの属性を取得(読み取り属性)★★★
    Public Function GetFileAttributes(ByVal FileName As String) As Boolean
        ' True only when the ReadOnly flag is among the file's attributes; other flags such as
        ' Hidden or Archive do not affect the result.
        If (System.IO.File.GetAttributes(FileName) And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
            Return True
        Else
            Return False
        End If

    End Function
    '★★★作成日時を取得★★★
    Public Function GetCreationTime(ByVal FileName As String) As Date
        Return System.IO.File.GetCreationTime(FileName)
    End Function
    '★★★更新日時を取得★★★
    Public Function GetLastWriteTime(ByVal FileName As String) As Date
        Return System.IO.File.GetLastWriteTime(FileName)
    End Function
    '★★★アクセス日時を取得★★★
    Public Function GetLastAccessTime(ByVal FileName As String) As Date
        Return System.IO.File.GetLastAccessTime(FileName)
    End Function
    '★★★読み取り専用にする★★★
    Public Function SetAttributes(ByVal FileName As String) As Boolean
        ' ReadOnly is ORed into the existing attributes so flags already set stay, and the re-read
        ' below reports whether the flag actually took. There is no Try, so an exception from
        ' File.GetAttributes reaches the caller.
        System.IO.File.SetAttributes(FileName, System.IO.File.GetAttributes(FileName) Or System.IO.FileAttributes.ReadOnly)
        If (System.IO.File.GetAttributes(FileName) And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
            Return True
        Else
            Return False
        End If

    End Function
    '★★★削除★★★
    Public Function FileDelete(ByVal FileName As String) As Boolean
        Try

            ' File.Delete does not throw for a file that does not exist, so that case still
            ' returns True; only a thrown exception, such as a missing folder or a locked file,
            ' gives False.
            System.IO.File.Delete(FileName)
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    '★★★ファイル移動★★★
    Public Function FileMove(ByVal FileName As String, ByVal Fname As String) As Boolean
        Try
            ' File.Move does not replace an existing destination, so a Fname that is already taken
            ' ends in False, unlike FileCopy.
            System.IO.File.Move(FileName, Fname)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    '★★★コピー★★★
    Public Function FileCopy(ByVal FileName As String, ByVal Fname As String) As Boolean
        Try

            ' The True argument lets the copy overwrite an existing Fname.
            System.IO.File.Copy(FileName, Fname, True)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    '★★★テキスト作成★★★
    Public Function CreateText(ByVal FileName As String) As Boolean
        Try

            ' Creates an empty file or truncates an existing one; the writer is closed at once so
            ' the file is not left open.
            System.IO.File.CreateText(FileName).Close()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    '★★★ファイルの存在確認★★★
    Public Function FileExists(ByVal FileName As String) As Boolean
        If System.IO.File.Exists(FileName) Then
            Return True
        Else
            Return False
        End If

    End Function
    '★★★対象のファイルをすべて格納する★★★
    Public Sub GetFiles(ByVal FolderName As String _
                        , ByVal SearchPattern As String _
                        , ByVal SearchMode As Integer _
                        , ByRef Files As ArrayList)

        ' An exception, such as a folder that cannot be listed, ends this call silently and keeps
        ' whatever was already added to Files.
        Try
            ' Any path containing that folder name is skipped together with its files; the test is
            ' a substring match anywhere in the full path.
            If InStr(FolderName, "System Volume Information") = 0 Then
                Dim tmpFiles() As String
                tmpFiles = System.IO.Directory.GetFiles(FolderName, SearchPattern)
                Files.AddRange(tmpFiles)
                ' SearchMode 1 stops after this folder's own files. Any other value also walks the
                ' immediate subfolders, but each of those calls passes 1, so the scan goes only
                ' one level down: for C:\A containing C:\A\B\C, files in A and B are added and
                ' none from C.
                If SearchMode = 1 Then Exit Sub
                Dim entries() As String = System.IO.Directory.GetDirectories(FolderName)
                Dim entry As String
                For Each entry In entries
                    If InStr(entry, "System Volume Information") = 0 Then
                        GetFiles(entry, SearchPattern, 1, Files)
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    '★★★ファイルパス削除ファイルネーム生成★★★
    Public Function DeleteFilePath(ByVal Files As ArrayList, ByVal FileName As ArrayList) As Boolean
        Try

            Dim tmpFileName As String
            For Each tmpFileName In Files
                ' Only the name after the last separator is kept. Equal names from different
                ' folders are all added, appended after whatever FileName already holds.
                tmpFileName = GetFileName(tmpFileName)
                FileName.Add(tmpFileName)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '★★★ファイルパス検索★★★
    Public Function GetFilePath(ByVal FileName As String _
                   , ByVal FolderPath As String) As String
        Try
            Dim tmpFilePath As String
            Dim Files As New ArrayList
            Dim tmpFolderPath As String = AppPath() & "\" & FolderPath

            ' Mode 0 covers the folder and its direct subfolders, and the first match in GetFiles'
            ' order wins, so a file in the top folder beats one with the same name below it.
            GetFiles(tmpFolderPath, "*.*", 0, Files)
            For Each tmpFilePath In Files
                ' The text after the last backslash is compared with FileName as a whole, so
                ' FileName must be a bare name including its extension.
                If Mid(tmpFilePath, InStrRev(tmpFilePath, "\") + 1, Len(tmpFilePath)) = FileName Then
                    Return tmpFilePath
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    '★★★テキスト読み込み★★★
    Public Function GetTextStream(ByVal FilePath As String) As String
        ' Reads the whole file as code page 932 (Shift-JIS). There is no Try, so a missing file
        ' throws to the caller.
        Dim sr As New System.IO.StreamReader(FilePath, System.Text.Encoding.GetEncoding(932))
        GetTextStream = sr.ReadToEnd()
        sr.Close()
    End Function
    '★★★テキスト保存★★★
    Public Function SaveTextStream(ByVal FilePath As String _
                              , ByVal Stream As String) As Boolean
        Try

            ' The False append flag overwrites any existing file, and the text is written as-is
            ' with no line break added, unlike CreateTextFile.
            Dim sw As New System.IO.StreamWriter(FilePath, False, System.Text.Encoding.GetEncoding(932))
            sw.Write(Stream)
            sw.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    '★★★テキスト追記★★★
    Public Function CreateTextFile(ByVal FilePath As String _
                                  , ByVal Stream As String) As Boolean

        ' The lock is on this instance, so it serializes only callers sharing the same MyFunc. The
        ' retry loop below runs while the lock is held, so other such callers also wait through
        ' the sleeps.
        Monitor.Enter(Me)
        Try
            Dim intCount As Integer = 0

            While True
                Try

                    ' The file is opened in append mode on each attempt and closed right away, so
                    ' it is held only while one line is written.
                    Dim sw As New StreamWriter(FilePath, True, Encoding.GetEncoding(932))
                    sw.WriteLine(Stream)
                    sw.Close()
                    Exit While

                Catch ex As IOException

                    ' Only IOException, such as the file being held by another process, is
                    ' retried. Each failure waits one second, and the 31st failure is rethrown and
                    ' turned into False by the outer Catch, so a call can take about 30 seconds
                    ' before giving up.
                    intCount = intCount + 1
                    If intCount > 30 Then
                        Throw ex

                    Else
                        Threading.Thread.Sleep(1000)
                    End If

                End Try
            End While
            Return True
        Catch ex As Exception
            Return False
        Finally
            Monitor.Exit(Me)
        End Try
    End Function
    '★★★ログ作成★★★
    Public Function CreateLog(ByVal Stream As String) As Boolean
        Dim tmpFilePath As String
        Monitor.Enter(Me)
        Try

            ' There is one file per day beside the executable. Today becomes text in the current
            ' culture's short date format, and slashes are removed so it fits in a file name;
            ' other separators stay in place.
            tmpFilePath = AppPath() & "\Log_" & Replace(Today, "/", "") & ".txt"
            ' CreateTextFile takes the same lock again, and Monitor is reentrant for the owning
            ' thread, so this nested entry does not block.
            If CreateTextFile(tmpFilePath, Stream) Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            Return False
        Finally
            Monitor.Exit(Me)
        End Try

    End Function
    '★★★アプリケーションのパス呼び出し★★★
    Public Function AppPath() As String
        ' This is the folder of the running assembly's file, not the current directory; the log
        ' and GetFilePath paths are built from it.
        AppPath = System.IO.Path.GetDirectoryName( _
                         System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function
    '★★★Windowsパス呼び出し★★★
    Public Function WindowsDir() As String
        WindowsDir = Environment.GetEnvironmentVariable("windir")
    End Function
    '★★★システムパス呼び出し★★★
    Public Function SystemDir() As String
        SystemDir = Environment.GetFolderPath(Environment.SpecialFolder.System)

    End Function
    '★★★フォルダパス取得★★★
    Public Function GetDirectoryName(ByVal fileName As String) As String
        GetDirectoryName = System.IO.Path.GetDirectoryName(fileName)

    End Function
    '★★★ドライブ名取得★★★
    Public Function GetPathRoot(ByVal fileName As String) As String
        GetPathRoot = System.IO.Path.GetPathRoot(fileName)

    End Function
    '★★★フォルダの存在確認★★★
    Public Function FolderExists(ByVal dirPath As String) As Boolean
        If System.IO.Directory.Exists(dirPath) Then
            Return True
        Else
            Return False
        End If

    End Function
    '★★★対象のフォルダをすべて格納する★★★
    Public Sub GetFolders(ByVal dirPath As String, _
    ByRef subFolders As System.Collections.ArrayList)
        ' The walk is depth-first, and each folder is added before its own subfolders. An error in
        ' one branch ends only that call's listing, and the parent continues with its next folder.
        Try

            Dim dirs() As String
            dirs = System.IO.Directory.GetDirectories(dirPath)
            Dim dir As String
            For Each dir In dirs
                subFolders.Add(dir)
                GetFolders(dir, subFolders)
            Next
        Catch ex As Exception

        End Try

    End Sub

    '★フォルダのサイズを返す関数
    Public Function GetFolderSize(ByVal dirInfo As IO.DirectoryInfo) As Long

        ' Sums file lengths here and in every subfolder recursively. An exception at any level
        ' makes that level return 0, dropping its files already counted and its subtree, while the
        ' parent still adds its other subfolders.
        Try

            Dim size As Long = 0
            Dim fi As System.IO.FileInfo
            For Each fi In dirInfo.GetFiles

                size += fi.Length
            Next
            Dim di As System.IO.DirectoryInfo
            For Each di In dirInfo.GetDirectories

                size += GetFolderSize(di)
            Next

            Return size
        Catch ex As Exception

            Return 0
        End Try


    End Function
    '★★★CScriptコマンド★★★
    Public Function CScriptString(ByVal ScriptPath As String) As String
        Try

            ' The path is wrapped in double quotes so spaces survive: C:\My Scripts\a.vbs gives
            ' CScript.exe "C:\My Scripts\a.vbs".
            CScriptString = "CScript.exe "
            CScriptString = CScriptString & Chr(&H22) & ScriptPath
            CScriptString = CScriptString & Chr(&H22)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    '★★★パーティション★★★
    Public Function PartitionString(ByVal Stream As String _
                                    , ByVal StringS As Integer _
                                    , ByVal Lap As String) As String
        Try

            ' Each chunk of StringS characters is followed by CRLF and Lap. iPS is the remainder,
            ' so the loop runs once per whole chunk, and afterwards i is one past its last value,
            ' so the tail starts right after the last whole chunk. For example, "abcdefg" with 3
            ' gives abc, CRLF+Lap, def, CRLF+Lap, g. "abcdef" has an empty tail and ends with CRLF
            ' and Lap. A StringS of 0 throws in DivRem, and Stream comes back unchanged.
            Dim iPS, i As Integer
            Dim tmpStream As String = Nothing
            If Stream.Length > StringS Then
                Math.DivRem(Stream.Length, StringS, iPS)
                For i = 1 To (Stream.Length - iPS) / StringS
                    tmpStream = tmpStream & Stream.Substring(i * StringS - StringS, StringS) & vbCrLf & Lap
                Next
                tmpStream = tmpStream & Stream.Substring(i * StringS - StringS)
            Else
                tmpStream = Stream
            End If
            Return tmpStream
        Catch ex As Exception

            '例外が発生した時に実行される
            Return Stream
        End Try

    End Function

    '★★★パーティションB★★★(バイトで処理)
    Public Function PartitionStringB(ByVal Stream As String _
                                    , ByVal ByteS As Integer _
                                    , ByVal Lap As String) As String
        Try

            Dim iPS, i As Integer
            Dim tmpStream As String = Nothing
            ' Lengths here are Shift-JIS byte counts, and each chunk starts at byteStart, which
            ' MidB moves forward. The tail starts where the last chunk ended.
            byteStart = 1
            ' This is the same split as PartitionString, but measured in Shift-JIS bytes. The loop
            ' count is fixed from the total length, while a MidB call returns one byte fewer when
            ' the cut would split a double-byte character; byteStart then trails, and the tail
            ' takes everything left. "abcdefg" with 3 gives abc, def, then g from byte 7. For an
            ' exact multiple, byteStart passes the end, so no tail is added.
            If LenB(Stream) > ByteS Then
                Math.DivRem(LenB(Stream), ByteS, iPS)
                For i = 1 To (LenB(Stream) - iPS) / ByteS
                    tmpStream = tmpStream & MidB(Stream, byteStart, ByteS) & vbCrLf & Lap
                Next
                If byteStart <= LenB(Stream) Then tmpStream = tmpStream & MidB(Stream, byteStart, 0)
            Else
                tmpStream = Stream
            End If
            Return tmpStream
        Catch ex As Exception

            '例外が発生した時に実行される
            Return Stream
        End Try

    End Function

    '**2バイト文字を含む文字列のバイト数を取得するLenB関数
    Public Shared Function LenB(ByVal stTarget As String) As Integer

        ' ASCII characters count one byte and full-width characters two, so "aあ" gives 3.
        Return Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)

    End Function

    '**2バイト文字を含む文字列の左から指定バイトを取得するLeftB関数
    Public Function LeftB(ByVal stTarget As String, ByVal iByteSize As Integer) As String

        ' Starting at byte 1 makes MidB's remaining size the whole byte length, so iByteSize 0 or
        ' a size past the end returns the entire string.
        Return Me.MidB(stTarget, 1, iByteSize)

    End Function

    '**2バイト文字を含む文字列の右から指定バイトを取得するRightB関数
    Public Shared Function RightB(ByVal stTarget As String, ByVal iByteSize As Integer) As String

        Dim enc As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim dt() As Byte = enc.GetBytes(stTarget)

        ' Being Shared, this does not touch byteStart. An iByteSize larger than the byte length
        ' gives a negative index, and GetString throws.
        Return enc.GetString(dt, dt.Length - iByteSize, iByteSize)

    End Function

    '**2バイト文字を含む文字列の指定の位置から指定バイトを取得するMidB関数
    Public Function MidB(ByVal stTarget As String _
                         , ByVal iStart As Integer _
                         , Optional ByVal iByteSize As Integer = 0) As String

        '引数が不正の場合、ヌルを返却
        If stTarget = Nothing Then Return Nothing

        '起点からの残存サイズ（終端から1を減ずる）を求める
        Dim iRestSize As Integer = Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget) - iStart + 1

        'サイズ指定がない、またはその指定が残存サイズを超える場合、残存サイズをセット
        'つまり、戻り値の取得可能なサイズは「起点」から終端まで
        If iByteSize = 0 OrElse iByteSize > iRestSize Then
            ' For example, a 10-byte string with iStart 4 has iRestSize 7, so iByteSize 0 or 9
            ' becomes 7.
            iByteSize = iRestSize
        End If

        Dim iByteSize2 As Integer
        Dim enc As Encoding = Encoding.GetEncoding("Shift-JIS")
        ' bdt is sized to the clamped count, so the copy takes exactly the bytes from iStart - 1
        ' (0-based) onward.
        Dim bdt() As Byte = CType(Array.CreateInstance(GetType(Byte), iByteSize), Byte())

        '元のテキストからバイト配列に対象文字列を転送
        Array.Copy(enc.GetBytes(stTarget) _
                   , iStart - 1 _
                   , bdt, 0, iByteSize _
                  )

        'バイト配列を文字列に戻す
        Dim sret As String = enc.GetString(bdt)
        ' iByteSize2 is the byte length of the decoded text. It is compared below with the
        ' requested size to detect a cut through a double-byte character.
        iByteSize2 = Encoding.GetEncoding("Shift_JIS").GetByteCount(sret)
        'bdt が空白 Or 最終バイトは半角なのに全角であることが判明した場合
        If Asc(Right(sret, 1)) = 0 Then
            ' The last character is dropped and byteStart advances one byte less, so that byte
            ' starts the next chunk in PartitionStringB.
            byteStart = byteStart + iByteSize - 1
            Return sret.Substring(0, sret.Length - 1)
        ElseIf iByteSize = iByteSize2 - 1 Then
            ' Re-encoded text one byte longer than requested means the last character was cut. It
            ' is dropped, and byteStart moves one byte less, so the next chunk starts at the byte
            ' where that character began.
            byteStart = byteStart + iByteSize - 1
            Return sret.Substring(0, sret.Length - 1)
        Else
            ' byteStart moves by the size whatever iStart was, so it tracks position only when
            ' each call starts where the previous one ended. For example, MidB("abcdef", 3, 2)
            ' copies 0-based bytes 2 and 3, returns "cd" and adds 2.
            byteStart = byteStart + iByteSize
            Return sret
        End If

    End Function
    '★★★バッチコマンド★★★
    Public Function Command(ByVal batchFile As String, Optional ByVal WaitFlg As Integer = 0) As Boolean
        Dim p As Process
        Try
            Dim psi As New ProcessStartInfo()
            'ComSpec(cmd.exe)のパスを取得して、FileNameプロパティに指定
            psi.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
            '出力を読み取れるようにする
            psi.RedirectStandardInput = False
            psi.RedirectStandardOutput = True
            psi.UseShellExecute = False
            'コンソール・ウィンドウを開かない
            psi.CreateNoWindow = True
            'ウィンドウを表示しないようにする
            '（.NET Framework 2.0以降、Windows XPの場合）
            psi.WindowStyle = ProcessWindowStyle.Hidden

            ' The quotes let a path with spaces pass as one argument after /c.
            batchFile = Chr(&H22) & batchFile & Chr(&H22)
            'コマンドを指定する
            psi.Arguments = "/c " & batchFile

            '起動する
            p = Process.Start(psi)
            '出力を読み捨てる (パイプが一杯になるとバッチが止まる)
            p.BeginOutputReadLine()

            ' Only WaitFlg 1 blocks until the batch ends. Either way, True means the process
            ' started, not that the batch succeeded.
            If WaitFlg = 1 Then
                p.WaitForExit()
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    '********************************************************************
    '★★★TCP通信テスト関数★★★
    '********************************************************************
    Public Function connect(ByVal IpAddr As String _
                            , ByVal Port As Integer) As Boolean
        Try

            Dim tcp As New TcpClient()
            ' True means a TCP connection to IpAddr and Port opened; it is closed at once without
            ' sending anything. A refused connection or a bad address gives False.
            tcp.Connect(IpAddr, Port)
            tcp.Close()
            Return True
        Catch ex As Exception
            Return False

        End Try
    End Function
    '********************************************************************
    '★★★ホスト名取得★★★
    '********************************************************************
    Public Function HostName(Optional ByVal Adr As String = "127.0.0.1") As String
        Try

            Dim iph As System.Net.IPHostEntry
            iph = System.Net.Dns.GetHostEntry(Adr)
            ' An answer that equals Adr as text is reported as Nothing, as are lookup failures, so
            ' a caller gets a value only when it differs from what was passed.
            If iph.HostName = Adr Then
                Return Nothing
            Else
                Return iph.HostName
            End If
        Catch ex As Exception

            Return Nothing
        End Try
    End Function
    '********************************************************************
    '★★★コンピュータ名取得★★★
    '********************************************************************
    Public Function MachineName() As String
        Try
            MachineName = Environment.MachineName
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    '********************************************************************
    '★★★レジストリ情報取得★★★
    '********************************************************************
    Public Sub GetRegValue(ByVal BaseKey As String _
                           , ByVal SubKey As String _
                           , ByRef RetValue As String)
        Dim baseRegistryKey As Microsoft.Win32.RegistryKey = Nothing
        Try

            Dim subKeyName As String
            Dim valueName As String
            Dim subKeyNames As String()
            Dim valueNames As String()
            Dim tmpSubKey As String
            ' Searches HKEY_LOCAL_MACHINE under BaseKey, read-only, for a value named SubKey. This
            ' key is checked first; if the value is absent, each subkey is searched recursively in
            ' turn. A missing BaseKey makes OpenSubKey return Nothing, and the call ends in the
            ' Catch.
            baseRegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(BaseKey, False)
            subKeyNames = baseRegistryKey.GetSubKeyNames()
            valueNames = baseRegistryKey.GetValueNames()

            tmpSubKey = Nothing
            For Each subKeyName In subKeyNames
                For Each valueName In valueNames
                    tmpSubKey = baseRegistryKey.GetValue(SubKey)
                    ' Comparing with Nothing also treats an empty string value as not found,
                    ' because VB equates an empty string with Nothing.
                    If tmpSubKey <> Nothing Then
                        RetValue = tmpSubKey
                        Exit Sub

                    End If
                Next

                ' The recursive call writes into the same RetValue and then returns, but this loop
                ' continues, so a match in a later subkey replaces one from an earlier subkey.
                GetRegValue(BaseKey & "\" & subKeyName, SubKey, RetValue)
            Next
            For Each valueName In valueNames
                tmpSubKey = baseRegistryKey.GetValue(SubKey)
                If tmpSubKey <> Nothing Then
                    ' When nothing is found, the caller's value stays as it was.
                    RetValue = tmpSubKey
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            Exit Sub
        Finally
            ' Each level closes the key it opened, whether it found the value, exited early or
            ' failed.
            If Not baseRegistryKey Is Nothing Then baseRegistryKey.Close()
        End Try

    End Sub
    '********************************************************************
    '★★★小数点以下四捨五入★★★
    '********************************************************************
    '第一引数   小数点四捨五入したい値
    '第二引数   小数点以下を残す数値
    Public Shared Function ToAdjust(ByVal Value As Double, ByVal Digits As Integer) As Double

        ' Rounds half away from zero at Digits places. 1.25 with 1 gives Floor(12.5 + 0.5) = 13,
        ' so 1.3; -1.25 gives Ceiling(-12.5 - 0.5) = -13, so -1.3. A negative Digits rounds to
        ' tens or hundreds: 1234 with -2 gives 1200.
        Dim pow As Double = Math.Pow(10, Digits)

        If (Value > 0) Then
            Return Math.Floor(Value * pow + 0.5) / pow
        Else
            Return Math.Ceiling(Value * pow - 0.5) / pow
        End If

    End Function

End Class
