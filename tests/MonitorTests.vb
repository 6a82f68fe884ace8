''' <summary>
''' Checks what Form1 does with the loaded page. A div of class panel holding a Speed % span gives
''' the speed shown, a green status box and a control file. A page without that div gives 0 and a
''' silver status. An empty address writes no file at all. The constructor removes the control file
''' first, so each test sees only what its own form writes.
''' </summary>
Public Class MonitorTests
    Private Const ControlFile = "C:/lorvera/LorveraControl.txt"

    ''' <summary>
    ''' File.Delete does not throw on a missing file but does need its folder, so the folder is
    ''' created first.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory("C:/lorvera")
        IO.File.Delete(ControlFile)
    End Sub

    <Fact>
    Public Sub PanelOnThePageGivesTheSpeedAndWritesTheControlFile()
        Using form = OpenForm1(Site.Page("panel", "<div class=""panel""><span>Speed %: 45</span></div>"))
            WaitUntil(Function() form.txtAcquiredSpeedLevel.Text <> "")
            Assert.Equal(" 45", form.txtAcquiredSpeedLevel.Text)
            Assert.Equal("Lorvera detected on Chaturbate page", form.tboxLorveraChaturbateStatus.Text)
            Assert.Equal(Drawing.Color.LightGreen, form.tboxLorveraChaturbateStatus.BackColor)
            ' The file is three quoted lines ended by CRLF: the speed text with its leading space,
            ' then two empty strings.
            Assert.Equal("""" & " 45" & """" & vbCrLf & """""" & vbCrLf & """""" & vbCrLf, IO.File.ReadAllText(ControlFile))
            Dim samples = CInt(form.TextBox2.Text)
            ' TextBox2 holds a count that grows over time. The test waits until it passes its
            ' first reading and checks that it rose by exactly one.
            WaitUntil(Function() CInt(form.TextBox2.Text) > samples)
            Assert.Equal(samples + 1, CInt(form.TextBox2.Text))
        End Using
    End Sub

    <Fact>
    Public Sub PageWithoutThePanelGivesSpeedZero()
        Using form = OpenForm1(Site.Page("nopanel", "<span>Speed: 45</span>"))
            WaitUntil(Function() form.txtAcquiredSpeedLevel.Text <> "")
            Assert.Equal("0", form.txtAcquiredSpeedLevel.Text)
            Assert.Equal("No Lorvera detected on Chaturbate page", form.tboxLorveraChaturbateStatus.Text)
            Assert.Equal(Drawing.Color.Silver, form.tboxLorveraChaturbateStatus.BackColor)
            Assert.StartsWith("""0""", IO.File.ReadAllText(ControlFile))
        End Using
    End Sub

    <Fact>
    Public Sub EmptyAddressWritesNothing()
        Using form = OpenForm1("")
            ' With no address the count still reaches 2 and no control file appears.
            WaitUntil(Function() form.TextBox2.Text = "2")
            Assert.Equal("2", form.TextBox2.Text)
            Assert.False(IO.File.Exists(ControlFile))
        End Using
    End Sub
End Class
