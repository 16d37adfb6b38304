Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テストの補助: プログラムと同じ起動、フォームの操作、メッセージボックスとファイル選択ダイアログへの応答、
''' 標準エラーの取得
''' </summary>
Public Module Ui

    ''' <summary>
    ''' These flags let reflection reach non-public instance members of the Windows Forms and
    ''' My.Application types.
    ''' </summary>
    Private Const ANY_INSTANCE As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' These libc calls let StdErr swap descriptor 2 itself, not Console.Error, so output written
    ''' straight to the descriptor, or by child processes that inherit it, is captured too.
    ''' </summary>
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal oldfd As Integer, ByVal newfd As Integer) As Integer
    Private Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer, ByVal mode As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    'Module ModConst (Friend) の定数
    Public Function ConstValue(ByVal typeInAssembly As Type, ByVal name As String) As String
        ' The type is found by its simple name, and Single throws unless exactly one type in the
        ' assembly is called ModConst. A Const field is static, so it is read with a Nothing
        ' target.
        Dim modConst As Type = typeInAssembly.Assembly.GetTypes().Single(Function(t) t.Name = "ModConst")
        Return CStr(modConst.GetField(name).GetValue(Nothing))
    End Function

    'プログラムのフォルダー (MyFunc.AppPath、admin と doc がある所)
    Public Function AppDir() As String
        Return New MyFunc().AppPath()
    End Function

    'My.Application と同じくメインフォームを作って表示する
    Public Function StartMain() As Form
        ' My.MyApplication is created through its non-public constructor, and OnCreateMainForm
        ' sets MainForm the way the program's start would. The window is then shown without
        ' Application.Run, so the test's own DoEvents calls drive it.
        Dim appType As Type = GetType(iLauncher.Main).Assembly.GetType("iLauncher.My.MyApplication")
        Dim app As Object = Activator.CreateInstance(appType, True)
        appType.GetMethod("OnCreateMainForm", ANY_INSTANCE).Invoke(app, Nothing)
        Dim main As Form = CType(appType.GetProperty("MainForm", ANY_INSTANCE).GetValue(app), Form)
        main.Show()
        ' DoEvents lets Load and Shown run before the test looks at the window.
        Application.DoEvents()
        Return main
    End Function

    'ツール→設定 でログイン画面を開き、モードとパスワードを入れる
    Public Function OpenLogin(ByVal mode As String, ByVal password As String) As iLauncher.LoginDialog
        ' Each call opens a new main window and goes through Tools then Settings.
        ClickMenu(StartMain().MainMenuStrip.Items, "ツールTToolStripMenuItem", "設定DToolStripMenuItem")
        Dim login As iLauncher.LoginDialog = OpenForm(Of iLauncher.LoginDialog)()
        ' The mode is chosen by its displayed text, so it must match a combo item exactly.
        Find(Of ComboBox)(login, "ComboBox_Unlock_User").Text = mode
        Find(Of MaskedTextBox)(login, "MaskedTextBox_Unlock_Pass").Text = password
        Return login
    End Function

    '設定画面 ボタン (出たメッセージを返す)
    Public Function ShowSettings(ByVal login As iLauncher.LoginDialog) As List(Of String)
        Return Answer(Sub() Find(Of Button)(login, "Button_Show_Dialog").PerformClick())
    End Function

    'フルアクセスでログインした設定画面
    Public Function OpenSettings() As iLauncher.SettingDialog
        ShowSettings(OpenLogin("フルアクセス", "fullaccess"))
        Return OpenForm(Of iLauncher.SettingDialog)()
    End Function

    '設定画面のショートカットタブを開き、許可登録済みアプリケーションの一覧を返す
    Public Function ShortcutTab(ByVal setting As iLauncher.SettingDialog) As ListBox
        ' Index 1 is the shortcut tab. DoEvents lets the tab change fill the list before it is
        ' returned.
        Find(Of TabControl)(setting, "TabControl_Setting").SelectedIndex = 1
        Application.DoEvents()
        Return Find(Of ListBox)(setting, "ListBox_Perm_Software")
    End Function

    '表示中のフォーム
    Public Function OpenForm(Of T As Form)() As T
        Application.DoEvents()
        ' DoEvents lets a form opened by the previous action register first. Single then throws if
        ' no form of that type is open, or more than one.
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    Public Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' The search includes nested containers, and Single throws if the name is missing or used
        ' twice.
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    'メニュー項目 (メニューバーは親項目から、右クリックメニューはそのまま) を選ぶ
    Public Sub ClickMenu(ByVal items As ToolStripItemCollection, ParamArray names() As String)
        For Each name As String In names
            ' Items are looked up by Name, not by displayed text.
            Dim item As ToolStripItem = items(name)
            item.PerformClick()
            ' After a ToolStripMenuItem is clicked, the next name is looked up in its drop-down,
            ' so ("ツールTToolStripMenuItem", "設定DToolStripMenuItem") opens Tools and then clicks
            ' Settings.
            If TypeOf item Is ToolStripMenuItem Then items = CType(item, ToolStripMenuItem).DropDownItems
        Next
        Application.DoEvents()
    End Sub

    Public Sub DoubleClick(ByVal target As Control)
        ' OnDoubleClick is protected, so it is invoked through reflection; this raises the
        ' control's DoubleClick handlers as a real double click would.
        GetType(Control).GetMethod("OnDoubleClick", ANY_INSTANCE).Invoke(target, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' action の間に出たメッセージボックスの文言を順に返す (各ボックスは OK で閉じる)。
    ''' ファイル・フォルダー選択ダイアログでは file を選ぶ (Nothing ならキャンセル)。
    ''' </summary>
    Public Function Answer(ByVal action As Action, Optional ByVal file As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim handled As New HashSet(Of Form)
        ' A modal box runs its own message loop, so action does not return while the box is open.
        ' This Windows Forms timer still ticks inside that loop every 50 ms and closes what it
        ' finds.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        ' A form being closed can stay in OpenForms for a tick, so handled keeps
                        ' it from being read or answered twice.
                        If handled.Contains(dialog) Then Continue For
                        Select Case dialog.GetType().Name
                            Case "MessageBoxForm"
                                handled.Add(dialog)
                                ' The box text is read from the Mono form's field, and setting
                                ' DialogResult ends the modal loop.
                                shown.Add(CStr(FieldOf(dialog, "msgbox_text")))
                                dialog.DialogResult = DialogResult.OK
                            Case "DialogForm"
                                handled.Add(dialog)
                                ' owner is the common dialog being shown, such as an
                                ' OpenFileDialog or a FolderBrowserDialog. The same file answers
                                ' every dialog opened during action.
                                Dim owner As Object = FieldOf(dialog, "owner")
                                Dim field = Function(name As String) FieldOf(owner, name)
                                If file Is Nothing Then
                                    CType(field("cancelButton"), Button).PerformClick()
                                ElseIf TypeOf owner Is FolderBrowserDialog Then
                                    CType(owner, FolderBrowserDialog).SelectedPath = file
                                    CType(field("okButton"), Button).PerformClick()
                                Else
                                    ' The path is typed into the file-name box and Open is
                                    ' pressed, as a user would.
                                    CType(field("fileNameComboBox"), ComboBox).Text = file
                                    CType(field("openSaveButton"), Button).PerformClick()
                                End If
                        End Select
                    Next
                End Sub
            timer.Start()
            action()
            ' After the last box closes, DoEvents runs the pending work; the Using then disposes
            ' the timer, so it cannot tick after Answer returns.
            Application.DoEvents()
        End Using
        Return shown
    End Function

    'Mono の Windows Forms の内部フィールド (基底クラスのものも)
    Private Function FieldOf(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        ' Walks up the base types until one declares the field, so private fields of a base class
        ' are found too.
        Do While t.GetField(name, ANY_INSTANCE) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, ANY_INSTANCE).GetValue(target)
    End Function

    'action の間に標準エラー (代替の advapi32 と wscript が書く所) へ書かれたもの
    Public Function StdErr(ByVal action As Action) As String
        ' GetTempFileName creates the file empty, so it can be opened without a create flag.
        Dim capture As String = Path.GetTempFileName()
        ' A duplicate of the real stderr is kept so it can be restored afterwards.
        Dim saved As Integer = dup(2)
        Dim fd As Integer = open(capture, 1 Or &H400, 0) 'O_WRONLY Or O_APPEND
        ' Descriptor 2 now points at the capture file, so the separate descriptor is closed.
        dup2(fd, 2)
        close(fd)
        Try
            action()
        Finally
            ' Restored in Finally, so a failing action does not leave stderr redirected for later
            ' tests.
            dup2(saved, 2)
            close(saved)
        End Try
        ' The file is read only after the restore, once all writes have gone to it.
        Return File.ReadAllText(capture)
    End Function

End Module

''' <summary>
''' フォームのテストの土台: 出荷時の admin\Property.xml と空の admin\Execute から始め、
''' デスクトップは一時フォルダーにし、終わりに開いたフォームを閉じる
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own Work folder.
    ''' </summary>
    Protected ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "iLauncherTest_" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly Desktop As String = Path.Combine(Work, "Desktop")
    ''' <summary>
    ''' Property.xml and Execute sit in the shared program folder, so the constructor resets them
    ''' for every test, and the assembly turns off parallel runs.
    ''' </summary>
    Protected ReadOnly XmlFile As String = Path.Combine(AppDir(), "admin", "Property.xml")
    Protected ReadOnly ExecuteFile As String = Path.Combine(AppDir(), "admin", "Execute")
    Protected ReadOnly Xml As New SetXml

    Protected Sub New()
        Directory.CreateDirectory(Desktop)
        ' Points the desktop at the temporary folder, where the shortcut tests look for SETUP.lnk.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Desktop)
        File.Copy(Path.Combine(AppDir(), "shipped", "Property.xml"), XmlFile, True)
        File.WriteAllText(ExecuteFile, "")
        ' Old logs are removed so that tests can read the single Log_*.txt a failure writes.
        For Each log As String In Directory.GetFiles(AppDir(), "Log_*.txt")
            File.Delete(log)
        Next
    End Sub

    '設定値 (暗号化して保存)
    Protected Sub SetSecret(ByVal element As String, ByVal value As String)
        ' Values are encrypted with iLauncher's Key, the form the programs read.
        Xml.setValue(XmlFile, element, MyEncrypt.EncryptString(value, Key))
    End Sub

    Protected Function GetSecret(ByVal element As String) As String
        Return MyEncrypt.DecryptString(Xml.getValue(XmlFile, element), Key)
    End Function

    'iLauncher の ModConst.KEY
    Protected Shared ReadOnly Key As String = ConstValue(GetType(iLauncher.Main), "KEY")

    'スイッチユーザー installer / secret / CORP を保存する
    Protected Sub SaveSwitchUser(ByVal localAccount As Boolean)
        ' localAccount True stores flg "1", which the tests expect to use the machine name as
        ' domain; "0" keeps the saved CORP.
        SetSecret("/setting/switchuser/user", "installer")
        SetSecret("/setting/switchuser/password", "secret")
        SetSecret("/setting/switchuser/domain", "CORP")
        Xml.setValue(XmlFile, "/setting/switchuser/flg", If(localAccount, "1", "0"))
    End Sub

    'admin\Execute の 1 行 (暗号化して引用符で囲む)
    Protected Function Line(ByVal program As String) As String
        ' Gives the encrypted path wrapped in double quotes, the form used both in Execute and in
        ' a shortcut's Arguments.
        Return """" & MyEncrypt.EncryptString(program, Key) & """"
    End Function

    'EXE 以外のインストーラと、その実行文字列の始まり
    Protected Function MakeInstallers() As Dictionary(Of String, String)
        ' Each value is the start of the expected command; the tests append the path and a closing
        ' quote.
        Return New Dictionary(Of String, String) From {
            {MakeFile("A.MSI"), "msiexec.exe /i """},
            {MakeFile("B.CMD"), "cmd.exe /c """},
            {MakeFile("C.BAT"), "cmd.exe /c """},
            {MakeFile("D.VBS"), "wscript.exe """}}
    End Function

    '一時フォルダーに実行可能なファイルを作る
    Protected Function MakeFile(ByVal name As String, Optional ByVal script As String = "#!/bin/sh" & vbLf) As String
        Dim filePath As String = Path.Combine(Work, name)
        ' Creates parent folders for names such as "sub/TOOL.MSI".
        Directory.CreateDirectory(Path.GetDirectoryName(filePath))
        File.WriteAllText(filePath, script)
        ' The executable bit lets the shell-script installers really run when started.
        Process.Start("chmod", "+x """ & filePath & """").WaitForExit()
        Return filePath
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is copied first because disposing a form removes it from OpenForms during the
        ' loop.
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
        Application.DoEvents()
        ' The recursive delete also removes Desktop and every file MakeFile made.
        Directory.Delete(Work, True)
    End Sub

End Class
