' Part of the stand-in page engine (see Forwarder.vb). It fetches pages over http, https and file,
' parses them with HtmlAgilityPack and keeps its own history; it draws nothing and runs no script,
' but follows a meta refresh. Only the members that Mono's WebBrowser and HtmlDocument call are here.
Friend Class Engine
    Private ReadOnly history As New List(Of String)
    Private index As Integer = -1
    Private loads As Integer
    Private page As Page
    Private host As System.Windows.Forms.Control

    Public Event LoadStarted As LoadStartedEventHandler
    Public Event LoadCommited As LoadCommitedEventHandler
    Public Event LoadFinished As LoadFinishedEventHandler

    ' The control's own handle: loaded pages are handed to its thread.
    Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
        host = System.Windows.Forms.Control.FromHandle(handle)
        Return True
    End Function

    Public Sub Activate()
    End Sub

    Public Sub Deactivate()
    End Sub

    Public Sub FocusIn(focus As FocusOption)
    End Sub

    Public Sub FocusOut()
    End Sub

    Public Sub Resize(width As Integer, height As Integer)
    End Sub

    Public Sub Shutdown()
    End Sub

    Public ReadOnly Property Document As IDocument
        Get
            Return If(page Is Nothing, Nothing, Forwarder.For(Of IDocument)(page))
        End Get
    End Property

    Public ReadOnly Property Navigation As INavigation
        Get
            Return Forwarder.For(Of INavigation)(Me)
        End Get
    End Property

    Public ReadOnly Property CanGoBack As Boolean
        Get
            Return index > 0
        End Get
    End Property

    Public ReadOnly Property CanGoForward As Boolean
        Get
            Return index < history.Count - 1
        End Get
    End Property

    Public Sub Go(url As String)
        If String.IsNullOrEmpty(url) Then url = "about:blank"
        ' An address typed without a scheme is taken as http, as a browser does.
        If Not url.Contains("://") AndAlso Not url.StartsWith("about:") Then url = "http://" & url
        history.RemoveRange(index + 1, history.Count - index - 1)
        history.Add(url)
        index = history.Count - 1
        Open(url)
    End Sub

    Public Function Back() As Boolean
        If Not CanGoBack Then Return False
        index -= 1
        Open(history(index))
        Return True
    End Function

    Public Function Forward() As Boolean
        If Not CanGoForward Then Return False
        index += 1
        Open(history(index))
        Return True
    End Function

    Public Sub Reload(how As ReloadOption)
        If index >= 0 Then Open(history(index))
    End Sub

    Public Sub [Stop]()
        loads += 1
    End Sub

    ' Fetches the page off the UI thread; a later load or Stop drops one that is still on its way.
    Private Sub Open(url As String)
        loads += 1
        Dim load As Integer = loads
        RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(url, ""))
        Threading.Tasks.Task.Run(Function() Fetch(url)).ContinueWith(
            Sub(t) host.BeginInvoke(Sub() Show(load, url, t.Result)))
    End Sub

    ' A page that can't be fetched shows the error, as a browser's error page does.
    Private Shared Function Fetch(url As String) As String
        If url = "about:blank" Then Return ""
        Try
            Return New Net.WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(url)
        Catch ex As System.Exception
            Return "<html><body>" & Net.WebUtility.HtmlEncode(ex.Message) & "</body></html>"
        End Try
    End Function

    Private Sub Show(load As Integer, url As String, html As String)
        If load <> loads Then Return
        Dim doc As New HtmlAgilityPack.HtmlDocument
        doc.LoadHtml(html)
        page = New Page(url, doc.DocumentNode)
        RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(url))
        RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(url))
        ' <meta http-equiv="refresh" content="N"> loads the same address again after N seconds.
        Dim refresh = doc.DocumentNode.SelectSingleNode("//meta[@http-equiv='refresh']")
        Dim seconds As Integer
        If refresh IsNot Nothing AndAlso Integer.TryParse(refresh.GetAttributeValue("content", "").Split(";"c)(0), seconds) Then
            Threading.Tasks.Task.Delay(seconds * 1000).ContinueWith(
                Sub(t) host.BeginInvoke(Sub() If load = loads Then Open(url)))
        End If
    End Sub
End Class

' A loaded page, or an element of it: Mono reads the document's Url and Body and the body's
' InnerHTML.
Friend Class Page
    Private ReadOnly address As String
    Private ReadOnly node As HtmlAgilityPack.HtmlNode

    Public Sub New(address As String, node As HtmlAgilityPack.HtmlNode)
        Me.address = address
        Me.node = node
    End Sub

    Public ReadOnly Property Url As String
        Get
            Return address
        End Get
    End Property

    Public ReadOnly Property Body As IElement
        Get
            Return Forwarder.For(Of IElement)(New Page(address, If(node.SelectSingleNode("//body"), node)))
        End Get
    End Property

    Public ReadOnly Property InnerHTML As String
        Get
            Return node.InnerHtml
        End Get
    End Property
End Class
