''' <summary>
''' SWAtoUpdt's jobs, started by its README command against the stand-in update server, or with no
''' server at all.
''' </summary>
Public Class UpdaterTests

    ''' <summary>
    ''' Runs stubs/UpdateServer/start-updater.sh in the session, offering Version.
    ''' </summary>
    Private Shared Function Updater(ByVal User As Session, Optional ByVal Version As String = "") As Process
        ' Binding to port 0 lets the OS choose a free loopback port, which reaches the server
        ' script through SWB_UPDATE_PORT; the listener is stopped first so the server can bind
        ' that port.
        Dim Port As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Port.Start()
        User.Variables("SWB_UPDATE_PORT") = CType(Port.LocalEndpoint, Net.IPEndPoint).Port.ToString()
        Port.Stop()
        ' The server script reads this directory, and it holds a served/files tree that a test
        ' edits while the updater runs.
        User.Variables("SWB_UPDATER_DIR") = User.Home & "/upd"
        ' Version goes to the script as its only argument and defaults to empty.
        Return User.Start("start-updater.sh", Version, Session.Bin & "/../stubs/UpdateServer")
    End Function

    <Fact>
    Public Sub WithoutAServerItEndsSilently()
        Using User As New Session
            ' Sends HTTP through a loopback proxy address, so no update server answers; the
            ' updater must still exit within 20 seconds without showing the Auto Update window.
            User.Variables("http_proxy") = "http://127.0.0.1:9"
            Assert.True(User.Start("SWAtoUpdt.exe", "").WaitForExit(20000))
            Assert.Empty(Session.Windows("^Auto Update$"))
        End Using
    End Sub

    <Fact>
    Public Sub TheSameVersionEndsSilently()
        Using User As New Session
            Assert.True(Updater(User, "1.0.0.0").WaitForExit(20000))
            ' The request log shows that the updater contacted the server before it decided to
            ' stay silent.
            Assert.Contains("GET http://updates.example/files/swb_upd.txt.swrn", User.Output())
            Assert.Empty(Session.Windows("^Auto Update$"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateDownloadsTheInstallerAndCloseEnds()
        Using User As New Session
            Dim Run As Process = Updater(User)
            Session.WaitWindow("^New update available$")
            Session.Press("^&Update$")
            Session.WaitWindow("^Update downloaded successfully$")
            ' Matches progress text such as "12.5KB/12.5KB".
            Session.WaitWindow("^[0-9.]+KB/[0-9.]+KB$")
            ' The saved installer must match SWBrowser.exe byte for byte and be stored under the
            ' folder for version 1.0.0.0.
            Assert.Equal(File.ReadAllBytes(Path.Combine(Session.Bin, "SWBrowser.exe")), File.ReadAllBytes(User.Home & "/.config/SWAtoUpdt/SWAtoUpdt/1.0.0.0/SuperWarrior Browser.exe"))
            Session.Press("^&Close$")
            Assert.True(Run.WaitForExit(10000))
        End Using
    End Sub

    <Fact>
    Public Sub AFailedInstallerDownloadEndsSilently()
        Using User As New Session
            Dim Run As Process = Updater(User)
            Session.WaitWindow("^New update available$")
            ' Removing the served installer after the prompt appears makes the coming download
            ' fail.
            File.Delete(User.Home & "/upd/served/files/swb_upd.exe.swrn")
            Session.Press("^&Update$")
            Assert.True(Run.WaitForExit(10000))
        End Using
    End Sub

    <Fact>
    Public Sub InstallStartsTheInstallerAndEnds()
        Using User As New Session
            Dim Run As Process = Updater(User)
            Session.Press("^&Update$")
            Session.Press("^&Install$")
            Assert.True(Run.WaitForExit(10000))
            ' This text in the output shows that the downloaded installer was started.
            Assert.Contains("SWBrowser opens", User.Output())
        End Using
    End Sub

    <Fact>
    Public Sub CancelAsksAndOnlyYesEnds()
        Using User As New Session
            Dim Run As Process = Updater(User)
            Session.Press("^&Cancel$")
            Session.Press("^No$")
            ' The pause gives the updater time to exit if No were taken as Yes, before the test
            ' checks that the prompt is still open.
            Threading.Thread.Sleep(1000)
            Assert.NotEmpty(Session.Windows("^New update available$"))
            Session.Press("^&Cancel$")
            Session.Press("^Yes$")
            Assert.True(Run.WaitForExit(10000))
        End Using
    End Sub
End Class
