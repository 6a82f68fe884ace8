'Opens Form1 the way the program does, closes the error boxes that its Zoom shows under Mono (no
'ActiveX), so that a test does not wait on them, and serves the pages that tests write.
Friend Module FormHost
    Friend ReadOnly Settings As Global.GaldaLia.My.MySettings = Global.GaldaLia.My.MySettings.Default
    Friend ReadOnly Site As New PageServer
    Friend ReadOnly Boxes As New List(Of String)
    Private WithEvents BoxCloser As New Timer With {.Interval = 200}

    ' Closes each message box as Cancel would, and keeps its text.
    Private Sub BoxCloser_Tick(sender As Object, e As EventArgs) Handles BoxCloser.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name = "MessageBoxForm" Then
                Boxes.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.Close()
            End If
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

    ' The body of the page that the browser shows now.
    Friend Function Shown(form As Global.GaldaLia.Form1) As String
        Return If(form.WebBrowser1.Document?.Body?.InnerHtml, "")
    End Function
End Module

'The chat site for the tests: pages held in memory, served on 127.0.0.1.
Friend Class PageServer
    Private ReadOnly listener As New Net.HttpListener
    Private ReadOnly pages As New Concurrent.ConcurrentDictionary(Of String, String)
    Friend ReadOnly Address As String

    Friend Sub New()
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Address = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        probe.Stop()
        listener.Prefixes.Add(Address)
        listener.Start()
        Dim serve As New Threading.Thread(AddressOf Answer) With {.IsBackground = True}
        serve.Start()
    End Sub

    ' Writes the page and returns its address.
    Friend Function Page(name As String, body As String) As String
        pages(name) = "<html><body>" & body & "</body></html>"
        Return Address & name
    End Function

    Private Sub Answer()
        Do
            Dim context = listener.GetContext()
            Dim html As String = Nothing
            context.Response.StatusCode = If(pages.TryGetValue(context.Request.Url.AbsolutePath.Substring(1), html), 200, 404)
            Dim data = Text.Encoding.UTF8.GetBytes(If(html, ""))
            context.Response.OutputStream.Write(data, 0, data.Length)
            context.Response.Close()
        Loop
    End Sub
End Class
