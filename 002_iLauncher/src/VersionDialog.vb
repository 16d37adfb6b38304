Public Class VersionDialog

    Private Sub VersionDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'タイトル
        Me.Label_Software_Name.Text = My.Application.Info.ProductName
        'バージョン表示
        Me.Label_Version.Text = String.Format("Version. {0}", My.Application.Info.Version.ToString())
        'コピーライト
        Me.Label_CopyRight.Text = My.Application.Info.Copyright

    End Sub

    Private Sub Button_JUMP_WEB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_JUMP_WEB.Click
        ' The button's caption is passed to Process.Start, so editing that caption changes what
        ' gets opened.
        System.Diagnostics.Process.Start(Me.Button_JUMP_WEB.Text)
    End Sub
End Class
