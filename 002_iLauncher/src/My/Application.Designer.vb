Namespace My

    Partial Friend Class MyApplication

        'スタートアップフォーム
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.iLauncher.Main
        End Sub

    End Class

End Namespace
