<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub StartShowsInstructionsLastAddressAndNameWithTimerRunning()
        Using form = OpenForm1("http://127.0.0.1:1/room")
            Assert.StartsWith("Instructions", form.lblInstructions.Text)
            Assert.Equal("http://127.0.0.1:1/room", form.txtURL.Text)
            Assert.Equal("GaldaLia", form.lblApplicationName.Text)
            Assert.True(form.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CloseSavesTheAddressShown()
        Dim form = OpenForm1("http://127.0.0.1:1/first")
        form.txtURL.Text = "http://127.0.0.1:1/second"
        form.Button2.PerformClick()
        Settings.URL_Last = ""
        Settings.Save()
        form.Close()
        Settings.Reload()
        Assert.Equal("http://127.0.0.1:1/second", Settings.URL_Last)
    End Sub
End Class
