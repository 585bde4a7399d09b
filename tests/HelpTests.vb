''' <summary>
''' The help menu with the update server and browser stand-ins. The program reaches the update
''' server through http_proxy, which Mono reads once, so the port is chosen once for the fixture.
''' </summary>
Public Class HelpTests
    Inherits MainFormTest

    Private Shared ReadOnly Port As Integer = FreePort()
    ''' <summary>
    ''' The port is part of the folder name, so fixtures that use different ports do not share
    ''' files.
    ''' </summary>
    Private Shared ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "one-help-" & Port)
    Private _server As Process

    Private Shared Function FreePort() As Integer
        ' Binding port 0 lets the system pick a free port, which is read back and released for the
        ' server process to bind.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    <OneTimeSetUp>
    Public Sub UseUpdateServerAsProxy()
        ' Every web request of the program goes through this port. The Update subfolder matches
        ' the /Update/ paths the server maps into Folder.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Port)
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "Update"))
    End Sub

    <OneTimeTearDown>
    Public Sub RemoveFolder()
        IO.Directory.Delete(Folder, True)
    End Sub

    <TearDown>
    Public Sub StopUpdateServer()
        If _server IsNot Nothing Then
            ' The server is killed after each test so the next Serve can bind the same port. Tests
            ' that never call Serve leave _server as Nothing and skip this.
            _server.Kill()
            _server.WaitForExit()
            _server = Nothing
        End If
    End Sub

    Private Sub Serve(version As String)
        IO.File.WriteAllText(IO.Path.Combine(Folder, "Update", "version.txt"), version)
        IO.File.WriteAllText(IO.Path.Combine(Folder, "Update", "releasenotes.txt"), "Notes " & version)
        IO.File.WriteAllText(IO.Path.Combine(Folder, "Update", "ONE.zip"), "zip " & version)
        Dim server As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "UpdateServer.exe")
        ' Paths are quoted in case they contain spaces. Standard output is redirected so the
        ' startup line can be read.
        _server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", server, Port, Folder)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The server prints this line after its listener has started, so waiting for it keeps the
        ' first request from arriving before anything listens.
        _server.StandardOutput.ReadLine()
    End Sub

    <Test>
    Public Sub UpdateCheckWithServerDownSaysSo()
        Using watcher As New DialogWatcher()
            ' No Serve was called, so nothing answers on the proxy port and the check shows
            ' caption 1961111276 with message 1961111329.
            Main.GetMenuItemTwo.PerformClick()
            Assert.AreEqual({ResourceStrings.LookupString(1961111276)}, watcher.Captions)
            Assert.AreEqual({ResourceStrings.LookupString(1961111329)}, watcher.Messages)
        End Using
    End Sub

    <Test>
    Public Sub RunningVersionIsNoUpdate()
        ' Serving the running assembly's own version counts as no update, so the check shows only
        ' message 1961111258.
        Serve(GetType(FrmMain).Assembly.GetName().Version.ToString())
        Using watcher As New DialogWatcher()
            Main.GetMenuItemTwo.PerformClick()
            Assert.AreEqual({ResourceStrings.LookupString(1961111258)}, watcher.Messages)
        End Using
    End Sub

    <Test>
    Public Sub NewerVersionShowsNotesAndDownloadsIntoChosenFolder()
        Dim target As String = IO.Path.Combine(Folder, "chosen")
        Dim notes As String = Nothing
        IO.Directory.CreateDirectory(target)
        Serve("99.0")
        Using watcher As New DialogWatcher()
            ' The download's message comes while the watcher's tick runs, so a second one answers it.
            watcher.OnDialog = Sub(dialog)
                                   Dim update = TryCast(dialog, frmUpdate)
                                   If update Is Nothing Then Return
                                   notes = update.ReleaseNotesTextBox.Text
                                   update.FileNameTextBox.Text = target
                                   ' The folder text is set directly, and the OK button is enabled
                                   ' by hand before it is clicked.
                                   update.OkButton.Enabled = True
                                   Using downloadWatcher As New DialogWatcher()
                                       update.OkButton.PerformClick()
                                   End Using
                               End Sub
            Main.GetMenuItemTwo.PerformClick()
            ' The first caption puts the offered version between the texts of keys 1961111185 and
            ' 1961111173.
            Assert.AreEqual(ResourceStrings.LookupString(1961111185) & "99.0" & ResourceStrings.LookupString(1961111173), watcher.Captions(0))
        End Using
        Assert.AreEqual("Notes 99.0", notes)
        ' The downloaded ONE.zip holds the served text, so the download went into the folder
        ' chosen in the dialog.
        Assert.AreEqual("zip 99.0", IO.File.ReadAllText(IO.Path.Combine(target, "ONE.zip")))
    End Sub

    <Test>
    Public Sub DownloadIntoMissingFolderNamesTheCause()
        Dim target As String = IO.Path.Combine(Folder, "missing")
        Serve("99.0")
        Using update As New frmUpdate, watcher As New DialogWatcher()
            update.Show()
            update.FileNameTextBox.Text = target
            update.OkButton.Enabled = True
            update.OkButton.PerformClick()
            ' The one message the download shows includes the missing folder's path.
            StringAssert.Contains(target, watcher.Messages.Single())
        End Using
    End Sub

    <Test>
    Public Sub InfoLinkOpensTheBrowser()
        ' Mono starts a managed xdg-open by its bare name, so the copy is found in the current folder.
        Dim browser As String = IO.Path.Combine(Folder, "browser")
        Dim started As String = Environment.CurrentDirectory
        IO.Directory.CreateDirectory(browser)
        IO.File.Copy(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Browser.exe"), IO.Path.Combine(browser, "xdg-open"), True)
        ' chmod marks the copy executable so it can be started as xdg-open, and the browser folder
        ' is put first on PATH.
        Process.Start("chmod", "+x """ & IO.Path.Combine(browser, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", browser & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.CurrentDirectory = browser
        Dim record As String = IO.Path.Combine(browser, "addresses.txt")
        ' An old record is deleted so only this run's address counts.
        IO.File.Delete(record)
        Try
            Using watcher As New DialogWatcher()
                ' OnClick is protected, so reflection invokes it on the Info dialog's link label.
                watcher.OnDialog = Sub(dialog) GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(DirectCast(dialog, frmInfo).WebsiteLinkLabel, {EventArgs.Empty})
                Main.GetHelpItemFirst.PerformClick()
            End Using
            ' The browser program runs as its own process, so the test polls for its record, up to
            ' 100 waits of 100 ms.
            For wait As Integer = 1 To 100
                If IO.File.Exists(record) Then Exit For
                Threading.Thread.Sleep(100)
            Next
        Finally
            Environment.CurrentDirectory = started
        End Try
        ' The Browser program writes its arguments joined by spaces with a trailing LF, so the
        ' record holds exactly the link address of key 1961125274.
        Assert.AreEqual(ResourceStrings.LookupString(1961125274) & vbLf, IO.File.ReadAllText(record))
    End Sub

End Class
