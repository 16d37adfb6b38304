Imports iLauncher

Public Class RegistTests
    Inherits FormTest

    'レジストのメニューは隠れているので、コードから開く
    Private Function OpenRegist() As RegistDialog
        Dim dialog As New RegistDialog
        dialog.Show()
        ' DoEvents lets the dialog's Load run so TextBox_Regist is filled before it is read.
        Application.DoEvents()
        Return dialog
    End Function

    <Fact>
    Public Sub ShowsBuyerCountDatesAndMachines()
        ' reg/num is left unset, which shows as the not-purchased text in the second line.
        SetSecret("/setting/reg/reg", "購入者A")
        SetSecret("/setting/reg/day1", Date.Today.ToShortDateString)
        SetSecret("/setting/reg/day2", Date.Today.AddDays(30).ToShortDateString)
        SetSecret("/setting/reg/name", Environment.MachineName)

        Dim text As String = Find(Of TextBox)(OpenRegist(), "TextBox_Regist").Text

        ' The labels are padded with full-width spaces, and the text ends with an empty line after
        ' the two machine lines.
        Assert.Equal("購　入　者　：　購入者A" & vbCrLf &
                     "購　入　数　：　未購入状態" & vbCrLf &
                     "導　入　日　：　" & Date.Today.ToShortDateString & vbCrLf &
                     "試用終了日　：　" & Date.Today.AddDays(30).ToShortDateString & vbCrLf &
                     "設定マシン　：　" & Environment.MachineName & vbCrLf &
                     "起動マシン　：　" & Environment.MachineName & vbCrLf & vbCrLf, text)
    End Sub

    <Fact>
    Public Sub WarnsWhenTheTrialIsOverOrTheMachineDiffers()
        ' A trial end of yesterday and a set-up machine name that differs from this machine each
        ' add their own warning line.
        SetSecret("/setting/reg/day2", Date.Today.AddDays(-1).ToShortDateString)
        SetSecret("/setting/reg/num", "1")
        SetSecret("/setting/reg/name", "OTHER-PC")

        Dim text As String = Find(Of TextBox)(OpenRegist(), "TextBox_Regist").Text

        Assert.Contains("試用期間が終了しています。", text)
        Assert.Contains("初回設定時と異なるマシンで起動されています。", text)
    End Sub

    <Fact>
    Public Sub RegistWithAFileThatIsNoLicenceFails()
        Dim notes As String = MakeFile("notes.txt", "no licence here")
        Dim before As Byte() = File.ReadAllBytes(XmlFile)
        Dim dialog As RegistDialog = OpenRegist()

        ' The notes file is given as the answer to the file dialog opened by Button_Exec_Regist.
        Dim shown As List(Of String) = Answer(Sub() Find(Of Button)(dialog, "Button_Exec_Regist").PerformClick(),
                                              notes)

        Assert.Equal({"ライセンス登録に失敗しました。"}, shown)
        ' The failed registration leaves Property.xml unchanged byte for byte.
        Assert.Equal(before, File.ReadAllBytes(XmlFile))
    End Sub

End Class
