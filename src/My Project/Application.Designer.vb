Namespace My

    'Names the form that My.Application opens at start.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.GaldaLia.Form1
        End Sub
    End Class
End Namespace
