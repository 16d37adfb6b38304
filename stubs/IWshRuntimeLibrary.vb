' Windows Script Host (IWshRuntimeLibrary, COM) の代替 (stand-in)。
' SettingDialog.SetLinkFile が呼ぶメンバーだけを持つ。Save はショートカットの各項目を
' 1 行 1 項目 (名前=値) のテキストとして .lnk のパスに書き出す。
Imports System.IO
Imports System.Text

Namespace IWshRuntimeLibrary

    Public Class WshShellClass
        'ショートカットオブジェクトを作成 (Save するまでファイルは作らない)
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            ' Always returns a new, empty shortcut and never reads a file already at PathLink,
            ' unlike Windows Script Host, which loads an existing shortcut found at that path.
            Return New IWshShortcut(PathLink)
        End Function
    End Class

    Public Class IWshShortcut
        Private ReadOnly linkPath As String

        Public Property TargetPath As String
        Public Property Arguments As String
        Public Property WorkingDirectory As String
        Public Property WindowStyle As Integer
        Public Property Description As String
        Public Property IconLocation As String

        Friend Sub New(ByVal PathLink As String)
            linkPath = PathLink
        End Sub

        'ショートカットの保存
        Public Sub Save()
            Dim sb As New StringBuilder
            sb.AppendLine("TargetPath=" & TargetPath)
            sb.AppendLine("Arguments=" & Arguments)
            sb.AppendLine("WorkingDirectory=" & WorkingDirectory)
            sb.AppendLine("WindowStyle=" & WindowStyle)
            sb.AppendLine("Description=" & Description)
            sb.AppendLine("IconLocation=" & IconLocation)
            File.WriteAllText(linkPath, sb.ToString(), New UTF8Encoding(False))
        End Sub
    End Class

End Namespace
