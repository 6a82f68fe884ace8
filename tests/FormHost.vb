'Opens Form1 the way the program does, and closes the error boxes that its Zoom shows under
'Mono (no ActiveX), so that a test does not wait on them.
Friend Module FormHost
    Friend ReadOnly Settings As Global.GaldaLia.My.MySettings = Global.GaldaLia.My.MySettings.Default
    Private WithEvents BoxCloser As New Timer With {.Interval = 200}

    Private Sub BoxCloser_Tick(sender As Object, e As EventArgs) Handles BoxCloser.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name = "MessageBoxForm" Then f.Close()
        Next
    End Sub

    Friend Function OpenForm1(address As String) As Global.GaldaLia.Form1
        Settings.FirstTimeRun = False
        Settings.URL_Last = address
        BoxCloser.Start()
        Dim form As New Global.GaldaLia.Form1
        form.Show()
        Return form
    End Function

    Friend Sub WaitUntil(done As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim limit = Date.Now.AddSeconds(seconds)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub
End Module
