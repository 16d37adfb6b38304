''' <summary>
''' Gates the settings screen behind one of two modes, full access or extension filter. Each mode
''' has its own password node in \admin\Property.xml under the app path, and CheckPassword compares
''' the typed unlock password with the selected mode's node. On a match the user can open
''' SettingDialog, filled from the same XML and partly disabled in filter mode, or change that
''' mode's password. A password change needs a successful Unlock first, and switching mode disables
''' the change group again. Exceptions are logged through MyFunc.CreateLog and turned into a False
''' result or a failure message instead of being thrown.
''' </summary>
Public Class LoginDialog

    ''' <summary>
    ''' The mode is chosen by these literal texts, not by index, so they must match the strings
    ''' compared in CheckPassword, ShowSettingDialog and SetPassword; full access is the starting
    ''' mode.
    ''' </summary>
    Private Sub LoginDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox_Unlock_User.Items.Add("フルアクセス")
        ComboBox_Unlock_User.Items.Add("拡張子フィルター")
        ComboBox_Unlock_User.Text = "フルアクセス"
    End Sub

    ''' <summary>
    ''' Disabling the change group means a new password is written only for the mode whose password
    ''' was just checked.
    ''' </summary>
    Private Sub ComboBox_Unlock_User_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Unlock_User.SelectedIndexChanged
        'モード変更時は再度解除が必要
        GroupBox_Change_Pass.Enabled = False
        '入力がフォーカス
        MaskedTextBox_Unlock_Pass.Focus()
    End Sub

    ''' <summary>
    ''' ShowSettingDialog closes this form when it succeeds, so this error box appears only after it
    ''' has logged a failure and returned False.
    ''' </summary>
    Private Sub Button_Show_Dialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Show_Dialog.Click
        If CheckPassword() Then
            'アクセス権限チェック後、設定画面表示
            '現在の画面を閉じる
            If ShowSettingDialog() = False Then
                Dim myFuncForm As New MyFuncForm()
                myFuncForm.MessageError("設定画面を表示出来ませんでした")
            End If
        End If
    End Sub

    ''' <summary>
    ''' SetPassword returns a user-facing text for success and for each failure alike, so it is
    ''' always shown as info; this button is usable only while the change group is enabled.
    ''' </summary>
    Private Sub Button_Change_Pass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Change_Pass.Click
        'パスワードを変更
        Dim myFuncForm As New MyFuncForm()
        myFuncForm.MessageInfo(SetPassword())
    End Sub

    Private Sub Button_Unlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Unlock.Click
        'パスワード解除によるパスワード変更
        If CheckPassword() Then
            GroupBox_Change_Pass.Enabled = True
            'New_Pass1のテキストボックスにフォーカス
            MaskedTextBox_New_Pass1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the default SettingDialog instance from Property.xml, shows it and closes this dialog.
    ''' If any read or assignment throws, it logs the error and returns False, and this dialog stays
    ''' open.
    ''' </summary>
    Private Function ShowSettingDialog() As Boolean
        Try
            Dim myFunc As New MyFunc()
            Dim setXml As New SetXml()
            Dim xmlFile As String = myFunc.AppPath() + "\admin\Property.xml"

            '設定画面データ
            SettingDialog.TextBox_Software_Path.Text = MyEncrypt.DecryptString(setXml.getValue(xmlFile, "/setting/path/apppath"), KEY)
            SettingDialog.TextBox_Switch_User.Text = MyEncrypt.DecryptString(setXml.getValue(xmlFile, "/setting/switchuser/user"), KEY)
            SettingDialog.MaskedTextBox_Switch_Pass.Text = MyEncrypt.DecryptString(setXml.getValue(xmlFile, "/setting/switchuser/password"), KEY)
            SettingDialog.TextBox_Switch_Domain.Text = MyEncrypt.DecryptString(setXml.getValue(xmlFile, "/setting/switchuser/domain"), KEY)
            ' Unlike the text fields above, this value goes into Checked without DecryptString; a
            ' value that can't become a Boolean throws into the Catch.
            SettingDialog.CheckBox_Switch_Domain.Checked = setXml.getValue(xmlFile, "/setting/switchuser/flg")

            ' Both modes load the same eight extension checkboxes. Filter mode also disables the
            ' path, switch-user, software list and icon controls, so those can't be edited.
            If ComboBox_Unlock_User.Text = "フルアクセス" Then
                'フィルター設定
                SettingDialog.CheckBox_EXE.Checked = setXml.getValue(xmlFile, "/setting/filter/exe")
                SettingDialog.CheckBox_MSI.Checked = setXml.getValue(xmlFile, "/setting/filter/msi")
                SettingDialog.CheckBox_VBS.Checked = setXml.getValue(xmlFile, "/setting/filter/vbs")
                SettingDialog.CheckBox_BAT.Checked = setXml.getValue(xmlFile, "/setting/filter/bat")
                SettingDialog.CheckBox_CMD.Checked = setXml.getValue(xmlFile, "/setting/filter/cmd")
                SettingDialog.CheckBox_JS.Checked = setXml.getValue(xmlFile, "/setting/filter/js")
                SettingDialog.CheckBox_INF.Checked = setXml.getValue(xmlFile, "/setting/filter/inf")
                SettingDialog.CheckBox_JAR.Checked = setXml.getValue(xmlFile, "/setting/filter/jar")
            Else
                '部分コントロール不可
                SettingDialog.GroupBox_Software_Path.Enabled = False
                SettingDialog.GroupBox_Switch_User.Enabled = False
                SettingDialog.Label_Perm_Software.Enabled = False
                SettingDialog.ListBox_Perm_Software.Enabled = False
                SettingDialog.Label_Add_Software.Enabled = False
                SettingDialog.TextBox_Add_Software.Enabled = False
                SettingDialog.Button_Select_Software.Enabled = False
                SettingDialog.Label_ICON_IMAGE.Enabled = False
                SettingDialog.PictureBox_Icon_Image.Enabled = False
                SettingDialog.TableLayoutPanel1.Enabled = False

                '拡張子フィルター設定
                SettingDialog.CheckBox_EXE.Checked = setXml.getValue(xmlFile, "/setting/filter/exe")
                SettingDialog.CheckBox_MSI.Checked = setXml.getValue(xmlFile, "/setting/filter/msi")
                SettingDialog.CheckBox_VBS.Checked = setXml.getValue(xmlFile, "/setting/filter/vbs")
                SettingDialog.CheckBox_BAT.Checked = setXml.getValue(xmlFile, "/setting/filter/bat")
                SettingDialog.CheckBox_CMD.Checked = setXml.getValue(xmlFile, "/setting/filter/cmd")
                SettingDialog.CheckBox_JS.Checked = setXml.getValue(xmlFile, "/setting/filter/js")
                SettingDialog.CheckBox_INF.Checked = setXml.getValue(xmlFile, "/setting/filter/inf")
                SettingDialog.CheckBox_JAR.Checked = setXml.getValue(xmlFile, "/setting/filter/jar")
            End If

            ' Show is non-modal, so Me.Close runs at once and this dialog does not wait for the
            ' settings screen.
            SettingDialog.Show()
            Me.Close()
            Return True
        Catch ex As Exception
            Dim myFunc As New MyFunc()
            ' The log line is tab-separated: the word Exception, the type name plus method, then
            ' the message.
            myFunc.CreateLog("Exception" + vbTab + Me.GetType().ToString() + ".ShowSettingDialog" + vbTab + ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the typed password equals the decrypted stored value for the selected
    ''' mode. A wrong or empty password shows a message box, and an exception is logged, so callers
    ''' only test the result.
    ''' </summary>
    Private Function CheckPassword() As Boolean
        Try
            ' In VB a String compared with Nothing is also equal when it is empty, so an empty box
            ' is rejected before the XML is read.
            If MaskedTextBox_Unlock_Pass.Text = Nothing Then
                MessageBox.Show("解除パスワードが未入力です", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim myFunc As New MyFunc()
            Dim setXml As New SetXml()
            Dim xmlFile As String = myFunc.AppPath() + "\admin\Property.xml"

            Select Case ComboBox_Unlock_User.Text
                Case "フルアクセス"
                    'フルアクセスとした場合のパスワードチェック
                    If MaskedTextBox_Unlock_Pass.Text = MyEncrypt.DecryptString(setXml.getValue(xmlFile, "/setting/auth/full"), KEY) Then
                        Return True
                    Else
                        MessageBox.Show("パスワードが間違っています", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                ' A match falls through the empty Then branch to the Return True after the Select.
                Case "拡張子フィルター"
                    '拡張子フィルターとした場合のパスワードチェック
                    If MaskedTextBox_Unlock_Pass.Text = MyEncrypt.DecryptString(setXml.getValue(xmlFile, "/setting/auth/filter"), KEY) Then
                    Else
                        MessageBox.Show("パスワードが間違っています", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
            End Select

            Return True
        Catch ex As Exception
            Dim myFunc As New MyFunc()
            myFunc.CreateLog("Exception" + vbTab + Me.GetType().ToString() + ".CheckPassword" + vbTab + ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the confirmed new password, encrypted with KEY, to the current mode's node and
    ''' returns the text for MessageInfo. Example: mode 拡張子フィルター with "abc" in both boxes writes
    ''' /setting/auth/filter, clears all three boxes and returns the success text. If setValue
    ''' returns False, the starting failure text is kept.
    ''' </summary>
    Private Function SetPassword() As String
        Try
            'パスワード変更
            Dim message As String = "パスワードを変更出来ませんでした"
            Dim myFunc As New MyFunc()

            ' Only the first box is tested for empty here; an empty second box fails the equality
            ' test below.
            If MaskedTextBox_New_Pass1.Text = Nothing Then
                Return "パスワードが未入力です！"
            End If

            Dim setXml As New SetXml()
            Dim xmlFile As String = myFunc.AppPath() + "\admin\Property.xml"
            If MaskedTextBox_New_Pass1.Text = MaskedTextBox_New_Pass2.Text Then
                ' The two mode checks exclude each other because both test the same text. A text
                ' matching neither leaves message at its failure value.
                If ComboBox_Unlock_User.Text = "フルアクセス" Then
                    If setXml.setValue(xmlFile, "/setting/auth/full", MyEncrypt.EncryptString(MaskedTextBox_New_Pass1.Text, KEY)) = True Then
                        ' Clearing the unlock box as well means the new password has to be typed
                        ' before the settings can be opened again.
                        MaskedTextBox_New_Pass1.Text = Nothing
                        MaskedTextBox_New_Pass2.Text = Nothing
                        MaskedTextBox_Unlock_Pass.Text = Nothing
                        MaskedTextBox_Unlock_Pass.Focus()
                        message = "パスワードを変更しました"
                    End If
                End If
                If ComboBox_Unlock_User.Text = "拡張子フィルター" Then
                    If setXml.setValue(xmlFile, "/setting/auth/filter", MyEncrypt.EncryptString(MaskedTextBox_New_Pass1.Text, KEY)) = True Then
                        MaskedTextBox_New_Pass1.Text = Nothing
                        MaskedTextBox_New_Pass2.Text = Nothing
                        MaskedTextBox_Unlock_Pass.Text = Nothing
                        MaskedTextBox_Unlock_Pass.Focus()
                        message = "パスワードを変更しました"
                    End If
                End If
            Else
                message = "パスワードが一致しません"
            End If

            Return message
        Catch ex As Exception
            Dim myFunc As New MyFunc()
            myFunc.CreateLog("Exception" + vbTab + Me.GetType().ToString() + ".SetPassword" + vbTab + ex.Message)
            ' The caller still gets a text to show in its info box after the exception is logged.
            Return "パスワードを変更出来ませんでした"
        End Try
    End Function

End Class
