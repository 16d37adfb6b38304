Public Class RegistDialog

    ''' <summary>
    ''' Fills the license text box as soon as the form loads, so the dialog opens already showing
    ''' the stored registration state.
    ''' </summary>
    Private Sub RegistDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadData()
    End Sub

    Private Sub Button_Exec_Regist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Exec_Regist.Click
        Try
            Dim MyForm As New MyFuncForm

            Dim Path As String

            Path = MyForm.OpenFileDialog( _
                      "ライセンスファイル選択", _
                      "*.txt", _
                      "テキストファイル(*.txt)|*.txt", _
                      "C:\" _
                      )

            ' A Nothing path and an empty string both compare equal to Nothing in VB, so
            ' cancelling the file dialog or getting an empty path ends the handler without
            ' touching the settings.
            If Path = Nothing Then
                Exit Sub
            End If

            If SetLicenseInfo(Path) = False Then
                MyForm.MessageError("ライセンス登録に失敗しました。")
            Else
                MyForm.MessageInfo("ライセンス登録が完了しました。")
            End If

            ' Reloads the display whether registration succeeded or failed, so the text box always
            ' reflects what Property.xml now holds.
            Call LoadData()

        Catch ex As Exception
            Dim MyFunc As New MyFunc
            MyFunc.CreateLog("Exception" & vbTab & _
                             Me.GetType.ToString & ".Button_Exec_Regist_Click" & vbTab & _
                             ex.Message)
        End Try
    End Sub

    Private Sub Button_Regist_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Regist_Cancel.Click
        ' Setting DialogResult tells the caller the dialog was cancelled rather than completed.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' ライセンス情報のロード
    ''' </summary>
    ''' <returns>
    ''' true: 成功,
    ''' false: 失敗
    ''' </returns>
    ''' <remarks></remarks>
    Private Function LoadData() As Boolean
        ' Stays False unless every step in the Try block finishes, so any read, decryption or
        ' date-conversion exception yields False and leaves the text box unchanged.
        Dim ret As Boolean
        Try
            '初期化
            Dim MyFunc As New MyFunc
            Dim MyForm As New MyFuncForm
            Dim mXml As New SetXml

            Dim setFile As String
            setFile = MyFunc.AppPath & "\admin\" & "Property.xml"

            Dim str As String
            str = Nothing

            str = str & "購　入　者　：　" & _
                        MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/reg"), KEY) & _
                        vbCrLf

            str = str & "購　入　数　：　" & _
                        MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/num"), KEY) & _
                        vbCrLf

            str = str & "導　入　日　：　" & _
                        MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/day1"), KEY) & vbCrLf

            str = str & "試用終了日　：　" & _
                        MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/day2"), KEY) & vbCrLf

            str = str & "設定マシン　：　" & _
                        MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/name"), KEY) & vbCrLf

            str = str & "起動マシン　：　" & _
                        MyFunc.MachineName & vbCrLf

            str = str & vbCrLf

            ' The trial notice is added only when day2 is neither of the two marker strings and
            ' parses as a date earlier than today. For example, if day2 decrypts to yesterday's
            ' date, the two lines below are appended. A value that is not a marker and cannot be
            ' converted makes CDate throw, so the Catch block runs.
            If MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/day2"), KEY) <> "初期状態" AndAlso _
                MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/day2"), KEY) <> "登録済み" AndAlso _
                DateTime.Today > CDate(MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/day2"), KEY)) Then
                str = str & "試用期間が終了しています。" & vbCrLf
                str = str & "継続して使用する場合は購入をお願いします。" & vbCrLf
                str = str & vbCrLf
            End If

            ' The mismatch warning needs a purchase count of exactly "1" and a running machine
            ' name that differs from the stored one. The not-purchased comparison adds nothing
            ' once the value must equal "1".
            If MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/num"), KEY) <> "未購入状態" AndAlso _
               MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/num"), KEY) = "1" AndAlso _
               MyFunc.MachineName <> MyEncrypt.DecryptString(mXml.getValue(setFile, "/setting/reg/name"), KEY) Then
                str = str & "初回設定時と異なるマシンで起動されています。" & vbCrLf
                str = str & "ライセンス状態をご確認下さい。" & vbCrLf
                str = str & vbCrLf
            End If

            TextBox_Regist.Text = str

            ' Moves focus to the register button so pressing Enter starts license selection.
            Button_Exec_Regist.Select()

            ret = True
        Catch ex As Exception
            Dim MyFunc As New MyFunc
            MyFunc.CreateLog("Exception" & vbTab & _
                             Me.GetType.ToString & ".LoadData" & vbTab & _
                             ex.Message)
            ret = False
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' ライセンス情報のセット
    ''' </summary>
    ''' <returns>
    ''' true: 成功,
    ''' false: 失敗
    ''' </returns>
    ''' <remarks></remarks>
    Private Function SetLicenseInfo(ByVal Path As String) As Boolean
        Dim ret As Boolean

        Try
            Dim MyFunc As New MyFunc

            ' A missing file returns False before anything in Property.xml is changed.
            If MyFunc.FileExists(Path) = False Then
                ret = False
                Exit Function
            End If

            Dim tStr As String
            tStr = Nothing

            tStr = MyFunc.GetTextStream(Path)

            Dim Ary() As String

            ' The license file is read as comma-separated fields. Index 0 goes to day1, index 1 to
            ' reg and index 2 to num. A file with fewer than three fields throws on indexing, and
            ' the Catch block returns False.
            Ary = Split(tStr, ",")

            Dim Flg As Boolean
            Dim mXml As New SetXml
            Dim setFile As String

            setFile = MyFunc.AppPath & "\admin\" & "Property.xml"

            ' Every setValue call runs even after an earlier one fails, so a failure can leave
            ' some keys updated and still return False.
            Flg = True
            If mXml.setValue(setFile, "/setting/reg/reg", Ary(1)) = False Then Flg = False
            If mXml.setValue(setFile, "/setting/reg/num", Ary(2)) = False Then Flg = False
            If mXml.setValue(setFile, "/setting/reg/day1", Ary(0)) = False Then Flg = False
            ' Stores the registered marker in day2, so LoadData skips the trial-expiry check from
            ' now on.
            If mXml.setValue(setFile, "/setting/reg/day2", MyEncrypt.EncryptString("登録済み", KEY)) = False Then Flg = False
            ' Records this machine's name, so the LoadData machine-mismatch warning stays quiet
            ' when the program runs on the same computer.
            If mXml.setValue(setFile, "/setting/reg/name", MyEncrypt.EncryptString(MyFunc.MachineName(), KEY)) = False Then Flg = False

            ret = Flg

        Catch ex As Exception
            Dim MyFunc As New MyFunc
            MyFunc.CreateLog("Exception" & vbTab & _
                             Me.GetType.ToString & ".SetLicenseInfo" & vbTab & _
                             ex.Message)
            ret = False
        End Try

        Return ret
    End Function

End Class
