''' <summary>
''' CheckForUpdate's result codes against the update server stand-in, reached through the proxy
''' setting that WebRequest honours.
''' </summary>
Public Class UpdateTests
    Inherits FreshFolderTest

    ''' <summary>
    ''' Chosen once for the whole class, and shared by the proxy setting and every server started.
    ''' </summary>
    Private Shared port As Integer

    <OneTimeSetUp>
    Public Sub PointTheUpdateAddressAtThisMachine()
        ' Port 0 lets the system pick a free port. The listener is stopped at once so that the
        ' server can bind that port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        ' The proxy variable sends the program's web requests to this machine's port, whatever
        ' address it asks for.
        Environment.SetEnvironmentVariable("http_proxy", "http://localhost:" & port)
    End Sub

    Private Function StartServer(ByVal manifest As String) As Diagnostics.Process
        Dim script As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "../../../../../stubs/UpdateServer/serve")
        Dim server As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo(script, """" & manifest & """ " & port) With {.UseShellExecute = False})
        Dim deadline As Date = Now.AddSeconds(10)
        ' Polls until the server accepts a connection. After ten seconds the last SocketException
        ' is rethrown, so the test fails instead of waiting on.
        Do
            Try
                Using client As New Net.Sockets.TcpClient("localhost", port)
                End Using
                Return server
            Catch ex As Net.Sockets.SocketException
                If Now > deadline Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Function

    Private Sub WriteManifest(ByVal manifest As String, ByVal version As String)
        ' The version section is named by this build's ConfigType, so the served version is the
        ' one the check compares. The second section holds the page to open.
        IO.File.WriteAllText(manifest, "<Settings><Section Name=""" & New AssemblyInfo().ConfigType & """><Key Name=""XMenu"" Value=""" & version & """/></Section>" & _
            "<Section Name=""Webpages""><Key Name=""XMenu"" Value=""http://www.updates.example/XMenu/""/></Section></Settings>")
    End Sub

    Private Function Check() As String
        Return CStr(myAutoUpdate.CheckForUpdate("XMenu", "Default").GetValue(0))
    End Function

    <Test>
    Public Sub CurrentNewerDeclinedAndNewerAcceptedCodes()
        fNoteIcon = New form_NoteIcon
        myAutoUpdate = New AutoUpdate
        Dim logFile As String = IO.Path.Combine(folder, "standins.log")
        Environment.SetEnvironmentVariable("XMENU_STANDIN_LOG", logFile)
        Dim manifest As String = IO.Path.Combine(folder, "served.xml")
        WriteManifest(manifest, "1.0.0.0")
        Dim server As Diagnostics.Process = StartServer(manifest)
        Try
            Assert.That(Check(), [Is].EqualTo("2"))
            ' A new form_NoteIcon starts with its timer off, so a running timer shows the check
            ' has set up the daily repeat.
            Assert.That(fNoteIcon.timer_AutoUpdate.Enabled, [Is].True, "the daily check is set up")
            WriteManifest(manifest, "1.1.0.0")
            ' The prompt is modal, so its answer must be scheduled before Check starts.
            WhenShown(Of AutoUpdate)(Sub(dialog) dialog.btn_No.PerformClick())
            Assert.That(Check(), [Is].EqualTo("3"))
            Assert.That(IO.File.Exists(logFile), [Is].False, "declining starts no browser")
            WhenShown(Of AutoUpdate)(Sub(dialog) dialog.btn_Yes.PerformClick())
            Assert.That(Check(), [Is].EqualTo("4"))
        Finally
            server.Kill()
        End Try
        ' The browser is started without waiting for it, so the test polls for its log line.
        Dim deadline As Date = Now.AddSeconds(10)
        Do Until IO.File.Exists(logFile) OrElse Now > deadline
            Threading.Thread.Sleep(50)
        Loop
        Assert.That(IO.File.ReadAllText(logFile).Trim(), [Is].EqualTo("iexplore.exe http://www.updates.example/XMenu/"))
        ' The relative name resolves in the fresh folder, where the check downloads its manifest.
        Assert.That(IO.File.Exists("VersionManifest.xml"), [Is].False, "the downloaded manifest is removed")
    End Sub

    <Test>
    Public Sub NoDataWhenTheServerIsDown()
        fNoteIcon = New form_NoteIcon
        myAutoUpdate = New AutoUpdate
        Dim reported As String = Nothing
        ' Any form matches here, so this records the title of the first form shown during the
        ' check and closes it.
        WhenShown(Of Form)(Sub(message)
                               reported = message.Text
                               message.Close()
                           End Sub)
        ' No server is started, so nothing answers on the proxy port and the check returns code 1.
        Assert.That(Check(), [Is].EqualTo("1"))
        Assert.That(reported, [Is].EqualTo("AutoUpdate Error"))
    End Sub

End Class
