Imports System.IO

Public Class UpdateTests
    ''' <summary>
    ''' The site reads these files at each request, so a new reply takes effect on the next check
    ''' without a restart.
    ''' </summary>
    Private Shared Sub Serve(ByVal version As String, Optional ByVal setup As Byte() = Nothing)
        File.WriteAllText(Path.Combine(App.SiteFolder, "check.txt"), version)
        If setup IsNot Nothing Then File.WriteAllBytes(Path.Combine(App.SiteFolder, "setup.exe"), setup)
    End Sub

    ''' <summary>
    ''' Check returns only after checkbtn is enabled again, and the asserts that follow rely on this
    ''' as the end of the check.
    ''' </summary>
    Private Shared Sub Check()
        UI.Run(Sub()
                   F.UpdateForm.Show()
                   F.UpdateForm.checkbtn.PerformClick()
               End Sub)
        Assert.True(UI.WaitFor(Function() F.UpdateForm.checkbtn.Enabled))
    End Sub

    <Fact>
    Public Sub NewerVersionEnablesDownload()
        App.Start({})
        Serve("2.0.4")
        Check()
        UI.Run(Sub()
                   Assert.Equal("Newer version available: 2.0.4", F.UpdateForm.status.Text)
                   Assert.True(F.UpdateForm.downbtn.Enabled)
               End Sub)
        ' 2.0.10 counts as newer than 2.0.3, so the parts are compared as numbers, since as text
        ' "2.0.10" sorts before "2.0.3".
        Serve("2.0.10")
        Check()
        UI.Run(Sub() Assert.Equal("Newer version available: 2.0.10", F.UpdateForm.status.Text))
    End Sub

    <Fact>
    Public Sub SameVersionIsUpToDate()
        App.Start({})
        Serve("2.0.3")
        Check()
        UI.Run(Sub()
                   Assert.Equal("This version is up to date.", F.UpdateForm.status.Text)
                   Assert.False(F.UpdateForm.downbtn.Enabled)
               End Sub)
        ' A trailing line feed in the reply still reads as the same version.
        Serve("2.0.3" & vbLf)
        Check()
        UI.Run(Sub() Assert.Equal("This version is up to date.", F.UpdateForm.status.Text))
    End Sub

    <Fact>
    Public Sub StoppedSiteGivesTheErrorStatus()
        App.Start({})
        ' With the listener stopped, the check through http_proxy cannot connect, and both a box
        ' and the status report the error.
        App.Site.StopServing()
        Try
            UI.Run(Sub()
                       F.UpdateForm.Show()
                       F.UpdateForm.checkbtn.PerformClick()
                   End Sub)
            Assert.Equal("An error occurred. Please check your connection.", UI.Answer())
            Assert.True(UI.WaitFor(Function() F.UpdateForm.status.Text = "An error occurred. Please check your connection."))
        Finally
            ' A new Site on the same port and folder serves the later tests, whether or not this
            ' test passed.
            App.Site = New UpdateSite.Site(App.SitePort, App.SiteFolder)
            App.Site.Start()
        End Try
    End Sub

    <Fact>
    Public Sub DownloadSavesSetupAndStartsTheUpdater()
        ' The 5000 bytes come from a fixed seed, so a truncated or altered copy shows up in the
        ' byte comparison.
        Dim setup(4999) As Byte
        Call New Random(7).NextBytes(setup)
        App.Start({})
        ' This form is kept because reading F.Form1 after it is disposed would build a new default
        ' instance.
        Dim main As ShortcutMan.G.Form1 = UI.Run(Function() F.Form1)
        Serve("2.0.4", setup)
        Check()
        UI.Run(Sub() F.UpdateForm.downbtn.PerformClick())
        Assert.Equal("Download complete. ShortcutMan.G will now restart.", UI.Answer())
        ' setup.exe is saved in the program's own folder; after that Form1 closes and the updater
        ' starts the program again.
        Assert.Equal(setup, File.ReadAllBytes(Path.Combine(App.Folder, "setup.exe")))
        Assert.True(UI.WaitFor(Function() main.IsDisposed))
        KillRestarted()
    End Sub

    ''' <summary>
    ''' Polls up to 100 times, 100 ms apart, for another process whose command line names
    ''' ShortcutMan.G.exe, then kills it and waits for it to exit.
    ''' </summary>
    Private Shared Sub KillRestarted()
        Dim restarted As Process = Nothing
        For i As Integer = 1 To 100
            restarted = Array.Find(Process.GetProcesses(), Function(p) p.Id <> Process.GetCurrentProcess().Id AndAlso CommandLine(p).Contains("ShortcutMan.G.exe"))
            If restarted IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(restarted)
        restarted.Kill()
        restarted.WaitForExit()
    End Sub

    ' A site that sends no Content-Length: the first 4 kB, then the rest when the test says so.
    <Fact>
    Public Sub DownloadOfUnknownSizeShowsItsProgress()
        App.Start({})
        Dim main As ShortcutMan.G.Form1 = UI.Run(Function() F.Form1)
        ' The check still goes to the usual site, and only after it is that site swapped for a
        ' bare listener.
        Serve("2.0.4")
        Check()
        App.Site.StopServing()
        Dim site As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, App.SitePort)
        Dim rest As New Threading.ManualResetEventSlim()
        Try
            site.Start()
            Threading.Tasks.Task.Run(Sub()
                                         Using client As Net.Sockets.TcpClient = site.AcceptTcpClient()
                                             Dim stream As Net.Sockets.NetworkStream = client.GetStream()
                                             Dim reader As New StreamReader(stream, Text.Encoding.ASCII)
                                             While reader.ReadLine() <> ""
                                             End While
                                             ' An HTTP/1.0 reply with no Content-Length, so the
                                             ' download ends when the connection closes after the
                                             ' second part.
                                             Dim head As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & vbCrLf)
                                             ' These 4000 zero bytes are sent once before the wait
                                             ' and once after it.
                                             Dim part(3999) As Byte
                                             stream.Write(head, 0, head.Length)
                                             stream.Write(part, 0, part.Length)
                                             rest.Wait(20000)
                                             stream.Write(part, 0, part.Length)
                                         End Using
                                     End Sub)
            UI.Run(Sub() F.UpdateForm.downbtn.PerformClick())
            ' After the first 4000 bytes the status counts 4; the part after the slash is not
            ' checked.
            Assert.True(UI.WaitFor(Function() F.UpdateForm.status.Text.StartsWith("Downloading...( 4 / ")))
            rest.Set()
            Assert.Equal("Download complete. ShortcutMan.G will now restart.", UI.Answer())
            Assert.True(UI.WaitFor(Function() main.IsDisposed))
            KillRestarted()
        Finally
            ' Setting rest again lets the server task finish even when an assertion failed first,
            ' and only then is the listener stopped and the usual site restored.
            rest.Set()
            site.Stop()
            App.Site = New UpdateSite.Site(App.SitePort, App.SiteFolder)
            App.Site.Start()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the command line of a process from /proc; a process that has ended by then raises an
    ''' IOException and gives an empty string.
    ''' </summary>
    Private Shared Function CommandLine(ByVal p As Process) As String
        Try
            Return File.ReadAllText("/proc/" & p.Id & "/cmdline")
        Catch ex As IOException
            Return ""
        End Try
    End Function

    <Fact>
    Public Sub AutomaticCheckOffersTheNewerVersion()
        App.Start({})
        Serve("2.0.4")
        ' AUTOUPDATE finds 2.0.4 and asks; answering Yes opens UpdateForm with the download
        ' already enabled.
        UI.Run(Sub() F.Form1.AUTOUPDATE())
        Assert.Contains("new ShortcutMan.G version available: 2.0.4", UI.Answer(DialogResult.Yes))
        Assert.True(UI.WaitFor(Function() F.UpdateForm.Visible AndAlso F.UpdateForm.downbtn.Enabled))
    End Sub
End Class
