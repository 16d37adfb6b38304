Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.CryptographicException

''' <summary>
''' Lists installer files from a configured folder and launches the selected one under another user
''' account. On load and on reload, getAppPath reads Property.xml, decrypts the folder path, and
''' fills the list box with files whose extension filter is set to "1". Install reads the same XML
''' for the decrypted user, password and domain. It then builds a command line from the selected
''' file's extension and passes it to SwitchUser.RunAs. Both functions report failure by returning
''' False, and they log exceptions through MyFunc.CreateLog instead of rethrowing.
''' </summary>
Public Class Main

    'メインフォーム初期処理
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '最大化ボタンを無効にする
        Me.MaximizeBox = False

        'インストール可能ファイルリスト取得関数呼び出し
        Call getAppPath()

    End Sub

    'メニューバーの終了選択時処理
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click

        '終了する
        Me.Close()

    End Sub

    'メニューバーのヘルプ選択時処理
    Private Sub ヘルプHToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプHToolStripMenuItem1.Click

        '自作関数クラスのインスタンス生成
        Dim MyFunc As New MyFunc()

        ' The help file path is relative to the application folder; Process.Start given a document
        ' path opens it with the program associated with .chm files.
        Process.Start(MyFunc.AppPath() & "\doc\iLauncher.chm")

    End Sub

    'メニューバーのバージョン情報選択時処理
    Private Sub バージョンAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョンAToolStripMenuItem.Click

        'バージョンダイアログ表示
        VersionDialog.Show()

    End Sub

    'メニューバーの設定選択時処理
    Private Sub 設定DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定DToolStripMenuItem.Click

        'ログインダイアログ表示
        LoginDialog.Show()

    End Sub

    'メニューバーのレジスト選択時処理
    Private Sub レジストRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles レジストRToolStripMenuItem.Click

        'レジストダイアログ表示
        RegistDialog.Show()

    End Sub

    'ファイルリスト再読み込みメニュー選択時処理
    Private Sub 再読込ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 再読込ToolStripMenuItem.Click

        'インストール可能ファイルリスト取得関数呼び出し
        getAppPath()

    End Sub

    'インストールメニュー選択時処理
    Private Sub インストールToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles インストールToolStripMenuItem.Click

        'インストール関数呼び出し
        Call Install()

    End Sub

    'インストール対象ファイルダブルクリック時処理
    Private Sub ListBox_Select_Software_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox_Select_Software.DoubleClick

        'インストール関数呼び出し
        Call Install()

    End Sub

    'パラメータファイから読み込んだパスからインストール可能ファイルのリストを取得する関数
    Private Function getAppPath() As Boolean

        'メイン処理
        Try

            '自作関数クラスのインスタンス生成
            Dim MyFunc As New MyFunc
            ' Every setting below is read through SetXml.getValue with the same file path and a
            ' slash-separated key.
            Dim SetXml As New SetXml

            'パラメータファイル
            Dim propertyXmlPath As String = MyFunc.AppPath & "\admin\Property.xml"

            'モジュール配置フォルダーのパス取得
            Dim DoAppPath As String = MyEncrypt.DecryptString(SetXml.getValue(propertyXmlPath, "/setting/path/apppath"), KEY)

            'モジュール配置フォルダーのパスの補正
            If DoAppPath = "<モジュール配置フォルダーのパスを入力>" Then
                ' If the setting still holds the placeholder text, the list falls back to the doc
                ' folder under the application folder.
                DoAppPath = MyFunc.AppPath & "\doc"
            End If

            'モジュール配置フォルダー直下のファイルリストをArrayListで取得
            Dim DoFiles As ArrayList
            ' The same list is passed to every GetFiles call, so all enabled file types end up in
            ' one list, checked in the order EXE, MSI, VBS, BAT, CMD, JS, INF, JAR.
            DoFiles = New ArrayList()

            '.EXEファイルのリストをArrayListに追加
            If SetXml.getValue(propertyXmlPath, "/setting/filter/exe") = "1" Then
                ' A type is searched only when its filter value is exactly "1"; any other value
                ' skips it.
                MyFunc.GetFiles(DoAppPath, "*.EXE", 0, DoFiles)
            End If

            '.MSIファイルのリストをArrayListに追加
            If SetXml.getValue(propertyXmlPath, "/setting/filter/msi") = "1" Then
                MyFunc.GetFiles(DoAppPath, "*.MSI", 0, DoFiles)
            End If

            '.VBSファイルのリストをArrayListに追加
            If SetXml.getValue(propertyXmlPath, "/setting/filter/vbs") = "1" Then
                MyFunc.GetFiles(DoAppPath, "*.VBS", 0, DoFiles)
            End If

            '.BATファイルのリストをArrayListに追加
            If SetXml.getValue(propertyXmlPath, "/setting/filter/bat") = "1" Then
                MyFunc.GetFiles(DoAppPath, "*.BAT", 0, DoFiles)
            End If

            '.CMDファイルのリストをArrayListに追加
            If SetXml.getValue(propertyXmlPath, "/setting/filter/cmd") = "1" Then
                MyFunc.GetFiles(DoAppPath, "*.CMD", 0, DoFiles)
            End If

            '.JSファイルのリストをArrayListに追加
            If SetXml.getValue(propertyXmlPath, "/setting/filter/js") = "1" Then
                MyFunc.GetFiles(DoAppPath, "*.JS", 0, DoFiles)
            End If

            '.INFファイルのリストをArrayListに追加
            If SetXml.getValue(propertyXmlPath, "/setting/filter/inf") = "1" Then
                MyFunc.GetFiles(DoAppPath, "*.INF", 0, DoFiles)
            End If

            '.JARファイルのリストをArrayListに追加
            If SetXml.getValue(propertyXmlPath, "/setting/filter/jar") = "1" Then
                MyFunc.GetFiles(DoAppPath, "*.JAR", 0, DoFiles)
            End If

            'ファイルが存在しない場合
            If DoFiles.Count = 0 Then

                'インストール可能なファイルを表示するリストボックスを初期化
                ListBox_Select_Software.Items.Clear()

                '許可された拡張子のインストーラがない旨をリストボックスに表示
                ListBox_Select_Software.Items.Add("許可されたインストーラはありません")

                ' The list box now holds only the message string; if the user tries to install it,
                ' FileExists fails on that text and Install shows the missing-file warning.
                Return False

            End If

            'インストール可能なファイルを表示するリストボックスを初期化
            ListBox_Select_Software.Items.Clear()

            '取得したArrayListをリストボックスに表示
            ListBox_Select_Software.Items.AddRange(DoFiles.ToArray)

            ' True means at least one file was listed; the load and reload handlers ignore this
            ' result.
            Return True

        Catch ex As Exception

            '自作関数クラスのインスタンス生成
            Dim MyFunc As New MyFunc

            ' The log line is tab-separated: "Exception", the form's type name with the method
            ' name, then the exception message.
            Call MyFunc.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".getAppPath" & vbTab & ex.Message)

            ' An exception raised before Items.Clear leaves the previous list contents on screen.
            Return False

        End Try

    End Function

    'インストールを行う関数
    Private Function Install() As Boolean

        'メイン処理
        Try

            '自作関数クラスのインスタンス生成
            Dim MyFunc As New MyFunc
            ' MyFuncForm supplies the warning and error dialogs used in this function.
            Dim MyFuncForm As New MyFuncForm
            Dim SetXml As New SetXml

            'パラメータファイル
            Dim propertyXmlPath As String = MyFunc.AppPath & "\admin\Property.xml"

            'ドメイン変数定義
            Dim Domain As String

            'インストール実行文字列変数定義
            Dim strSetup As String

            'インストール実行文字列初期化
            strSetup = Nothing

            'リストボックス選択が無い場合
            If ListBox_Select_Software.SelectedItem Is Nothing = True Then
                '警告を表示
                MyFuncForm.MessageWarning("実行ファイルが選択されていません！")
                ' The selection is checked before file existence, and both are checked before any
                ' credentials are decrypted.
                Return False
            End If

            '選択されているインストールファイルの存在チェック
            If MyFunc.FileExists(CStr(ListBox_Select_Software.SelectedItem)) = False Then
                '警告を表示
                MyFuncForm.MessageWarning("実行ファイルが存在しません！")
                ' This catches an entry whose file was removed after the list was loaded, as well
                ' as the "no installers" message line.
                Return False
            End If

            '昇格ユーザ名取得
            Dim UserName As String = MyEncrypt.DecryptString(SetXml.getValue(propertyXmlPath, "/setting/switchuser/user"), KEY)

            '昇格パスワード
            Dim Password As String = MyEncrypt.DecryptString(SetXml.getValue(propertyXmlPath, "/setting/switchuser/password"), KEY)

            '昇格ドメイン
            Domain = MyEncrypt.DecryptString(SetXml.getValue(propertyXmlPath, "/setting/switchuser/domain"), KEY)

            'ドメインが設定されていない場合ローカルマシン名をドメインとする
            If SetXml.getValue(propertyXmlPath, "/setting/switchuser/flg") = "0" Then
                ' A flag of "0" keeps the configured domain; any other value, including empty,
                ' replaces it with the local machine name.
                Domain = MyEncrypt.DecryptString(SetXml.getValue(propertyXmlPath, "/setting/switchuser/domain"), KEY)
            Else
                Domain = MyFunc.MachineName
            End If

            '実行文字列変数を初期化
            strSetup = Nothing

            'インストールモジュール選択欄で選択されたパッケージの種類を実行文字列に変換

            Select Case MyFunc.GetFileExtension(ListBox_Select_Software.SelectedItem.ToString).ToUpper
                ' The extension is upper-cased before matching, so "setup.exe" matches ".EXE".
                ' Each path is wrapped in double quotes so that spaces survive, e.g. C:\Apps\My
                ' Tool.msi becomes msiexec.exe /i "C:\Apps\My Tool.msi".
                Case ".EXE"
                    strSetup = """" & ListBox_Select_Software.SelectedItem.ToString & """"
                Case ".MSI"
                    'msiexec.exe /i "hoge.msi"
                    strSetup = "msiexec.exe /i """ & ListBox_Select_Software.SelectedItem.ToString & """"
                Case ".CMD"
                    ' .CMD and .BAT both run through cmd.exe /c, which exits once the script
                    ' finishes.
                    strSetup = "cmd.exe /c """ & ListBox_Select_Software.SelectedItem.ToString & """"
                Case ".BAT"
                    strSetup = "cmd.exe /c """ & ListBox_Select_Software.SelectedItem.ToString & """"
                Case ".VBS"
                    strSetup = "wscript.exe """ & ListBox_Select_Software.SelectedItem.ToString & """"
                ' For .JS, .INF and .JAR no command is built, so strSetup is still Nothing when
                ' RunAs is called.
                Case ".JS"
                Case ".INF"
                Case ".JAR"
            End Select

            'ユーザー切り替えクラスのインスタンス生成
            Dim SwitchUser As New SwitchUser

            'プロセス実行
            If SwitchUser.RunAs(UserName, Password, Domain, strSetup) = False Then

                'インストールエラーを表示
                MyFuncForm.MessageError("プロセスの起動に失敗しました。")
                ' A False result from RunAs is shown to the user as an error dialog, whereas
                ' exceptions are only logged.
                Return False

            End If

            ' True reflects only RunAs's result for the launch.
            Return True

        Catch ex As Exception

            '自作関数クラスのインスタンス生成
            Dim MyFunc As New MyFunc

            Call MyFunc.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".Install" & vbTab & ex.Message)

            ' Exceptions end here with a log entry and no message shown to the user.
            Return False

        End Try

    End Function

End Class
