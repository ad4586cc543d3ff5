''' <summary>
''' Tests the saver both as a separate mono process and in-process, covering preview embedding,
''' article text and placement, process ending, and saving options. The preview tests start the
''' saver with /p, poll xwininfo for a window with a given title, and always kill the saver
''' afterwards. The saver and options tests set values with utils.WriteToReg or utils fields, then
''' create forms whose Load reads the values back through InitApp. Expected article text comes from
''' the title and first text line of each file under articles. Within a test, the order of registry
''' writes decides what the next form sees.
''' </summary>
Public Class PreviewTests

    ' Starts the saver as the display settings do; true once xwininfo shows a window named name.
    Private Shared Function StartAndFind(ByVal args As String, ByVal tree As String, ByVal name As String) As Boolean
        ' With UseShellExecute off, mono is run directly with the assembly path and arguments.
        Dim saver As Process = Process.Start(New ProcessStartInfo("mono", GetType(frmPreview).Assembly.Location & " " & args) With {.UseShellExecute = False})
        Try
            ' Polls every 500 ms for up to 40 tries, about 20 seconds.
            For i As Integer = 1 To 40
                Threading.Thread.Sleep(500)
                Dim info As New ProcessStartInfo("xwininfo", tree) With {.UseShellExecute = False, .RedirectStandardOutput = True}
                ' xwininfo prints window names in double quotes, so quoting the name avoids
                ' matching longer titles that contain it.
                If Process.Start(info).StandardOutput.ReadToEnd().Contains("""" & name & """") Then Return True
            Next
            Return False
        Finally
            ' Runs after both success and timeout, so the saver process is ended either way.
            saver.Kill()
        End Try
    End Function

    <Fact> Public Sub PreviewOpensInsideHostWindow()
        Using host As New Form
            host.Show()
            ' The search covers only the host's window tree, so the preview must be a child of the
            ' host.
            Assert.True(StartAndFind("/p " & host.Handle.ToString(), "-tree -id " & host.Handle.ToString(), "frmPreview"))
        End Using
    End Sub

    <Fact> Public Sub PreviewWithBadHandleShowsError()
        ' With no host window, the whole root tree is searched for the error window's title.
        Assert.True(StartAndFind("/p notanumber", "-root -tree", "Error Loading Screen Saver"))
    End Sub

End Class

Public Class SaverTests

    <Fact> Public Sub ShowsArticleInsideBorders()
        utils.CreateReg()
        utils.WriteToReg("killIE", "N")
        utils.WriteToReg("killOthers", "")
        utils.WriteToReg("doWikipedia", "Y")
        ' Built the way ShowArticle formats text: title, a blank line, then the file's second line
        ' as the extract.
        Dim articles = IO.Directory.GetFiles("articles").Select(Function(p) IO.File.ReadAllLines(p)).Select(Function(l) l(0) & vbCrLf & vbCrLf & l(1))
        Using f As New frmMain
            f.Show()
            Assert.Contains(f.lblArticle.Text, articles)
            Assert.InRange(utils.curposx, utils.scrleft + utils.borderleft, utils.scrleft + utils.scrwidth - utils.borderright - f.lblArticle.Width)
            Assert.InRange(utils.curposy, utils.scrbottom - utils.scrheight + utils.bordertop, utils.scrbottom - utils.borderbottom - f.lblArticle.Height)
        End Using
        utils.WriteToReg("doWikipedia", "N")
        Using f As New frmMain
            f.Show()
            ' With doWikipedia off, ShowArticle returns at once and the label keeps its initial
            ' text.
            Assert.Equal("", f.lblArticle.Text)
        End Using
        utils.WriteToReg("doWikipedia", "Y")
        ' A proxy on port 1 makes the download fail, so the label shows an exception message.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
        Using f As New frmMain
            f.Show()
            Assert.DoesNotContain(f.lblArticle.Text, articles)
            Assert.NotEqual("", f.lblArticle.Text)
        End Using
    End Sub

    <Fact> Public Sub SecondInstanceClosesNothing()
        ' Running the copied runtime gives the first instance the process name WikipediaScr.
        IO.File.Copy("/usr/bin/mono-sgen", "/tmp/WikipediaScr", True)
        utils.CreateReg()
        utils.WriteToReg("killOthers", "sleep")
        Dim first = Process.Start("/tmp/WikipediaScr", GetType(frmMain).Assembly.Location & " /c")
        Dim sleeper = Process.Start("sleep", "60")
        ' The /s instance runs with killOthers set to sleep, and the sleeper must still be running
        ' afterwards.
        Process.Start("mono", GetType(frmMain).Assembly.Location & " /s").WaitForExit(9000)
        first.Kill()
        Assert.False(sleeper.HasExited)
    End Sub

    <Fact> Public Sub KillThingsEndsListedPrograms()
        Dim procs As New List(Of Process)
        For Each name As String In {"firefox", "sleep"}
            ' Both copies are the sleep binary, so each just waits 60 seconds.
            Process.Start("cp", "/bin/sleep /tmp/" & name).WaitForExit()
            procs.Add(Process.Start(New ProcessStartInfo("/tmp/" & name, "60") With {.UseShellExecute = False}))
        Next
        utils.killIE = False
        utils.killOthers = ""
        utils.KillThings()
        Threading.Thread.Sleep(500)
        Assert.All(procs, Sub(p) Assert.False(p.HasExited))
        utils.killIE = True
        ' The list has upper case, a leading space, an empty entry and an .exe suffix; both
        ' processes must end, firefox through killIE.
        utils.killOthers = " ,SLEEP.EXE"
        utils.KillThings()
        Assert.All(procs, Sub(p) Assert.True(p.WaitForExit(5000)))
    End Sub

End Class

Public Class OptionsTests

    <Fact> Public Sub OkSavesAndCancelDiscards()
        Dim f As New frmOptions
        f.Show()
        ' Negating the flags and taking changeHowOften Mod 99 + 1 gives values that differ from
        ' the stored ones: 30 becomes 31 and 99 becomes 1.
        Dim wiki As Boolean = Not utils.doWikipedia, kill As Boolean = Not utils.killIE, change As Integer = utils.changeHowOften Mod 99 + 1
        f.chkWikipedia.Checked = wiki
        f.chkKillIE.Checked = kill
        f.nudChange.Value = change
        f.nudStop.Value = change + 1
        f.txtKillOthers.Text = "calc" & change
        f.btnOK.PerformClick()
        ' Rereads the registry so the asserts see what OK wrote.
        utils.InitApp()
        Assert.Equal({wiki, kill}, {utils.doWikipedia, utils.killIE})
        Assert.Equal({change, change + 1}, {utils.changeHowOften, utils.stopAfter})
        Assert.Equal("calc" & change, utils.killOthers)
        f = New frmOptions
        f.Show()
        f.nudChange.Value = change + 1
        f.btnCancel.PerformClick()
        utils.InitApp()
        ' Cancel wrote nothing, so the value saved through OK remains.
        Assert.Equal(change, utils.changeHowOften)
    End Sub

End Class
