''' <summary>
''' Covers four things. Delete cookies starts rundll32 with the clear command. Restart gives a
''' Restart? box and then a Cancel box, and the form stays open. Resizing keeps each control's
''' bounds in proportion to its parent and scales its font. FormHost's timer closes every message
''' box and keeps its text in Boxes.
''' </summary>
Public Class ToolTests
    <Fact>
    Public Sub DeleteCookiesRunsRundll32WithTheClearCommand()
        ' A rundll32.exe first on PATH that keeps the command line it is given.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "galdalia-rundll32")
        Dim given = IO.Path.Combine(folder, "given")
        IO.Directory.CreateDirectory(folder)
        IO.File.Delete(given)
        ' A shell script under the Windows program's name. It echoes its arguments, with a
        ' trailing newline, into a .new file and then renames it, so the wait only sees a complete
        ' file.
        IO.File.WriteAllText(IO.Path.Combine(folder, "rundll32.exe"), "#!/bin/sh" & vbLf & "echo ""$*"" > """ & given & ".new"" && mv """ & given & ".new"" """ & given & """" & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(folder, "rundll32.exe")).WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' The colon is the Unix PATH separator. Putting the folder first means this script is
        ' found before any other rundll32.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & path)
        Try
            Using form = OpenForm1("")
                form.btnDeleteCookies.PerformClick()
                WaitUntil(Function() IO.File.Exists(given))
            End Using
        Finally
            ' Restored in Finally so that a failed wait cannot leave later tests with the altered
            ' PATH.
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        Assert.Equal("InetCpl.cpl,ClearMyTracksByProcess 2" & vbLf, IO.File.ReadAllText(given))
    End Sub

    <Fact>
    Public Sub RestartCancelledSaysCancel()
        Using form = OpenForm1("")
            ' The condition never holds, so this always pumps messages for the full second. The
            ' boxes shown meanwhile are then cleared.
            WaitUntil(Function() False, 1) ' the error boxes of the first resizes come and go
            Boxes.Clear()
            form.Button1.PerformClick()
            ' The first box is the question, closed as Cancel; the second is the form's reply to
            ' that answer.
            Assert.Equal({"Restart?", "Cancel"}, Boxes)
            Assert.True(form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ResizeKeepsEachControlsProportionsToItsParentAndScalesItsFont()
        Using form = OpenForm1("")
            ' btnRefresh sits on the form; Label5 in GroupBox1, inside grpConnectionDetails.
            Dim button = form.btnRefresh.Bounds, label = form.Label5.Bounds, box = form.GroupBox1.Size, size = form.Size
            Dim font = form.btnRefresh.Font.Size
            ' Width shrinks to three quarters and height to two thirds. For example, 800×600
            ' becomes 600×400.
            form.Size = New Drawing.Size(size.Width * 3 \ 4, size.Height * 2 \ 3)
            Near(form.Width * button.Left / size.Width, form.btnRefresh.Left)
            Near(form.Height * button.Top / size.Height, form.btnRefresh.Top)
            Near(form.Width * button.Width / size.Width, form.btnRefresh.Width)
            Near(form.Height * button.Height / size.Height, form.btnRefresh.Height)
            Near(form.GroupBox1.Width * label.Left / box.Width, form.Label5.Left)
            Near(form.GroupBox1.Height * label.Top / box.Height, form.Label5.Top)
            Near(form.GroupBox1.Width * label.Width / box.Width, form.Label5.Width)
            ' The font follows the mean of the width and height growth.
            Dim scale = (form.btnRefresh.Width / button.Width + form.btnRefresh.Height / button.Height) / 2
            ' For example, a button going from 100×30 to 75×20 has a scale of (0.75 + 0.667) / 2 ≈
            ' 0.708, so a 12-point font should become about 8.5.
            Assert.InRange(form.btnRefresh.Font.Size, font * scale - 0.01, font * scale + 0.01)
        End Using
    End Sub

    Private Shared Sub Near(expected As Double, actual As Integer)
        ' Allows a pixel beyond the rounded range on each side: an expected 37.5 accepts 36
        ' through 39.
        Assert.InRange(actual, Math.Floor(expected) - 1, Math.Ceiling(expected) + 1)
    End Sub
End Class
