Namespace My

    ' The application framework's start: My.Application runs Form1 as the main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.画像を部分的に切り抜くソフト.Form1
        End Sub

    End Class

End Namespace
