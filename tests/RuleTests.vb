''' <summary>
''' ジョブが頼る規則: 設定ファイルの読み書きと、両プログラムに共通の暗号化キー
''' </summary>
Public Class RuleTests
    Inherits FormTest

    <Fact>
    Public Sub SetXmlWritesAndReadsElementsAndReportsAMissingFile()
        Assert.True(Xml.setValue(XmlFile, "/setting/switchuser/flg", "1"))
        Assert.Equal("1", Xml.getValue(XmlFile, "/setting/switchuser/flg"))
        Assert.Equal("1" & Environment.NewLine & "1", Xml.getValue(XmlFile, "/setting/filter/exe | /setting/filter/msi"))
        Assert.Null(Xml.getValue(XmlFile, "/setting/nothing"))

        Dim missing As String = Path.Combine(Work, "Property.xml")
        Assert.False(Xml.setValue(missing, "/setting/switchuser/flg", "1"))
        Assert.Null(Xml.getValue(missing, "/setting/switchuser/flg"))
        Assert.Contains("brarivo.SetXml.getValue", File.ReadAllText(Directory.GetFiles(AppDir(), "Log_*.txt").Single(), Text.Encoding.GetEncoding(932)))
    End Sub

    <Fact>
    Public Sub BothProgramsEncryptWithTheOneKey()
        Assert.Equal(Key, ConstValue(GetType(MyFunc), "KEY"))
        Assert.Equal("fullaccess", GetSecret("/setting/auth/full"))
        Dim secret As String = MyEncrypt.EncryptString("/opt/インストーラ/SETUP.EXE", Key)
        Assert.Equal("/opt/インストーラ/SETUP.EXE", MyEncrypt.DecryptString(secret, Key))
        Assert.NotEqual("/opt/インストーラ/SETUP.EXE", MyEncrypt.DecryptString(secret, "another key"))
    End Sub

End Class
