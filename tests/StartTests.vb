<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub StartShowsInstructionsAndNameAndOpensLastAddressWithTimerRunning()
        Dim address = Site.Page("start", "start page")
        Using form = OpenForm1(address)
            Assert.StartsWith("Instructions", form.lblInstructions.Text)
            Assert.Equal(address, form.txtURL.Text)
            Assert.Equal("GaldaLia", form.lblApplicationName.Text)
            ' The timer is already running once Show returns, before any page has loaded.
            Assert.True(form.Timer1.Enabled)
            WaitUntil(Function() Shown(form) = "start page")
            Assert.Equal(address, form.WebBrowser1.Url.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub CloseSavesTheAddressShown()
        Dim first = Site.Page("first", "first")
        Dim second = Site.Page("second", "second")
        ' No Using here: Close disposes a form shown with Show.
        Dim form = OpenForm1(first)
        form.txtURL.Text = second
        form.Button2.PerformClick()
        WaitUntil(Function() Shown(form) = "second")
        ' Clearing and saving URL_Last means only the form's closing code can have put the second
        ' address back. Reload then reads the stored settings again.
        Settings.URL_Last = ""
        Settings.Save()
        form.Close()
        Settings.Reload()
        Assert.Equal(second, Settings.URL_Last)
    End Sub
End Class
