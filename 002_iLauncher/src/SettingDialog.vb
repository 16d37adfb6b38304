' Drives a settings dialog with two parts: one writes the module folder, switch-user account,
' allowed file-type filters and first-run registration values into admin\Property.xml under the
' application path, and one maintains the list of permitted programs kept one per line in
' admin\Execute and creates desktop shortcuts for them. Text values go through MyEncrypt with KEY
' before being written and are decrypted on read, while the flag nodes hold plain "0" or "1". The
' filter flags saved by OK_Button_Click decide which extensions Button_Select_Software_Click
' offers. GetExecuteFile reloads the list box after every add or delete, and SetLinkFile builds a
' shortcut from whichever list entry is selected.
Imports System
Imports System.Data
Imports System.Xml
Imports System.IO

Public Class SettingDialog

#Region "起動処理"
    ''' <summary>
    ''' Does nothing on load; the permitted list is filled when TabPage2's handle is created
    ''' instead.
    ''' </summary>
    Private Sub Dialog_Setting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
#End Region

#Region "デザインエリアのイベント処理"
    ''' <summary>
    ''' モジュールの配置パスを選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button_Software_Path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Software_Path.Click
        Try
            Dim func As New MyFunc
            Dim objDialog As New FolderBrowserDialog
            objDialog.Description = "モジュール配置フォルダ選択"
            objDialog.RootFolder = Environment.SpecialFolder.Desktop
            objDialog.ShowNewFolderButton = True

            ' The picker starts at the saved module folder only when that folder still exists; the
            ' chosen path goes into the text box and is not saved until OK is pressed.
            Dim objSetXml As New SetXml
            Dim XMLPath As String = func.AppPath() & "\admin\Property.xml"
            ' The stored path is encrypted, so it is decrypted with the same KEY that
            ' OK_Button_Click uses to write it.
            Dim ModulePath As String = MyEncrypt.DecryptString(objSetXml.getValue(XMLPath, "/setting/path/apppath"), KEY)
            If IO.Directory.Exists(ModulePath) Then
                objDialog.SelectedPath = ModulePath
            Else
                objDialog.SelectedPath = "0"
            End If

            ' Cancelling the picker leaves the text box unchanged.
            If objDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                TextBox_Software_Path.Text = objDialog.SelectedPath
            End If
        Catch ex As Exception
            ' Exceptions are only logged, tab-separated as kind, Type.Method and message; the user
            ' is shown nothing.
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".Button_Software_Path_Click" & vbTab & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' スイッチユーザー（ローカルアカウント）を選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox_Switch_Domain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Switch_Domain.CheckedChanged
        Try
            ' Checking the box selects a local account, so the domain field is disabled; its text
            ' stays and is still saved by OK_Button_Click.
            If CheckBox_Switch_Domain.Checked Then
                Label_Switch_Domain.Enabled = False
                TextBox_Switch_Domain.Enabled = False
            Else
                Label_Switch_Domain.Enabled = True
                TextBox_Switch_Domain.Enabled = True
            End If
        Catch ex As Exception
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".CheckBox_Switch_Domain_CheckedChanged" & vbTab & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 設定項目を反映
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before any write, so a modally shown dialog closes with OK after
        ' this handler returns, even when a write fails.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Dim func As New MyFunc
        Dim formfunc As New MyFuncForm
        Try
            Dim objSetXml As New SetXml
            Dim XMLPath As String = func.AppPath() & "\admin\Property.xml"

            ' Result starts as the success message and is overwritten by the failure message
            ' whenever a setValue returns False; the remaining writes still run, so one failing
            ' node does not stop the others.
            Dim Result As String = "設定を更新しました"

            ' A path that does not exist on disk is replaced by the placeholder prompt text before
            ' encryption, so this handler never writes a nonexistent folder; e.g. typing
            ' C:\nowhere saves the placeholder.
            Dim strEnApp As String = "<モジュール配置フォルダーのパスを入力>"
            If IO.Directory.Exists(TextBox_Software_Path.Text) Then strEnApp = TextBox_Software_Path.Text
            If objSetXml.setValue(XMLPath, "/setting/path/apppath", MyEncrypt.EncryptString(strEnApp, KEY)) = False Then Result = "設定の更新に失敗しました"

            If objSetXml.setValue(XMLPath, "/setting/switchuser/user", MyEncrypt.EncryptString(TextBox_Switch_User.Text, KEY)) = False Then Result = "設定の更新に失敗しました"

            ' The password is taken from the masked box's Text and encrypted the same way as the
            ' user and domain.
            If objSetXml.setValue(XMLPath, "/setting/switchuser/password", MyEncrypt.EncryptString(MaskedTextBox_Switch_Pass.Text, KEY)) = False Then Result = "設定の更新に失敗しました"

            If objSetXml.setValue(XMLPath, "/setting/switchuser/domain", MyEncrypt.EncryptString(TextBox_Switch_Domain.Text, KEY)) = False Then Result = "設定の更新に失敗しました"

            ' Flags are stored as plain "0" or "1" without encryption;
            ' Button_Select_Software_Click compares them to "1" directly.
            Dim valSwitchUserFlg As String = "0"
            If CheckBox_Switch_Domain.Checked Then valSwitchUserFlg = "1"
            If objSetXml.setValue(XMLPath, "/setting/switchuser/flg", valSwitchUserFlg) = False Then Result = "設定の更新に失敗しました"

            Dim valFilterExe As String = "0"
            If CheckBox_EXE.Checked Then valFilterExe = "1"
            If objSetXml.setValue(XMLPath, "/setting/filter/exe", valFilterExe) = False Then Result = "設定の更新に失敗しました"

            Dim valFilterMsi As String = "0"
            If CheckBox_MSI.Checked Then valFilterMsi = "1"
            If objSetXml.setValue(XMLPath, "/setting/filter/msi", valFilterMsi) = False Then Result = "設定の更新に失敗しました"

            Dim valFilterVbs As String = "0"
            If CheckBox_VBS.Checked Then valFilterVbs = "1"
            If objSetXml.setValue(XMLPath, "/setting/filter/vbs", valFilterVbs) = False Then Result = "設定の更新に失敗しました"

            Dim valFilterBat As String = "0"
            If CheckBox_BAT.Checked Then valFilterBat = "1"
            If objSetXml.setValue(XMLPath, "/setting/filter/bat", valFilterBat) = False Then Result = "設定の更新に失敗しました"

            Dim valFilterCmd As String = "0"
            If CheckBox_CMD.Checked Then valFilterCmd = "1"
            If objSetXml.setValue(XMLPath, "/setting/filter/cmd", valFilterCmd) = False Then Result = "設定の更新に失敗しました"

            Dim valFilterJs As String = "0"
            If CheckBox_JS.Checked Then valFilterJs = "1"
            If objSetXml.setValue(XMLPath, "/setting/filter/js", valFilterJs) = False Then Result = "設定の更新に失敗しました"

            Dim valFilterInf As String = "0"
            If CheckBox_INF.Checked Then valFilterInf = "1"
            If objSetXml.setValue(XMLPath, "/setting/filter/inf", valFilterInf) = False Then Result = "設定の更新に失敗しました"

            Dim valFilterJar As String = "0"
            If CheckBox_JAR.Checked Then valFilterJar = "1"
            If objSetXml.setValue(XMLPath, "/setting/filter/jar", valFilterJar) = False Then Result = "設定の更新に失敗しました"

            ' The registration dates are written only while day1 decrypts to the initial marker,
            ' so they are set once, on the first OK: day2 is today plus 30 days, both formatted
            ' with the current culture's short date pattern.
            If MyEncrypt.DecryptString(objSetXml.getValue(XMLPath, "/setting/reg/day1"), KEY) = "初期状態" Then
                If objSetXml.setValue(XMLPath, "/setting/reg/day1", MyEncrypt.EncryptString(System.DateTime.Today.ToShortDateString, KEY)) = False Then Result = "設定の更新に失敗しました"
                If objSetXml.setValue(XMLPath, "/setting/reg/day2", MyEncrypt.EncryptString(System.DateTime.Today.AddDays(30).ToShortDateString, KEY)) = False Then Result = "設定の更新に失敗しました"
            End If
            ' The machine name is likewise recorded only while the name node still holds the
            ' initial marker.
            If MyEncrypt.DecryptString(objSetXml.getValue(XMLPath, "/setting/reg/name"), KEY) = "初期状態" Then
                If objSetXml.setValue(XMLPath, "/setting/reg/name", MyEncrypt.EncryptString(func.MachineName(), KEY)) = False Then Result = "設定の更新に失敗しました"
            End If
            ' One message reports the combined outcome; an exception instead logs and shows the
            ' failure message, leaving nodes written before it in place.
            formfunc.MessageInfo(Result)
        Catch ex As Exception
            Dim func2 As New MyFunc
            func2.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".OK_Button_Click" & vbTab & ex.Message)
            formfunc.MessageError("設定の更新に失敗しました")
        End Try
    End Sub

    ''' <summary>
    ''' 設定項目を反映しない
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel closes without touching Property.xml or the Execute list.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' ショートカットの作成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TabPage2_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.HandleCreated
        ' The permitted list is loaded the first time the second tab's window handle is created,
        ' not at form load.
        Me.GetExecuteFile()
    End Sub

    ''' <summary>
    ''' 登録済モジュールを削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 削除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 削除ToolStripMenuItem.Click
        Try
            Dim func As New MyFunc
            Dim formfunc As New MyFuncForm

            If ListBox_Perm_Software.SelectedItem Is Nothing Then
                formfunc.MessageWarning("登録削除モジュールが選択されていません！")
                Exit Sub
            End If

            ' admin\Execute is read as Shift-JIS (code page 932), the same encoding GetExecuteFile
            ' uses; each line is an encrypted path wrapped in double quotes.
            Dim strPath As String = func.AppPath() & "\admin\Execute"
            Dim Reader As System.IO.StreamReader = _
                New System.IO.StreamReader(strPath, System.Text.Encoding.GetEncoding(932))
            Dim ArrayList As New ArrayList
            While Reader.Peek() >= 0
                Dim Line As String = Reader.ReadLine()
                ' A line is kept unless it equals the quoted encrypted form of the selected path,
                ' so removal depends on EncryptString giving the same text it gave when the line
                ' was added; every matching line is dropped, duplicates included.
                If Line <> """" & MyEncrypt.EncryptString(ListBox_Perm_Software.SelectedItem.ToString, KEY) & """" Then
                    ArrayList.Add(Line & vbCrLf)
                End If
            End While
            Reader.Close()
            ' The kept lines, each re-terminated with CRLF, are concatenated and the whole file is
            ' rewritten; if every line matched, StringBuffer stays Nothing and is passed as such.
            Dim StringList As String = Nothing
            Dim StringBuffer As String = Nothing
            For Each StringList In ArrayList
                StringBuffer += StringList
            Next
            func.SaveTextStream(strPath, StringBuffer)
            ' Reloading from disk keeps the list box in step with the file.
            Call GetExecuteFile()
        Catch ex As Exception
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".削除ToolStripMenuItem_Click" & vbTab & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 選択アプリケーションのアイコンイメージを表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListBox_Perm_Software_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox_Perm_Software.SelectedIndexChanged
        Try
            Dim func As New MyFunc
            Dim formfunc As New MyFuncForm
            ' Clearing the list fires this with no selection, which is ignored.
            If ListBox_Perm_Software.SelectedItem Is Nothing Then Exit Sub
            ' A listed path that no longer exists only warns; the picture box keeps its previous
            ' image.
            If func.FileExists(ListBox_Perm_Software.SelectedItem.ToString) = False Then
                formfunc.MessageWarning("選択したファイルは存在しません！")
                Exit Sub
            End If
            Call GetIconImage(ListBox_Perm_Software.SelectedItem.ToString)
        Catch ex As Exception
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".ListBox_Perm_Software_SelectedIndexChanged" & vbTab & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 許可登録対象のアプリケーションを選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button_Select_Software_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Select_Software.Click
        Try
            Dim func As New MyFunc
            Dim formfunc As New MyFuncForm

            Dim objSetXml As New SetXml
            Dim XMLPath As String = func.AppPath() & "\admin\Property.xml"

            Dim valTitle As String = "実行モジュール選択"
            Dim valFilter As String = Nothing

            ' Each enabled type appends its pattern, with a semicolon before all but the first;
            ' e.g. exe and bat enabled give "*.exe;*.bat".
            If objSetXml.getValue(XMLPath, "/setting/filter/exe") = "1" Then
                If valFilter = Nothing Then
                    valFilter += "*.exe"
                Else
                    valFilter += ";*.exe"
                End If
            End If
            If objSetXml.getValue(XMLPath, "/setting/filter/msi") = "1" Then
                If valFilter = Nothing Then
                    valFilter += "*.msi"
                Else
                    valFilter += ";*.msi"
                End If
            End If
            If objSetXml.getValue(XMLPath, "/setting/filter/vbs") = "1" Then
                If valFilter = Nothing Then
                    valFilter += "*.vbs"
                Else
                    valFilter += ";*.vbs"
                End If
            End If
            If objSetXml.getValue(XMLPath, "/setting/filter/bat") = "1" Then
                If valFilter = Nothing Then
                    valFilter += "*.bat"
                Else
                    valFilter += ";*.bat"
                End If
            End If
            If objSetXml.getValue(XMLPath, "/setting/filter/cmd") = "1" Then
                If valFilter = Nothing Then
                    valFilter += "*.cmd"
                Else
                    valFilter += ";*.cmd"
                End If
            End If
            If objSetXml.getValue(XMLPath, "/setting/filter/js") = "1" Then
                If valFilter = Nothing Then
                    valFilter += "*.js"
                Else
                    valFilter += ";*.js"
                End If
            End If
            If objSetXml.getValue(XMLPath, "/setting/filter/inf") = "1" Then
                If valFilter = Nothing Then
                    valFilter += "*.inf"
                Else
                    valFilter += ";*.inf"
                End If
            End If
            If objSetXml.getValue(XMLPath, "/setting/filter/jar") = "1" Then
                If valFilter = Nothing Then
                    valFilter += "*.jar"
                Else
                    valFilter += ";*.jar"
                End If
            End If
            ' Builds a single filter entry in description|patterns form, with the same pattern
            ' list repeated in the description's parentheses.
            valFilter = "実行ファイル(" & valFilter & ")|" & valFilter

            ' The dialog opens on the desktop; an empty result is treated below as a cancel.
            Dim FilePath As String = formfunc.OpenFileDialog(valTitle, Nothing, valFilter, Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
            ' A path whose first character is a backslash, such as a \\server\share UNC path, is
            ' refused so only local modules are registered.
            If func.LeftB(FilePath, 1) = "\" Then
                formfunc.MessageWarning("ローカルモジュールを指定して下さい！")
                Exit Sub
            End If
            ' The text box is filled before the empty check, so cancelling clears it.
            TextBox_Add_Software.Text = FilePath
            If FilePath = Nothing Then Exit Sub
            ' Only the encrypted form goes to SetExecuteFile, which quotes it and rejects
            ' duplicates; the list is then reloaded and the icon is shown from the plain path in
            ' the text box, even when the entry was a duplicate.
            FilePath = MyEncrypt.EncryptString(FilePath, KEY)
            SetExecuteFile(FilePath)
            GetExecuteFile()
            GetIconImage(TextBox_Add_Software.Text)
        Catch ex As Exception
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".Button_Select_Software_Click" & vbTab & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ショートカットの作成処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button_Exec_Shortcut_Click(sender As Object, e As EventArgs) Handles Button_Exec_Shortcut.Click
        ' The three shortcut handlers share SetLinkFile and display its returned message, success
        ' or failure alike.
        Dim formfunc As New MyFuncForm
        formfunc.MessageInfo(SetLinkFile())
    End Sub

    ''' <summary>
    ''' ショートカットの作成処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListBox_Perm_Software_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox_Perm_Software.DoubleClick
        Dim formfunc As New MyFuncForm
        formfunc.MessageInfo(SetLinkFile())
    End Sub

    ''' <summary>
    ''' ショートカットの作成処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ショートカット作成ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ショートカット作成ToolStripMenuItem.Click
        Dim formfunc As New MyFuncForm
        formfunc.MessageInfo(SetLinkFile())
    End Sub

    ''' <summary>
    ''' メニューを非表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button_Cancel_Shortcut_Click(sender As Object, e As EventArgs) Handles Button_Cancel_Shortcut.Click
        ' Same effect as Cancel_Button: closes without saving anything.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "メニューリスト処理"
    ''' <summary>
    ''' メニューリスト取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetExecuteFile() As Boolean
        ' Reader is declared outside the Try so the Catch can close it if reading or decryption
        ' fails midway.
        Dim Reader As StreamReader = Nothing
        Try
            'メニューリストをクリア
            Me.ListBox_Perm_Software.Items.Clear()
            'メニューリストを取得
            Dim func As New MyFunc
            Dim strPath As String = func.AppPath() & "\admin\Execute"
            Reader = _
                New StreamReader(strPath, System.Text.Encoding.GetEncoding(932))
            ' Each line has its quotes stripped before decryption; entries added before a failure
            ' stay in the list.
            Do While Reader.Peek() >= 0
                ListBox_Perm_Software.Items.Add(MyEncrypt.DecryptString(Replace(Reader.ReadLine(), """", ""), KEY))
            Loop
            Reader.Close()
            ' True means the whole file was read; False means an error was logged and the list may
            ' be partial or empty, as when admin\Execute does not exist and StreamReader throws.
            Return True
        Catch ex As Exception
            If Not Reader Is Nothing Then Reader.Close()
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".GetExecuteFile" & vbTab & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' メニューリスト設定
    ''' </summary>
    ''' <param name="WriteString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetExecuteFile(ByVal WriteString As String) As Boolean
        Try
            Dim func As New MyFunc
            Dim formfunc As New MyFuncForm
            ' WriteString arrives already encrypted; it is quoted below to match the stored line
            ' format before comparing.
            Dim strPath As String = func.AppPath() & "\admin\Execute"
            Dim Reader As StreamReader = _
                New StreamReader(strPath, System.Text.Encoding.GetEncoding(932))
            WriteString = """" & WriteString & """"
            ' Scans the whole file for an identical line; a match warns and returns False without
            ' writing anything.
            Do Until Reader.Peek() < 0
                If Reader.ReadLine() = WriteString Then
                    formfunc.MessageWarning("既に登録済みのモジュールです")
                    Reader.Close()
                    Return False
                End If
            Loop
            Reader.Close()
            ' The new quoted entry is handed to CreateTextFile; GetExecuteFile expects it to end
            ' up as its own line in the file.
            func.CreateTextFile(strPath, WriteString)
            Return True
        Catch ex As Exception
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".SetExecuteFile" & vbTab & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "ショートカットのアイコンパス関連処理"
    ''' <summary>
    ''' モジュールの配置パスのアイコンを表示
    ''' </summary>
    ''' <param name="ModulePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIconImage(ByVal ModulePath As String) As Boolean
        Try
            ' An empty or Nothing path returns False without touching the picture box.
            If ModulePath = Nothing Then Return False
            PictureBox_Icon_Image.Refresh()
            Dim func As New MyFunc
            ' Icons come from the file itself for EXE, MSI and VBS, and from cmd.exe in the system
            ' folder for CMD and BAT; .JS and other extensions leave the current image as it was
            ' and still return True.
            Select Case func.GetFileExtension(ModulePath).ToUpper
                Case ".EXE"
                    Me.PictureBox_Icon_Image.Image = _
                                   System.Drawing.Icon.ExtractAssociatedIcon(ModulePath).ToBitmap()
                Case ".MSI"
                    Me.PictureBox_Icon_Image.Image = _
                                   System.Drawing.Icon.ExtractAssociatedIcon(ModulePath).ToBitmap()
                Case ".CMD"
                    Me.PictureBox_Icon_Image.Image = _
                                   System.Drawing.Icon.ExtractAssociatedIcon( _
                                       Environment.GetFolderPath(Environment.SpecialFolder.System) & "\cmd.exe").ToBitmap()
                Case ".BAT"
                    Me.PictureBox_Icon_Image.Image = _
                                   System.Drawing.Icon.ExtractAssociatedIcon( _
                                       Environment.GetFolderPath(Environment.SpecialFolder.System) & "\cmd.exe").ToBitmap()
                Case ".VBS"
                    Me.PictureBox_Icon_Image.Image = _
                                   System.Drawing.Icon.ExtractAssociatedIcon(ModulePath).ToBitmap()
                Case ".JS"
                Case "INF"
                Case "JAR"
            End Select
            Return True
        Catch ex As Exception
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".GetIconImage" & vbTab & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ショートカットの作成ファンクション
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetLinkFile() As String
        Try
            ' Returns a user-facing message rather than a flag; every caller displays it
            ' unchanged.
            If Me.ListBox_Perm_Software.SelectedItem Is Nothing Then
                Return "作成対象が選択されていません！"
            End If

            'モジュールのファイル名を取得
            Dim func As New MyFunc
            ' The shortcut is named after the module file, e.g. C:\tools\setup.exe gives setup.lnk
            ' in the desktop folder.
            Dim strFileName As String = _
                func.GetFileNameWithoutExtension(Me.ListBox_Perm_Software.SelectedItem.ToString)

            '作成先のショートカットフルパスを取得
            Dim strLinkPath As String = _
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), _
                             strFileName + ".lnk")
            'ショートカットをクリックしたときに実行する実行ファイルのフルパスを取得
            Dim strTargetPath As String = Path.Combine(func.AppPath, "brarivo.exe")

            'ショートカットオブジェクトを作成
            Dim ws As IWshRuntimeLibrary.WshShellClass
            ' Uses the Windows Script Host COM object; nothing is written to disk until Save at
            ' the end.
            Dim wsl As IWshRuntimeLibrary.IWshShortcut
            ws = New IWshRuntimeLibrary.WshShellClass
            ' The target is the program beside this application, not the module; the module path
            ' goes to it as a quoted, encrypted argument, so reading it back requires the same
            ' KEY.
            wsl = CType(ws.CreateShortcut(strLinkPath), IWshRuntimeLibrary.IWshShortcut)

            '実行ファイルのパスを指定
            wsl.TargetPath = strTargetPath
            'コマンドライン引数を指定
            wsl.Arguments = """" & MyEncrypt.EncryptString(Me.ListBox_Perm_Software.SelectedItem.ToString, KEY) & """"
            '作業フォルダを指定
            wsl.WorkingDirectory = Application.StartupPath
            'ウィンドウ状態を指定
            wsl.WindowStyle = 1
            '説明を指定
            wsl.Description = "InstallLauncher for User"
            '使用するアイコンを指定（(アイコンファイルパス, 番号)と指定する）
            Select Case func.GetFileExtension(Me.ListBox_Perm_Software.SelectedItem.ToString).ToUpper
                ' IconLocation uses the path,index form: EXE shows its own first icon, MSI, CMD
                ' and BAT use the first icon of a system program, and VBS uses index 2 of
                ' wscript.exe; JS, INF and JAR keep the target's default icon.
                Case ".EXE"
                    wsl.IconLocation = Me.ListBox_Perm_Software.SelectedItem.ToString & ",0"
                Case ".MSI"
                    wsl.IconLocation = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\msiexec.exe,0"
                Case ".CMD"
                    wsl.IconLocation = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\cmd.exe,0"
                Case ".BAT"
                    wsl.IconLocation = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\cmd.exe,0"
                Case ".VBS"
                    wsl.IconLocation = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\wscript.exe,2"
                Case ".JS"
                Case ".INF"
                Case ".JAR"
            End Select
            'ショートカットの作成
            wsl.Save()
            Return "ショートカットを作成しました"
        Catch ex As Exception
            ' Any failure, including COM errors while creating or saving the shortcut, is logged
            ' and returned as a failure message instead of being thrown.
            Dim func As New MyFunc
            func.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".SetLinkFile" & vbTab & ex.Message)
            Return "ショートカットの作成に失敗しました"
        End Try
    End Function
#End Region

End Class
