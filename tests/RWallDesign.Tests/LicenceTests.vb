
''' <summary>
''' The licence and update jobs against the stand-in server (stubs/LicenceServer), which refuses every
''' licence. Each test starts the stand-in on a free port and points the settings at it; the program
''' starts behind the licence check as a user would start it.
''' </summary>
Public Class LicenceTests
    Implements IDisposable

    ''' <summary>
    ''' StartServer rewrites these settings to point at the server's port. The constructor saves
    ''' their values first, and Dispose restores them, so each test leaves the settings as it found
    ''' them.
    ''' </summary>
    Private ReadOnly names() As String = {"LicenceServer", "SecureLicenceServer", "InternetCheck"}
    Private ReadOnly saved As New Dictionary(Of String, String)
    Private server As Process

    Sub New()
        For Each n In names
            ' StartServer builds every URL from these saved values rather than the current ones,
            ' so the port is always set on the original URL.
            saved(n) = CStr(Cfg.Default(n))
        Next
    End Sub

    ''' <summary>
    ''' Starts the stand-in with the given version on a free port of the settings' host.
    ''' </summary>
    Private Sub StartServer(version As String)
        ' The server listens on the host named in the InternetCheck URL. IPAddress.Parse needs
        ' that host to be an IP literal, not a name.
        Dim host = Net.IPAddress.Parse(New Uri(saved("InternetCheck")).Host)
        ' Binding port 0 lets the system pick a free port. The listener is stopped at once so the
        ' server process can bind that port itself.
        Dim l As New Net.Sockets.TcpListener(host, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        For Each n In names
            Cfg.Default(n) = New UriBuilder(saved(n)) With {.Port = port}.Uri.ToString().TrimEnd("/"c) & If(n = "InternetCheck", "/", "")
        Next
        ' The server runs under mono from the test output folder and gets the port and the version
        ' string as its two arguments. The update tests choose the answer they expect through that
        ' version.
        server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LicenceServer.exe") & """ " & port & " " & version) With {.UseShellExecute = False})
        ' Polls InternetCheck up to 100 times, 100 ms apart, which is about ten seconds, and
        ' returns on the first download that succeeds.
        For i = 1 To 100
            Try
                Using c As New Net.WebClient
                    c.DownloadString(Cfg.Default.InternetCheck)
                    Return
                End Using
            Catch ex As Net.WebException
                ' A WebException means the server is not answering yet. Any other exception is not
                ' caught and ends the test.
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New Exception("the stand-in server did not start")
    End Sub

    Private Function AppVersion() As Version
        Return GetType(MainForm).Assembly.GetName().Version
    End Function

    Private Sub Click(f As Form, handler As String)
        ' Calls a private instance handler of MainForm by name, with the form as sender, so a test
        ' runs a menu or button job as a click would. An unknown name makes GetMethod return
        ' Nothing, and the Invoke call then throws.
        GetType(MainForm).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Licence_OnlineAtStartIsRefused_CheckSaysLicenceError()
        StartServer(AppVersion().ToString())
        WriteLicense("TYPE Online", "ORID 1001", "SECD ABCD")
        Dim said = RunProgram(Sub(f, c) Click(f, "Check_Button_Click"))
        Assert.True(said.Said("Your license could not be confirmed by the license server."), String.Join(vbLf, said.Seen))
        Assert.True(said.Said("Program cannot run due to a license error."), String.Join(vbLf, said.Seen))
        Assert.False(run_ok)
        Assert.False(Online)
    End Sub

    <Fact>
    Public Sub Licence_DeactivateWithServerN_SaysSystemErrorAndChangesNothing()
        StartServer(AppVersion().ToString())
        WriteLicense("TYPE Online", "ORID 1001", "SECD ABCD")
        Dim before = "", after = ""
        Dim said = RunProgram(
            Sub(f, c)
                ' Joins the licence flags and the enabled state of the four licence menu items, so
                ' one string comparison shows whether deactivation changed any of them.
                Dim state = Function() String.Join(",", Online, Offline, run_ok, f.ActivateToolStripMenuItem.Enabled, f.DeactivateToolStripMenuItem.Enabled,
                    f.HrsOfflineCheckoutToolStripMenuItem.Enabled, f.Return48hrsOfflineLicenseToolStripMenuItem.Enabled)
                before = state()
                ' Drops the messages from startup, so Single below sees only the deactivation's
                ' message.
                c.Seen.Clear()
                Click(f, "DeactivateToolStripMenuItem_Click")
                after = state()
            End Sub)
        ' Entries are "Type|Caption|Text". Cutting up to the first bar removes the window type and
        ' leaves caption and text to compare.
        Assert.Equal("RTWall License Deactivation Error|System error.", said.Seen.Single().Substring(said.Seen.Single().IndexOf("|"c) + 1))
        Assert.Equal(before, after)
    End Sub

    <Fact>
    Public Sub Licence_ReturnOfflineWithFilesThatDoNotMatch_SaysSo()
        StartServer(AppVersion().ToString())
        WriteLicense("TYPE Online", "ORID 1001", "SECD ABCD")
        Dim said = RunProgram(
            Sub(f, c)
                ' Each value follows its four-letter key and five spaces, encrypted with one of
                ' two keys. HRD1 carries CPUid while HRD2 carries another text, so the two
                ' hardware entries disagree.
                File.WriteAllLines(Path.Combine(ExeDir, "OfflineCheckOut1.txt"), {"HRD1     " & New Simple3Des("<ENCRYPTION_KEY_1>").EncryptData(CPUid), "HRD2     " & New Simple3Des("<ENCRYPTION_KEY_2>").EncryptData("another")})
                File.WriteAllLines(Path.Combine(ExeDir, "OfflineCheckOut2.txt"), {"DTM1     " & New Simple3Des("<ENCRYPTION_KEY_1>").EncryptData("1"), "DTM2     " & New Simple3Des("<ENCRYPTION_KEY_2>").EncryptData("1")})
                Click(f, "Return48hrsOfflineLicenseToolStripMenuItem_Click")
            End Sub)
        Assert.True(said.Said("Offline licensing information do not match."), String.Join(vbLf, said.Seen))
        Assert.False(run_ok)
    End Sub

    <Fact>
    Public Sub Licence_CheckForUpdates_NewerShowsUpdateYes()
        Dim v = AppVersion()
        ' A build number one above the program's means the server offers a newer version.
        StartServer(New Version(v.Major, v.Minor, v.Build + 1).ToString())
        WriteLicense("TYPE Online", "ORID 1001", "SECD ABCD")
        Dim said = RunProgram(Sub(f, c)
                                  ' Clears the startup messages so that Single counts only the
                                  ' update check's window.
                                  c.Seen.Clear()
                                  Click(f, "CheckForUpdatesToolStripMenuItem_Click")
                              End Sub)
        Assert.StartsWith("update_yes|", said.Seen.Single())
    End Sub

    <Fact>
    Public Sub Licence_CheckForUpdates_SameVersionSaysUpToDate()
        StartServer(AppVersion().ToString())
        WriteLicense("TYPE Online", "ORID 1001", "SECD ABCD")
        Dim said = RunProgram(Sub(f, c)
                                  c.Seen.Clear()
                                  Click(f, "CheckForUpdatesToolStripMenuItem_Click")
                              End Sub)
        Assert.EndsWith("|You have the latest version of RTWall.", said.Seen.Single())
    End Sub

    <Fact>
    Public Sub Licence_NoLicenseFile_OpensOrderInfo()
        StartServer(AppVersion().ToString())
        ' No licence file is written here. RunProgram gets no steps because the window may close
        ' during startup.
        Dim said = RunProgram()
        Assert.StartsWith("order_info|", said.Seen.First())
        Assert.False(run_ok)
        Assert.False(File.Exists(Path.Combine(ExeDir, "License.txt")))
    End Sub

    <Fact>
    Public Sub Licence_NoRunFollowsTheLicenceState()
        ' Each tuple gives the licence type, the flag that is set, and the run_ok that no_run must
        ' leave. A flag counts only with its matching type, so ("Trial", "Online") must leave
        ' run_ok False.
        Dim states = {("", "", False), ("Trial", "", False), ("Trial", "TrialOK", True), ("Educational", "", False), ("Educational", "EduOK", True),
            ("USB", "", False), ("USB", "USBperm", True), ("USB", "USBtemp", True), ("Online", "", False), ("Online", "Online", True),
            ("Online", "Offline", True), ("Trial", "Online", False), ("Online", "USBperm", False), ("Educational", "TrialOK", False)}
        For Each s In states
            Lic_Type = s.Item1
            TrialOK = s.Item2 = "TrialOK" : EduOK = s.Item2 = "EduOK" : USBperm = s.Item2 = "USBperm" : USBtemp = s.Item2 = "USBtemp"
            Online = s.Item2 = "Online" : Offline = s.Item2 = "Offline"
            ' run_ok starts at the opposite of the expected value, so the assertion passes only if
            ' no_run sets it.
            run_ok = Not s.Item3
            no_run()
            Assert.True(run_ok = s.Item3, s.Item1 & "/" & s.Item2)
        Next
        ' Clears the shared flags and runs no_run once more, so later tests start with no licence
        ' state.
        TrialOK = False : EduOK = False : USBperm = False : USBtemp = False : Online = False : Offline = False : Lic_Type = "" : no_run()
    End Sub

    <Fact>
    Public Sub Licence_Simple3DesRoundTripAndWrongKey()
        Dim text = New Simple3Des("<ENCRYPTION_KEY_1>").EncryptData("3D1219C7000000000000")
        Assert.Equal("3D1219C7000000000000", New Simple3Des("<ENCRYPTION_KEY_1>").DecryptData(text))
        ' The encrypted text must stay within 75 characters.
        Assert.True(text.Length <= 75)
        Dim wrong As String = Nothing
        ' Decrypting with the other key may throw CryptographicException or return other text.
        ' Either way, the original text must not come back.
        Try
            wrong = New Simple3Des("<ENCRYPTION_KEY_2>").DecryptData(text)
        Catch ex As Security.Cryptography.CryptographicException
        End Try
        Assert.NotEqual("3D1219C7000000000000", wrong)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the server if it is still running. Tests that never called StartServer leave it
        ' Nothing.
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        For Each n In {"License.txt", "OfflineCheckOut1.txt", "OfflineCheckOut2.txt"}
            ' File.Delete does nothing for a missing file, so this cleanup suits tests that wrote
            ' none of these files.
            File.Delete(Path.Combine(ExeDir, n))
        Next
        For Each n In names
            Cfg.Default(n) = saved(n)
        Next
    End Sub
End Class
