''' <summary>
''' Runs the wizard end to end against a local HTTP server that serves the FakeSetup program, then
''' reads the lines FakeSetup appends to setup-record.txt to see which setups ran and with which
''' arguments. RunToFinish writes the infos, clicks Next twice and waits for the finish page, so
''' downloads and setup starts go through Form1's own timers. One test checks that only checked
''' entries with an address are fetched and started, in order; the other that a 404 is reported on
''' the download page while the remaining entry still runs.
''' </summary>
Public Class DownloadTests
    ''' <summary>
    ''' Serves the stand-in setup at /FakeSetup.exe on a free loopback port, 404 for anything else,
    ''' and records the paths asked for.
    ''' </summary>
    Private Class SetupServer
        Implements IDisposable
        Public ReadOnly Address As String
        Public ReadOnly Requested As New List(Of String)
        Private ReadOnly Listener As New Net.HttpListener

        Public Sub New()
            ' Port 0 lets the system pick a free loopback port; the probe is stopped again so the
            ' HttpListener can take that port.
            Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            probe.Start()
            Address = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
            probe.Stop()
            Listener.Prefixes.Add(Address)
            Listener.Start()
            ' Only one request is awaited here; Serve asks for the next one before handling the
            ' current, so requests keep being accepted until the listener closes.
            Listener.BeginGetContext(AddressOf Serve, Nothing)
        End Sub

        Private Sub Serve(ByVal result As IAsyncResult)
            ' After Close the pending callback still runs; this returns before EndGetContext
            ' touches the closed listener.
            If Not Listener.IsListening Then Exit Sub
            Dim context As Net.HttpListenerContext = Listener.EndGetContext(result)
            Listener.BeginGetContext(AddressOf Serve, Nothing)
            ' Serve runs on callback threads while the test thread reads Requested, so additions
            ' are locked.
            SyncLock Requested
                Requested.Add(context.Request.Url.AbsolutePath)
            End SyncLock
            ' AbsolutePath leaves out the query string, so a request for FakeSetup.exe?zusatz gets
            ' the same file.
            If context.Request.Url.AbsolutePath = "/FakeSetup.exe" Then
                Dim setup As Byte() = File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FakeSetup.exe"))
                context.Response.OutputStream.Write(setup, 0, setup.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Listener.Close()
        End Sub
    End Class

    Private ReadOnly Record As String = Path.Combine(Environment.CurrentDirectory, "setup-record.txt")

    Private Function RunToFinish(ByVal infos As String) As Form1
        ' Deleting first means the lines read later come from this run only; File.Delete does not
        ' throw when the file is absent.
        File.Delete(Record)
        Dim f As Form1 = Wizard.Open(infos)
        f.Global_Button_Next.PerformClick()
        f.Global_Button_Next.PerformClick()
        ' WaitFor pumps messages, so WebClient events and timer ticks are handled while it waits;
        ' 60 seconds covers every download and FakeSetup run.
        Assert.True(Wizard.WaitFor(Function() f.Global_DialogControl1.SelectedDialogPage Is f.DialogPage8_Finish, 60))
        Return f
    End Function

    <Fact>
    Public Sub CheckedEntriesAreDownloadedAndStartedWithTheirParameters()
        Using server As New SetupServer
            ' Only the main item and Zusatz are both checked and have an address: Nicht gewählt is
            ' unchecked and Ohne Adresse has no url, so StartDownloads filters both out.
            Using f As Form1 = RunToFinish(
                "<main name='Hauptpaket' checked='true' url='" & server.Address & "FakeSetup.exe' params='/S /haupt'/>" &
                "<entry name='Nicht gewählt' checked='false' url='" & server.Address & "nicht.exe' params='/nein'/>" &
                "<entry name='Zusatz' checked='true' url='" & server.Address & "FakeSetup.exe?zusatz' params='/S /zusatz'/>" &
                "<entry name='Ohne Adresse' checked='true'/>")
                Assert.Equal({"/S /haupt", "/S /zusatz"}, File.ReadAllLines(Record))
                Assert.DoesNotContain("/nicht.exe", server.Requested)
                ' Each installed name is added after a line break, so the names follow the heading
                ' on lines of their own.
                Assert.Equal("Die Installation ist abgeschlossen. Installiert wurden:" & vbCrLf & "Hauptpaket" & vbCrLf & "Zusatz", f.DP8_Label_FinishedText.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub FailedDownloadIsToldAndSkipped()
        Using server As New SetupServer
            Using f As Form1 = RunToFinish(
                "<main name='Hauptpaket' checked='true' url='" & server.Address & "fehlt.exe' params='/S /haupt'/>" &
                "<entry name='Zusatz' checked='true' url='" & server.Address & "FakeSetup.exe' params='/S /zusatz'/>")
                ' The label keeps the last progress text, which begins with the collected error
                ' lines, so the main item's error comes first.
                Assert.StartsWith("Hauptpaket konnte nicht geladen werden:", f.DP7_Label2.Text)
                Assert.Contains("404", f.DP7_Label2.Text)
                Assert.Equal({"/S /zusatz"}, File.ReadAllLines(Record))
                ' A failed item is never queued as a setup, so its name never reaches the
                ' installed list.
                Assert.DoesNotContain("Hauptpaket", f.DP8_Label_FinishedText.Text)
            End Using
        End Using
    End Sub
End Class
