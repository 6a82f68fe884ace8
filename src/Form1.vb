Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports HtmlAgilityPack
Imports Microsoft.Win32

Public Class Form1
    Private rs As New Resizer
    Const ConnectURL = "http://chaturbate.com/"
    Const HomeURL = "http://chaturbate.com/"
    Dim counts As Int64 = 0
    Dim entered_url As String
    Dim t As System.Threading.Thread
    Private pswaHeight As Object
    Private pswaWidth As Object
    Private pswaHeightInt As Integer
    Private pswaWidthInt As Integer
    Private Const Olecmdf_supported As Integer = 1
    Private Const olecmdf_enabled As Integer = 2

    Private Enum Exec As Integer
        OLECMDID_OPTICAL_ZOOM = 63
    End Enum

    ' OLE Constants for the Exec method
    Private Enum execOpt As Integer
        OLECMDEXECOPT_DODEFAULT = 0
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
        OLECMDEXECOPT_SHOWHELP = 3
    End Enum

    Private Sub SaveVariables()
        My.Settings.URL_Last = entered_url
        My.Settings.Save()
    End Sub
    Private Sub LoadVars()
        txtURL.Text = My.Settings.URL_Last
        entered_url = txtURL.Text
    End Sub
    Private Sub markscounter()
    End Sub

    Private Sub btnStartThread_Click(sender As Object, e As EventArgs)

        ' The thread is STA and foreground, so a write in progress keeps the process alive until
        ' it finishes.
        t = New System.Threading.Thread(AddressOf WriteDataToFile)
        ' set the apartment state to single-threaded apartment
        t.SetApartmentState(Threading.ApartmentState.STA)
        ' run in the foreground
        t.IsBackground = False
        ' start the thread
        t.Start()

    End Sub
    Private Function RegularPage(ByVal URL As String, ByVal CookieJar As CookieContainer) As String
        Dim Request As HttpWebRequest = CType(HttpWebRequest.Create(URL), HttpWebRequest)
        Request.UserAgent = "Mozilla/ 5.0(Windows NT x.y; Win64; x64; rv: 10.0) Gecko/20100101 Firefox/10.0"
        ' With redirects off, a 3xx response is returned as is, and its cookies still land in
        ' CookieJar.
        Request.AllowAutoRedirect = False
        Request.CookieContainer = CookieJar
        Dim Response As HttpWebResponse = DirectCast(Request.GetResponse, HttpWebResponse)
        Dim Reader As New StreamReader(Response.GetResponseStream)
        Return Reader.ReadToEnd
    End Function

    Private Sub LogonPage(ByVal URL As String, ByRef CookieJar As CookieContainer, ByVal PostData As String)
        Dim Request As HttpWebRequest = CType(HttpWebRequest.Create(URL), HttpWebRequest)
        Request.UserAgent = "Mozilla/ 5.0(Windows NT x.y; Win64; x64; rv: 10.0) Gecko/20100101 Firefox/10.0"
        Request.CookieContainer = CookieJar
        Request.AllowAutoRedirect = False ' so that we can get the cookie
        Request.ContentType = "application/x-www-form-urlencoded"
        ' The PostData argument is replaced, so every call posts this same fixed text.
        PostData = "var cookiename = 'agreeterms';
                  $('.content').hide();
                  $('#overlay').show('fast');
                  $('.content').show();
                  $('#entrance_terms').fadeOut('fast');
                  $('#overlay').fadeOut('fast');
                  var d = New Date;
                  d.setTime(d.getTime() + 1000 * 60 * 60 * 24 * 365);
                  $.cookie(cookiename, '1', {expires: d, path: '/'});"

        Request.Method = "POST"
        ' ContentLength is a character count here. It equals the byte count only because ASCII
        ' encoding below writes exactly one byte per character.
        Request.ContentLength = PostData.Length
        Dim Writer As Stream = Request.GetRequestStream
        Dim Data As Byte() = Encoding.ASCII.GetBytes(PostData)
        Writer.Write(Data, 0, Data.Length)
        Writer.Close()
    End Sub

    Private Sub LoadPage(sender As Object, e As EventArgs)
        ' Navigate to ManualPage
        WebBrowser1.Navigate(entered_url)
    End Sub

    Private Sub btnDeleteCookies_Click(sender As Object, e As EventArgs) Handles btnDeleteCookies.Click

        ' Process.Start returns without waiting, so cookies may still be present right after this
        ' call.
        Process.Start("rundll32.exe", "InetCpl.cpl,ClearMyTracksByProcess 2")

    End Sub
    Private Sub InvokeIAgree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Focus comes before click so the element receives the click as a user-driven action
        ' would.
        WebBrowser1.Document.GetElementById("close_entrance_terms").InvokeMember("focus")
        WebBrowser1.Document.GetElementById("close_entrance_terms").InvokeMember("click")
    End Sub

    Private Sub cmdGetIEVer_Click(sender As Object, e As EventArgs)
        ' obtain the installed IE version and set the emulation level.

        'https://msdn.microsoft.com/en-us/library/ee330730(v=vs.85).aspx#browser_emulation   LIST OF IE RENDERING ENGINE CODES

        'a 32 bit value
        Dim CommandValue As Integer
        Dim IEVer As String = ""

        Dim svcVersion As Object

        svcVersion = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Internet Explorer").GetValue("svcUpdateVersion")
        If svcVersion Is Nothing Then
            svcVersion = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Internet Explorer").GetValue("Version")
        End If
        If svcVersion IsNot Nothing Then
            ' This will get the main version (i.e 8,9,10.11) up to the first "." of the version string
            IEVer = svcVersion.ToString.Substring(0, svcVersion.ToString.IndexOf("."c))
            Select Case IEVer
                Case "7"
                    ' Windows Internet Explorer 7. Webpages containing standards-based DOCTYPE directives are displayed in IE7 Standards mode.
                    CommandValue = 7000
                Case "8"
                    CommandValue = 8888 ' Windows Internet Explorer 8. Webpages containing standards-based !DOCTYPE directives are displayed in IE8 mode.
                Case "9"
                    CommandValue = 9999 ' Windows Internet Explorer 9. Webpages containing standards-based !DOCTYPE directives are displayed in IE9 mode.
                Case "10"
                    CommandValue = 10001  ' Windows Internet Explorer 10. Webpages containing standards-based !DOCTYPE directives are displayed in IE10 mode.
                Case Is >= 11
                    CommandValue = 11001 ' Windows Internet Explorer 11. Webpages containing standards-based !DOCTYPE directives are displayed in IE11 mode.
                Case Else
                    Throw New Exception("IE Version not supported")

            End Select
        Else
            Throw New Exception("Sam, you got something going very wrong into your registry")
        End If
    End Sub
    Private Sub cmdGoBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoBack.Click
        'To save the settings, type " My.Settings. " and select the saved setting from the intellisense popup
        WebBrowser1.GoBack()
        ' Navigation is asynchronous, so entered_url still holds the page shown before going back
        ' until Navigated fires.
        My.Settings.URL_Last = entered_url
        My.Settings.Save()

    End Sub


    Private Sub AutoGetAndSetIEVer()
        Dim LocalApplicationName As String = My.Application.Info.AssemblyName
        Dim CommandValue As System.Int32
        Dim IEVer As String = ""

        Dim svcVersion As Object

        svcVersion = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Internet Explorer").GetValue("svcUpdateVersion")
        If svcVersion Is Nothing Then
            svcVersion = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Internet Explorer").GetValue("Version")
        End If
        If svcVersion IsNot Nothing Then
            ' This will get the main version (i.e 8,9,10.11) up to the first "." of the version string
            IEVer = svcVersion.ToString.Substring(0, svcVersion.ToString.IndexOf("."c))
            Select Case Val(IEVer) ' compared as a number: as a string, "6" would pass Is >= 11
                Case "7"
                    ' Windows Internet Explorer 7. Webpages containing standards-based DOCTYPE directives are displayed in IE7 Standards mode.
                    CommandValue = 7000
                Case "8"
                    CommandValue = 8888 ' Windows Internet Explorer 8. Webpages containing standards-based !DOCTYPE directives are displayed in IE8 mode.
                Case "9"
                    CommandValue = 9999 ' Windows Internet Explorer 9. Webpages containing standards-based !DOCTYPE directives are displayed in IE9 mode.
                Case "10"
                    CommandValue = 10001  ' Windows Internet Explorer 10. Webpages containing standards-based !DOCTYPE directives are displayed in IE10 mode.
                Case Is >= 11
                    CommandValue = 11001 ' Windows Internet Explorer 11. Webpages containing standards-based !DOCTYPE directives are displayed in IE11 mode.
                Case Else
                    Throw New Exception("IE Version not supported")

            End Select
        Else
            Throw New Exception("Registry error")
        End If

        Dim PathFirst As String = "HKEY_CURRENT_USER\"
        Dim PathSecond As String = "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"
        Dim StoredValue As String = CType(Registry.CurrentUser.OpenSubKey(PathSecond)?.GetValue(LocalApplicationName + ".exe"), String)
        ' The emulation value is written only when it is missing or differs from the detected
        ' mode. That keeps repeated runs from rewriting the registry.
        If StoredValue Is Nothing OrElse CType(StoredValue, Integer) <> CommandValue Then ' Getvalue of nothing just returns nothing
            ' FEATURE_BROWSER_EMULATION is keyed by the executable file name and read when a
            ' process starts. Without an entry, the WebBrowser control renders in IE7 mode.
            Registry.SetValue(PathFirst + PathSecond, LocalApplicationName + ".exe", CommandValue)
            'need to save a copy for the IDE running as well as runtime due to emulation for IDE (note vshost)
            Registry.SetValue(PathFirst + PathSecond, LocalApplicationName + ".vshost.exe", CommandValue)
        End If

    End Sub

    Private Sub cmdGetAndSetIEVer_Click(sender As Object, e As EventArgs) Handles cmdGetAndSetIEVer.Click
        Dim LocalApplicationName As String = My.Application.Info.AssemblyName
        Dim CommandValue As System.Int32
        Dim IEVer As String = ""
        Dim svcVersion As Object

        svcVersion = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Internet Explorer").GetValue("svcUpdateVersion")

        If svcVersion Is Nothing Then
            svcVersion = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Internet Explorer").GetValue("Version")
        End If
        If svcVersion IsNot Nothing Then
            ' This will get the main version (i.e 8,9,10.11) up to the first "." of the version string
            IEVer = svcVersion.ToString.Substring(0, svcVersion.ToString.IndexOf("."c))
            Select Case Val(IEVer) ' compared as a number: as a string, "6" would pass Is >= 11
                Case "7"
                    ' Windows Internet Explorer 7. Webpages containing standards-based DOCTYPE directives are displayed in IE7 Standards mode.
                    CommandValue = 7000
                Case "8"
                    CommandValue = 8888 ' Windows Internet Explorer 8. Webpages containing standards-based !DOCTYPE directives are displayed in IE8 mode.
                Case "9"
                    CommandValue = 9999 ' Windows Internet Explorer 9. Webpages containing standards-based !DOCTYPE directives are displayed in IE9 mode.
                Case "10"
                    CommandValue = 10001  ' Windows Internet Explorer 10. Webpages containing standards-based !DOCTYPE directives are displayed in IE10 mode.
                Case Is >= 11
                    CommandValue = 11001 ' Windows Internet Explorer 11. Webpages containing standards-based !DOCTYPE directives are displayed in IE11 mode.
                Case Else
                    Throw New Exception("IE Version not supported")

            End Select
        Else
            Throw New Exception("Registry error")
        End If

        Dim Path_First As String = "HKEY_CURRENT_USER\"
        Dim Path_Second As String = "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"
        Dim StoredValue As String = CType(Registry.CurrentUser.OpenSubKey(Path_Second)?.GetValue(LocalApplicationName + ".exe"), String)
        If StoredValue Is Nothing OrElse CType(StoredValue, Integer) <> CommandValue Then ' Getvalue of nothing just returns nothing

            Registry.SetValue(Path_First & Path_Second, LocalApplicationName & ".exe", CommandValue)

            ' The IDE host process has the same requirement here
            Registry.SetValue(Path_First & Path_Second, LocalApplicationName & ".vshost.exe", CommandValue)
        End If


    End Sub

    Private Sub cmdPostData_Click(sender As Object, e As EventArgs)
        WebBrowser1.Document.GetElementById("chat_input").InnerText = "YEEEEHAA!!"
        SendKeys.Send("{ENTER}")
    End Sub

    Private Sub cmdHTMLAgility_Click(sender As Object, e As EventArgs)
        ScrapeAndWriteLorveraData()

    End Sub
    Private Sub ScrapeAndWriteLorveraData()
        Dim s1 As String
        s1 = entered_url
        Try
            ' An empty URL skips both parsing and the file write for this tick.
            If entered_url <> "" Then
                ' This sets the protocol for the whole process, so every later HttpWebRequest and
                ' WebClient call uses TLS 1.2.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim _HtmlWeb As New HtmlAgilityPack.HtmlWeb
                Dim HtmlDoc As HtmlAgilityPack.HtmlDocument = _HtmlWeb.Load(s1)
                RichTextBox2.Clear()
                RichTextBox1.Clear()
                HtmlDoc.LoadHtml(WebBrowser1.Document.Body.InnerHtml)
                ' The text parsed below comes from the embedded browser's current DOM, so content
                ' added by page script is included.
                RichTextBox1.Text = WebBrowser1.Document.Body.InnerHtml

                marksScrape_lorvera_data_panel()
                WriteDataToFile()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message, "Error")
        End Try


    End Sub
    Private Sub marksScrape_lorvera_data_panel()
        Try


            Dim str, str2 As String
            Dim s2, s3 As String
            Dim A, b, C, d As Integer
            'this is where I paste in my modified html into the Lorvera data search/filter/sort code
            str = ""
            str2 = ""
            str = RichTextBox1.Text
            str2 = RichTextBox1.Text
            s3 = RichTextBox1.Text
            RichTextBox2.Clear()
            ' When watching the Webbowser and RoomList filter link, the "Speed %" shows up and changes with the first chat entry
            'With Speed Detected from Lorvera on Chat Entry,  "Speed %" is replaced with "Speed" and the value then added in
            If InStr(s3, "Speed %") Then
                tboxLorveraChaturbateStatus.Text = "Lorvera detected on Chaturbate page"
                tboxLorveraChaturbateStatus.BackColor = Color.LightGreen
                grpConnectionDetails.BackColor = Color.LightGreen
            Else
                tboxLorveraChaturbateStatus.Text = "No Lorvera detected on Chaturbate page"
                tboxLorveraChaturbateStatus.BackColor = Color.Silver
                grpConnectionDetails.BackColor = Color.Silver
                txtAcquiredSpeedLevel.Text = "0"
            End If
            ' Only the first "Speed %" is used, because the Exit Do ends the loop after one pass.
            ' s2 runs from the start of "Speed %" up to the first "</" after it. If no "</"
            ' follows, d is 0, Substring throws, and the Catch below logs it and leaves the speed
            ' text as it was.
            Do While InStr(s3, "Speed %")
                A = InStr(s3, "Speed %")
                s3 = s3.Substring(A - 1)
                A = InStr(s3, ":")
                d = InStr(s3, "</")
                s2 = s3.Substring(0, d - 1)
                RichTextBox2.Text = RichTextBox2.Text & s2 & vbNewLine
                s3 = s3.Substring(d)
                'Here we avoid an anomaly that does arise where the minor uncovered data point has both a colon and a number but no Speed which the system sees it has a number so tries to 
                'set the substring to a lenght without the ":"
                If s2.Contains("Speed") Then
                    A = InStr(s2, ":")
                    ' The speed is everything after the first colon in s2. For example, "Speed %:
                    ' 45" has its colon at 1-based position 8, so Substring(8, 11 - 8) gives " 45"
                    ' with its leading space kept.
                    txtAcquiredSpeedLevel.Text = s2.Substring(A, s2.Length - A - 0)
                Else
                    ' A match without "Speed" in it also writes "0" rather than keeping an older
                    ' value.
                    txtAcquiredSpeedLevel.Text = "0"
                End If
                Exit Do
            Loop
            s3 = RichTextBox1.Text
            str2 = RichTextBox2.Text
            ' Tag stripping only affects the debug text in RichTextBox2, never the speed value,
            ' which is already set above.
            str2 = Regex.Replace(str2, "<!(.|\s)*?>", "")
            str2 = Regex.Replace(str2, "</?[a-z][a-z0-9]*[^<>]*>", "")
            str2 = Regex.Replace(str2, "<!--(.|\s)*?-->", "")
            str2 = Regex.Replace(str2, "<script.*?</script>", "", RegexOptions.IgnoreCase _
                   Or RegexOptions.Singleline)
            str2 = Regex.Replace(str2, "<style.*?</style>", "", RegexOptions.IgnoreCase _
                    Or RegexOptions.Singleline)
            'Here instead of updating RichTextBox1 with this extra tweaking Regex stuffs, treat it as a variable
            RichTextBox2.Text = str2
        Catch ex As Exception

            Console.WriteLine(ex.Message, "Error")
        End Try
    End Sub
    Private Sub marksScrape_chat_list()

        Try


            Dim str, str2 As String
            Dim s2, s3 As String
            Dim A, b, C, d As Integer
            'this is where I paste in my modified html into the Lorvera data search/filter/sort code
            str = ""
            str2 = ""
            str = RichTextBox1.Text
            str2 = RichTextBox1.Text
            s3 = RichTextBox1.Text
            RichTextBox2.Clear()
            'This code below will obtain nicknames that are on the list online.
            While InStr(s3, "data-nick")
                A = InStr(s3, "data-nick")
                ' Cutting at A instead of A - 1 drops the first letter of "data-nick". That makes
                ' the next InStr find the following entry and not this one again.
                s3 = s3.Substring(A)
                A = InStr(s3, ">")
                d = InStr(s3, "/div>")
                ' InStr is 1-based and Substring is 0-based, so this takes the text between the
                ' first ">" and the following "</div>". For example, s3 = "ata-nick>ab</div>"
                ' gives A = 9 and d = 13, so Substring(9, 2) = "ab". A "/div>" that comes before
                ' the ">" makes the length negative and throws. That also discards the Notice pass
                ' below.
                s2 = s3.Substring(A, d - A - 2)
                RichTextBox2.Text = RichTextBox2.Text & s2 & vbNewLine
                s3 = s3.Substring(d)
            End While
            s3 = RichTextBox1.Text
            While InStr(s3, ">Notice:")
                A = InStr(s3, ">Notice:")
                s3 = s3.Substring(A)
                A = InStr(s3, ":")
                d = InStr(s3, "</span>")
                ' d is the "<" of "</span>", one before the "/" that the nickname loop finds, so the
                ' length is one more and s2 runs from just after the colon up to "</span>".
                s2 = s3.Substring(A, d - A - 1)
                RichTextBox2.Text = RichTextBox2.Text & "Lorvera Move: " & s2 & vbNewLine
                s3 = s3.Substring(d)
            End While
            'We avoid the double stacking by neglecting to obtain the innerhtml with the <script> tags present but parse/preset the parsing in the search and in the output 

            str2 = RichTextBox2.Text
            str2 = Regex.Replace(str2, "<!(.|\s)*?>", "")
            str2 = Regex.Replace(str2, "</?[a-z][a-z0-9]*[^<>]*>", "")
            str2 = Regex.Replace(str2, "<!--(.|\s)*?-->", "")
            str2 = Regex.Replace(str2, "<script.*?</script>", "", RegexOptions.IgnoreCase _
                   Or RegexOptions.Singleline)
            str2 = Regex.Replace(str2, "<style.*?</style>", "", RegexOptions.IgnoreCase _
                    Or RegexOptions.Singleline)
            'Here instead of updating RichTextBox1 with this extra tweaking Regex stuffs, treat it as a variable

            RichTextBox2.Text = str2
        Catch ex As Exception

            Console.WriteLine(ex.Message, "Error")
        End Try

    End Sub
    Private Function GetSource(ByVal target As String) As String
        Dim d As String = Nothing
        Try
            ' Only WebException is caught. The result is Nothing on a network failure, and a
            ' malformed URL throws to the caller.
            Using wc As New WebClient()
                d = wc.DownloadString(New Uri(target).AbsoluteUri)
            End Using
        Catch ex As WebException
            MessageBox.Show(ex.Message) ' show the exception
        End Try
        Return d ' return the source of the target
    End Function
    Private Sub cmdGoForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoForward.Click
        WebBrowser1.GoForward()
        My.Settings.URL_Last = entered_url
        My.Settings.Save()
    End Sub

    Private Sub WebBrowser1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        ' This follows links and redirects, so entered_url is the page actually shown.
        ' Form1_Closing saves it as the last URL.
        txtURL.Text = WebBrowser1.Url.ToString
        entered_url = txtURL.Text
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtURL.Text = My.Settings.URL_Last
        entered_url = txtURL.Text
        WebBrowser1.Navigate(entered_url)
        pswaHeight = Screen.PrimaryScreen.WorkingArea.Height
        pswaWidth = Screen.PrimaryScreen.WorkingArea.Width
        pswaHeightInt = CInt(pswaHeight)
        pswaWidthInt = CInt(pswaWidth)
        ' Proportions are recorded once, from the layout at load time. Every later resize is
        ' computed from these, so this must run before the first Resize is handled.
        rs.FindAllControls(Me)
        Application.DoEvents()
        autoScaleWebBrowser()
        Timer1.Enabled = True

        ' The emulation setting only affects a new process, so the first run writes it, clears the
        ' flag, saves and restarts. The flag is saved before Restart, so the next start skips this
        ' block.
        If My.Settings.FirstTimeRun = True Then
            AutoGetAndSetIEVer()
            My.Settings.FirstTimeRun = False
            My.Settings.Save()
            Application.Restart()
        End If

        lblApplicationName.Text = Application.ProductName
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        rs.ResizeAllControls(Me)
        Application.DoEvents()
        autoScaleWebBrowser()
        'Another method to consider is to zoom out the browser and have IScroll() methods available to scroll along each particular axis
    End Sub
    Private Sub autoScaleWebBrowser()
        'laptop screen resolution 1366 w x 736 h for these purposes

        ' All of the limits below are because parametrically the screen width is 1366 x 736. IF BOTH Width AND Height are 
        'reduced then zoom out; this works for full screen even on a laptop resolution
        'can add to the list by testing more variables AND operators with Width and Height to get more accurately nuanced ScaleHeight 
        ' must be in full screen mode and when the Use by default mode checked so that it auto scales without a mouse scroll output value event

        If (WebBrowser1.Width > Math.Round(pswaWidthInt / 5.6) And WebBrowser1.Width < Math.Round(pswaWidthInt / 2.97)) _
            Or (WebBrowser1.Height > Math.Round(pswaHeightInt / 3.0) And WebBrowser1.Height < Math.Round(pswaHeightInt / 2.4)) Then
            Zoom(40)
        End If
        If (WebBrowser1.Width > Math.Round(pswaWidthInt / 2.97) And WebBrowser1.Width < Math.Round(pswaWidthInt / 2.58)) _
        Or (WebBrowser1.Height > Math.Round(pswaHeightInt / 2.4) And WebBrowser1.Height < Math.Round(pswaHeightInt / 2.13)) Then
            Zoom(50)
        End If
        If (WebBrowser1.Width > Math.Round(pswaWidthInt / 2.58) And WebBrowser1.Width < Math.Round(pswaWidthInt / 2.23)) _
            Or (WebBrowser1.Height > Math.Round(pswaHeightInt / 2.13) And WebBrowser1.Height < Math.Round(pswaHeightInt / 1.85)) Then
            Zoom(60)
        End If
        If (WebBrowser1.Width > Math.Round(pswaWidthInt / 2.23) And WebBrowser1.Width < Math.Round(pswaWidthInt / 1.89)) _
        Or (WebBrowser1.Height > Math.Round(pswaHeightInt / 1.85) And WebBrowser1.Height < Math.Round(pswaHeightInt / 1.64)) Then
            Zoom(70)
        End If
        If (WebBrowser1.Width > Math.Round(pswaWidthInt / 1.89) And WebBrowser1.Width < Math.Round(pswaWidthInt / 1.6)) _
        Or (WebBrowser1.Height > Math.Round(pswaHeightInt / 1.64) And WebBrowser1.Height < Math.Round(pswaHeightInt / 1.53)) Then
            Zoom(80)
        End If
        If (WebBrowser1.Width > Math.Round(pswaWidthInt / 1.6) And WebBrowser1.Width < Math.Round(pswaWidthInt / 1.2)) _
            Or (WebBrowser1.Height > Math.Round(pswaHeightInt / 1.53) And WebBrowser1.Height < Math.Round(pswaHeightInt / 1.16)) Then
            Zoom(90)
        End If
        ' Full size needs both width and height above their limits, unlike the bands above.
        If WebBrowser1.Width > Math.Round(pswaWidthInt / 1.2) AndAlso WebBrowser1.Height > Math.Round(pswaHeightInt / 1.16) Then
            Zoom(100)
        End If
    End Sub
    Private Sub Zoom(ByVal z As Integer)
        Try
            ' ExecWB is called late-bound on the underlying ActiveX browser. Optical zoom takes z
            ' as a percentage, and DONTPROMPTUSER applies it without a dialog.
            Dim wb As Object = WebBrowser1.ActiveXInstance
            wb.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, execOpt.OLECMDEXECOPT_DONTPROMPTUSER, z, IntPtr.Zero)
        Catch ex As Exception
            ' This runs on every resize, so a persistent failure shows a message box each time.
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub


    Private Sub txtURL_KeyDown(sender As Object, e As KeyEventArgs) Handles txtURL.KeyDown

        If e.KeyCode = Keys.Enter Then
            entered_url = txtURL.Text
            WebBrowser1.Navigate(entered_url)
            My.Settings.URL_Last = entered_url
            My.Settings.Save()
        End If
    End Sub
    Private Sub Form1_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        My.Settings.URL_Last = entered_url
        My.Settings.Save()


    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MsgBox("Restart?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Application.Restart()
            MsgBox("restarting")
        Else : MsgBox("Cancel")
        End If

    End Sub

    Private Sub WriteDataToFile()

        'write the update to a file
        FileClose(2)
        ' OpenMode.Output truncates the file on each write, so it always holds exactly three lines
        ' in this order: speed, power state, mute state. VB WriteLine writes each string in double
        ' quotes. The folder must already exist, or FileOpen throws.
        FileOpen(2, "C:\lorvera\LorveraControl.txt", OpenMode.Output)
        WriteLine(2, txtAcquiredSpeedLevel.Text)
        WriteLine(2, txtAcquiredPowerState.Text)
        WriteLine(2, txtAcquiredMuteState.Text)
        FileClose(2)
    End Sub

    Private Sub NavigateWebURL(ByVal URL As String, Optional ByVal browser As String = "default")
        If Not browser = "default" Then
            Try
                Process.Start(browser, URL)
            Catch ex As Exception
                Process.Start(URL)
            End Try
        Else
            Process.Start(URL)
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        WebBrowser1.Navigate(entered_url)
        My.Settings.URL_Last = entered_url
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Timer1 fires every 3000 ms once Form1_Load enables it. It runs on the UI thread, so the
    ''' scrape can read and set controls directly.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ScrapeAndWriteLorveraData()
        counts = counts + 1
        ' counts is an Int64, so the sample counter shown as "Samples" cannot realistically
        ' overflow.
        TextBox2.Text = counts

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        entered_url = txtURL.Text
        WebBrowser1.Navigate(entered_url)
        My.Settings.URL_Last = entered_url
        My.Settings.Save()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        txtURL.Text = "https://testbed.cb.dev/b/lorvera_testbed1/"
        WebBrowser1.Navigate(txtURL.Text)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        txtURL.Text = "https://chaturbate.com/b/lorvera/"
        WebBrowser1.Navigate(txtURL.Text)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        RichTextBox2.Clear()
        RichTextBox1.Clear()
        RichTextBox1.Text = GetSource("https://chaturbate.com/b/lorvera/")
    End Sub

    Public Class Resizer

        ' To use it: Dim rs as New Resizer, then in the form load call rs.FindAllControls(Me)
        ' and DoEvents(), and upon Resized call rs.ResizeAllControls(Me)
        ' Need to enable BOTH AutoResize for the form primarily and AutoScaleMode in the form for autoscaling 

        Private ctrlDict As Dictionary(Of String, ControlInfo)

        Public Sub New()
            ctrlDict = New Dictionary(Of String, ControlInfo)
        End Sub

        Public Sub FindAllControls(ByVal thisCtrl As Control)
            For Each ctrl As Control In thisCtrl.Controls
                Try
                    If Not IsNothing(ctrl.Parent) Then
                        Dim parentHeight As Integer = ctrl.Parent.Height
                        Dim parentWidth As Integer = ctrl.Parent.Width
                        Dim myControl = New ControlInfo
                        myControl.name = ctrl.Name
                        myControl.parentName = ctrl.Parent.Name
                        ' Values are fractions of the parent's size. A control 200 wide in an
                        ' 800-wide parent stores 0.25 and becomes 300 wide when the parent reaches
                        ' 1200.
                        myControl.topOffsetPercent = (Convert.ToDouble(ctrl.Top) / Convert.ToDouble(parentHeight))
                        myControl.leftOffsetPercent = (Convert.ToDouble(ctrl.Left) / Convert.ToDouble(parentWidth))
                        myControl.heightPercent = (Convert.ToDouble(ctrl.Height) / Convert.ToDouble(parentHeight))
                        myControl.widthPercent = (Convert.ToDouble(ctrl.Width) / Convert.ToDouble(parentWidth))
                        myControl.originalFontSize = ctrl.Font.Size
                        myControl.originalHeight = ctrl.Height
                        myControl.originalWidth = ctrl.Width
                        ' Controls are keyed by Name. A duplicate or empty name makes Add throw.
                        ' That control is then logged and skipped, and ResizeAllControls leaves it
                        ' untouched.
                        ctrlDict.Add(myControl.name, myControl)
                    End If

                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

                ' Children are recorded against their own container, not the form.
                If ctrl.Controls.Count > 0 Then
                    FindAllControls(ctrl)
                End If
            Next
        End Sub


        Public Sub ResizeAllControls(ByVal thisCtrl As Control)

            For Each ctrl As Control In thisCtrl.Controls
                Try
                    If Not IsNothing(ctrl.Parent) Then
                        Dim parentHeight As Integer = ctrl.Parent.Height
                        Dim parentWidth As Integer = ctrl.Parent.Width
                        Dim thisControl As New ControlInfo

                        Dim found As Boolean = False
                        Try
                            ' Controls not recorded at load are left alone. Any error while
                            ' applying a size, such as a zero original dimension, is swallowed so
                            ' that one control cannot stop the rest.
                            found = ctrlDict.TryGetValue(ctrl.Name, thisControl)
                            If found Then
                                ctrl.Width = Int(parentWidth * thisControl.widthPercent)
                                ctrl.Height = Int(parentHeight * thisControl.heightPercent)
                                ctrl.Top = Int(parentHeight * thisControl.topOffsetPercent)
                                ctrl.Left = Int(parentWidth * thisControl.leftOffsetPercent)
                                Dim oldFont As Font = ctrl.Font
                                Dim wid As Single = ctrl.Width / thisControl.originalWidth
                                Dim hgt As Single = ctrl.Height / thisControl.originalHeight
                                ' Font size follows the mean of the width and height growth. For
                                ' example, 1.5 times the width and 1.0 times the height gives 1.25
                                ' times the original size.
                                Dim scale As Single = (wid + hgt) / 2
                                ctrl.Font = New Font(oldFont.FontFamily, (thisControl.originalFontSize * scale), oldFont.Style)
                            End If
                        Catch
                        End Try
                    End If
                Catch ex As Exception

                End Try



                If ctrl.Controls.Count > 0 Then
                    ResizeAllControls(ctrl)
                End If
            Next

        End Sub

        ''' <summary>
        ''' The percent fields hold fractions from 0 to 1, not values times 100.
        ''' </summary>
        Private Structure ControlInfo
            Public name As String
            Public parentName As String
            Public leftOffsetPercent As Double
            Public topOffsetPercent As Double
            Public heightPercent As Double
            Public originalHeight As Int32
            Public originalWidth As Int32
            Public widthPercent As Double
            Public originalFontSize As Single
        End Structure

    End Class

End Class
