Imports iLauncher

Public Class LoginTests
    Inherits FormTest

    <Fact>
    Public Sub FullAccessPasswordOpensTheSettingsFilledIn()
        ' Settings are stored encrypted with SetSecret, and the dialog must show them decrypted.
        SetSecret("/setting/path/apppath", Work)
        SetSecret("/setting/switchuser/user", "installer")
        ' Filter flags are plain "0"/"1" values, not encrypted, so they are written directly with
        ' Xml.setValue.
        Xml.setValue(XmlFile, "/setting/filter/msi", "0")

        ' An empty list means no message box appeared, which is the success path for the
        ' full-access password.
        Assert.Empty(ShowSettings(OpenLogin("フルアクセス", "fullaccess")))

        Dim setting As SettingDialog = OpenForm(Of SettingDialog)()
        ' The login dialog is gone once the settings dialog is open.
        Assert.Empty(Application.OpenForms.OfType(Of LoginDialog)())
        Assert.Equal(Work, Find(Of TextBox)(setting, "TextBox_Software_Path").Text)
        Assert.Equal("installer", Find(Of TextBox)(setting, "TextBox_Switch_User").Text)
        ' The exe flag is not touched here, so the box reflects the shipped file's value, while
        ' msi follows the "0" written above.
        Assert.True(Find(Of CheckBox)(setting, "CheckBox_EXE").Checked)
        Assert.False(Find(Of CheckBox)(setting, "CheckBox_MSI").Checked)
        ' Full access leaves the switch-user group enabled, unlike filter mode below.
        Assert.True(Find(Of GroupBox)(setting, "GroupBox_Switch_User").Enabled)
    End Sub

    <Fact>
    Public Sub FilterModeLimitsTheSettingsAndItsSaveKeepsFolderAndSwitchUser()
        SetSecret("/setting/path/apppath", Work)
        SaveSwitchUser(localAccount:=False)

        ' Filter mode disables everything except the extension filter group.
        ShowSettings(OpenLogin("拡張子フィルター", "filter"))
        Dim setting As SettingDialog = OpenForm(Of SettingDialog)()
        Assert.False(Find(Of GroupBox)(setting, "GroupBox_Software_Path").Enabled)
        Assert.False(Find(Of GroupBox)(setting, "GroupBox_Switch_User").Enabled)
        Assert.False(Find(Of ListBox)(setting, "ListBox_Perm_Software").Enabled)
        Assert.True(Find(Of GroupBox)(setting, "GroupBox_Extension_Filter").Enabled)

        Find(Of CheckBox)(setting, "CheckBox_VBS").Checked = False
        ' Saving in this mode must write only the filter flags.
        Assert.Equal({"設定を更新しました"}, Answer(Sub() Find(Of Button)(setting, "OK_Button").PerformClick()))

        Assert.Equal("0", Xml.getValue(XmlFile, "/setting/filter/vbs"))
        ' Folder, user, password and domain keep the values set before login, decrypted with the
        ' same Key.
        Assert.Equal(Work, GetSecret("/setting/path/apppath"))
        Assert.Equal("installer", GetSecret("/setting/switchuser/user"))
        Assert.Equal("secret", GetSecret("/setting/switchuser/password"))
        Assert.Equal("CORP", GetSecret("/setting/switchuser/domain"))
    End Sub

    <Fact>
    Public Sub EmptyAndWrongPasswordsAreRefusedInBothModes()
        ' An empty password is refused before any comparison is made.
        Assert.Equal({"解除パスワードが未入力です"}, ShowSettings(OpenLogin("フルアクセス", "")))
        Dim login As LoginDialog = OpenLogin("フルアクセス", "filter")
        ' Each mode checks only its own password, so the filter password fails under full access.
        Assert.Equal({"パスワードが間違っています"}, ShowSettings(login))
        ' This is closed so that the next OpenLogin, whose OpenForm uses Single, finds only one
        ' LoginDialog.
        login.Close()
        Assert.Equal({"パスワードが間違っています"}, ShowSettings(OpenLogin("拡張子フィルター", "fullaccess")))
        ' None of the refused attempts opened a settings dialog.
        Assert.Empty(Application.OpenForms.OfType(Of SettingDialog)())
    End Sub

    <Fact>
    Public Sub PasswordChangeUnlocksAfterTheRightPasswordAndTheNewOneLogsIn()
        Dim login As LoginDialog = OpenLogin("拡張子フィルター", "filter")
        Dim change As GroupBox = Find(Of GroupBox)(login, "GroupBox_Change_Pass")
        ' The change-password group stays disabled until Button_Unlock is pressed with the right
        ' password for the chosen mode.
        Assert.False(change.Enabled)
        Answer(Sub() Find(Of Button)(login, "Button_Unlock").PerformClick())
        Assert.True(change.Enabled)

        Find(Of MaskedTextBox)(login, "MaskedTextBox_New_Pass1").Text = "newfilter"
        Find(Of MaskedTextBox)(login, "MaskedTextBox_New_Pass2").Text = "newfilter"
        ' Only the password of the logged-in mode changes, and the full-access one keeps its
        ' value.
        Assert.Equal({"パスワードを変更しました"}, Answer(Sub() Find(Of Button)(login, "Button_Change_Pass").PerformClick()))
        Assert.Equal("newfilter", GetSecret("/setting/auth/filter"))
        Assert.Equal("fullaccess", GetSecret("/setting/auth/full"))

        Find(Of MaskedTextBox)(login, "MaskedTextBox_Unlock_Pass").Text = "newfilter"
        ' The new password is accepted at once, with no message box, and OpenForm throws unless
        ' exactly one SettingDialog opened.
        Assert.Empty(ShowSettings(login))
        OpenForm(Of SettingDialog)()
    End Sub

    <Fact>
    Public Sub PasswordChangeReportsMismatchAndEmptyEntry()
        Dim login As LoginDialog = OpenLogin("フルアクセス", "fullaccess")
        Answer(Sub() Find(Of Button)(login, "Button_Unlock").PerformClick())
        Dim changePassword As Action = Sub() Find(Of Button)(login, "Button_Change_Pass").PerformClick()

        Find(Of MaskedTextBox)(login, "MaskedTextBox_New_Pass1").Text = "one"
        Find(Of MaskedTextBox)(login, "MaskedTextBox_New_Pass2").Text = "two"
        ' A mismatch is reported first, and an empty first box is reported even though the second
        ' box still holds text.
        Assert.Equal({"パスワードが一致しません"}, Answer(changePassword))
        Find(Of MaskedTextBox)(login, "MaskedTextBox_New_Pass1").Text = ""
        Assert.Equal({"パスワードが未入力です！"}, Answer(changePassword))
        ' Neither failed attempt stored a new password.
        Assert.Equal("fullaccess", GetSecret("/setting/auth/full"))
    End Sub

End Class
