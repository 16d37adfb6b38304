''' <summary>
''' フォーム用の自作関数 (メッセージボックスとファイル選択ダイアログ)
''' </summary>
Public Class MyFuncForm

    '★★★情報メッセージ★★★
    Public Sub MessageInfo(ByVal Message As String)
        ' The three message methods differ only in the icon: each uses the same caption and a
        ' single OK button, and returns only after the user closes the box.
        MessageBox.Show(Message, "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    '★★★警告メッセージ★★★
    Public Sub MessageWarning(ByVal Message As String)
        MessageBox.Show(Message, "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    '★★★エラーメッセージ★★★
    Public Sub MessageError(ByVal Message As String)
        MessageBox.Show(Message, "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    '★★★ファイル選択ダイアログ★★★
    '選択されたファイルのパスを返す。キャンセル時は Nothing
    Public Function OpenFileDialog(ByVal Title As String _
                                   , ByVal FileName As String _
                                   , ByVal Filter As String _
                                   , ByVal InitialDirectory As String) As String
        ' Using disposes the dialog on both return paths, after the selected name has been read.
        Using ofd As New System.Windows.Forms.OpenFileDialog
            ofd.Title = Title
            ofd.FileName = FileName
            ofd.Filter = Filter
            ofd.InitialDirectory = InitialDirectory
            ' Any result other than OK, such as Cancel or closing the window, falls through to
            ' Nothing, so callers must check for Nothing before using the path.
            If ofd.ShowDialog() = DialogResult.OK Then
                Return ofd.FileName
            End If
            Return Nothing
        End Using
    End Function

End Class
