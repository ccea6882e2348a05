''' <summary>
''' "Check for updates online" through the update-server stand-in (stubs/update_server.py), which
''' http_proxy points the program's request at.
''' </summary>
Public Class UpdateTests

    ''' <summary>
    ''' Chosen once per class and shared by the proxy setting and by every server started.
    ''' </summary>
    Private Shared ReadOnly Port As Integer = FreePort()
    Private Shared ReadOnly Sent As String = String.Concat(GetType(Form1).Assembly.GetName().Version.ToString().Split("."c))

    Shared Sub New()
        ' The program's request goes through http_proxy, so setting it before any test sends the
        ' request to the local port.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Port)
    End Sub

    <Fact>
    Public Sub NoUpdateWhenTheServerKnowsNoNewerVersion()
        Using server As New Server(Sent), form = Start()
            Assert.Equal({"No new update found, you are already using the latest version available."}, Check(form, "OK"))
            Assert.Equal("Check for updates online", form.ButtonUpdates.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewerVersionAsksToDownloadIt()
        ' 9999 is above the version sent, so the program offers a download, which is answered No.
        Using server As New Server("9999"), form = Start()
            Assert.Equal({"A new update is available for this software, do you want to download it now?" & vbLf & "You can install the update right after the download or later on."}, Check(form, "No"))
            Assert.Equal("Check for updates online", form.ButtonUpdates.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UnreachableServerGivesTheConnectionError()
        ' No server listens on Port, so the request fails and gives the connection error.
        Using form = Start()
            Assert.Equal({"There was an error during the update search procedure, check that you are properly connected to Internet and then try again."}, Check(form, "OK"))
        End Using
    End Sub

    ''' <summary>Clicks the button, answers with reply, and waits until the button is back.</summary>
    Private Shared Function Check(ByVal form As Form1, ByVal reply As String) As List(Of String)
        ' The update button is on TabPage1, so that tab is selected first.
        form.TabControl2.SelectedTab = form.TabPage1
        Using boxes As New Dialogs(reply)
            form.ButtonUpdates.PerformClick()
            ' Waits both for a message and for the button to be enabled again, so the check has
            ' fully ended.
            Pump(Function() boxes.Messages.Count > 0 AndAlso form.ButtonUpdates.Enabled)
            Return boxes.Messages
        End Using
    End Function

    ''' <summary>The stand-in, knowing latest as the newest version, listening until disposed.</summary>
    Private NotInheritable Class Server
        Implements IDisposable

        Private ReadOnly Running As Process

        Public Sub New(ByVal latest As String)
            Dim script As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "update_server.py")
            ' UseShellExecute is off, so python3 runs as a child process that Dispose can kill.
            Running = Process.Start(New ProcessStartInfo("python3", String.Join(" ", script, Port, latest, "http://www.contoso.example/ifs.exe")) With {.UseShellExecute = False})
            ' Polls until a TCP connect succeeds; a SocketException means the server is not
            ' listening yet.
            Pump(Function()
                     Try
                         Using client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                             Return True
                         End Using
                     Catch ex As Net.Sockets.SocketException
                         Return False
                     End Try
                 End Function)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Waiting for exit frees Port before the next test's server binds to it.
            Running.Kill()
            Running.WaitForExit()
        End Sub

    End Class

    Private Shared Function FreePort() As Integer
        ' Binding to port 0 lets the system choose a free port, which is read back and then
        ' released.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

End Class
