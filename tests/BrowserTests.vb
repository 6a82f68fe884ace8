''' <summary>
''' Drives Form1's address box, Go button, back, forward and refresh against pages held by the local
''' page server, and waits with WaitUntil until the body shown by the browser changes. Each test
''' checks two things. URL_Last is set at once when the user acts. The address box only follows the
''' browser once the new page has arrived.
''' </summary>
Public Class BrowserTests
    Private Shared Sub PressEnter(box As TextBox)
        ' OnKeyDown is protected on Control, so reflection raises it to give the box the same
        ' KeyDown handling that a real Enter press would.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub EnterAndGoLoadTheAddressSaveItAndTheAddressBoxFollowsTheBrowser()
        Dim typed = Site.Page("enter", "by enter").Substring("http://".Length)
        Dim go = Site.Page("go", "by go")
        Using form = OpenForm1("")
            form.txtURL.Text = typed
            PressEnter(form.txtURL)
            ' This is checked before the page loads and holds the text exactly as typed, without a
            ' scheme.
            Assert.Equal(typed, Settings.URL_Last)
            WaitUntil(Function() Shown(form) = "by enter")
            ' Once loaded, the box shows the address the browser completed, not the typed one.
            Assert.Equal("http://" & typed, form.txtURL.Text)

            form.txtURL.Text = go
            form.Button2.PerformClick()
            Assert.Equal(go, Settings.URL_Last)
            WaitUntil(Function() Shown(form) = "by go")
            Assert.Equal(go, form.txtURL.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BackAndForwardMoveThroughTheHistory()
        Dim one = Site.Page("one", "one")
        Dim two = Site.Page("two", "two")
        Using form = OpenForm1(one)
            WaitUntil(Function() Shown(form) = "one")
            form.txtURL.Text = two
            form.Button2.PerformClick()
            WaitUntil(Function() Shown(form) = "two")

            form.cmdGoBack.PerformClick()
            ' Navigation is asynchronous: the page shown when the button was pressed is saved.
            Assert.Equal(two, Settings.URL_Last)
            WaitUntil(Function() Shown(form) = "one")
            Assert.Equal(one, form.txtURL.Text)

            form.cmdGoForward.PerformClick()
            Assert.Equal(one, Settings.URL_Last)
            WaitUntil(Function() Shown(form) = "two")
            Assert.Equal(two, form.txtURL.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshLoadsTheAddressAgain()
        Dim address = Site.Page("refresh", "old")
        Using form = OpenForm1(address)
            WaitUntil(Function() Shown(form) = "old")
            ' The page is rewritten under the same name so that the reload can be told from the
            ' first load. URL_Last is cleared so that the next assertion proves the refresh set
            ' it.
            Site.Page("refresh", "new")
            Settings.URL_Last = ""
            form.btnRefresh.PerformClick()
            Assert.Equal(address, Settings.URL_Last)
            WaitUntil(Function() Shown(form) = "new")
            Assert.Equal("new", Shown(form))
        End Using
    End Sub
End Class
