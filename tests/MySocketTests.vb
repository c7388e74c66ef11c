''' <summary>
''' Drives a MySocket.Client against a loopback TcpListener owned by the test, whose accepted Socket
''' acts as the peer, so both the bytes the client writes and its parsing of incoming bytes can be
''' checked. Every client event becomes a string in a blocking collection, and NextEvent takes them
''' one by one in arrival order. The tests cover connecting, property storage, raw text, packets
''' framed by start and end markers, plain and encrypted binary packets, and disconnect reasons.
''' HighBytes, every byte from 128 to 255, is sent as text to check that such characters survive
''' unchanged.
''' </summary>
Public Class MySocketTests
    Implements IDisposable

    ''' <summary>
    ''' Port 0 takes a free port; the constructor reads the chosen port and points the client at it.
    ''' </summary>
    Private ReadOnly Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
    Private ReadOnly Client As New MySocket.Client
    Private ReadOnly Events As New Concurrent.BlockingCollection(Of String)
    Private Peer As Net.Sockets.Socket

    ' Every byte from 128 to 255, as Chr gives them under code page 1252.
    Private Shared ReadOnly HighBytes As String = String.Concat(Enumerable.Range(128, 128).Select(Function(b) Chr(b)))

    Public Sub New()
        Listener.Start()
        Client.RemoteHost = "127.0.0.1"
        Client.RemotePort = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        AddHandler Client.OnConnect, Sub() Events.Add("connect")
        AddHandler Client.OnDisconnect, Sub(reason) Events.Add("disconnect " & reason.ToString())
        AddHandler Client.OnDataReceived, Sub(data, type) Events.Add(data)
        AddHandler Client.OnBinaryPacketReceived,
            Sub(channel, mainCmd, subCmd, objects) Events.Add(Describe(channel, mainCmd, subCmd, objects))
    End Sub

    Private Sub Connect(ByVal protocol As MySocket.DataProtocol)
        Client.Protocol = protocol
        Client.Connect()
        ' AcceptSocket blocks until the client's connection arrives, so Peer is ready when Connect
        ' returns.
        Peer = Listener.AcceptSocket()
    End Sub

    Private Shared Function Describe(ByVal channel As Byte, ByVal mainCmd As Byte, ByVal subCmd As Byte, ByVal objects As List(Of MySocket.BinaryObject)) As String
        Return channel & "/" & mainCmd & "/" & subCmd & ":" & String.Join("|", objects.Select(Function(o) o.ID & "=" & o.Value))
    End Function

    Private Function NextEvent() As String
        Dim item As String = Nothing
        ' The 5000 ms wait fails the test with a message instead of hanging when an expected event
        ' never comes.
        Assert.True(Events.TryTake(item, 5000), "no event")
        Return item
    End Function

    Private Sub PeerSend(ByVal data As String)
        ' Sent text is encoded with Encoding.Default, the same encoding used to decode the bytes
        ' the peer receives.
        Peer.Send(Text.Encoding.Default.GetBytes(data))
    End Sub

    Private Function PeerReceive(ByVal count As Integer) As Byte()
        ' VB array bounds are inclusive, so count - 1 gives exactly count bytes.
        Dim data(count - 1) As Byte
        Dim done As Integer = 0
        Peer.ReceiveTimeout = 5000
        ' Receive may return fewer bytes than asked for, so it loops; the timeout makes a missing
        ' byte throw after five seconds instead of blocking.
        While done < count
            done += Peer.Receive(data, done, count - done, Net.Sockets.SocketFlags.None)
        End While
        Return data
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Peer stays Nothing in tests that never connect.
        If Peer IsNot Nothing Then Peer.Close()
        Listener.Stop()
    End Sub

    <Fact>
    Public Sub ConnectRaisesOnConnectAndAClosedPortThrows()
        Connect(MySocket.DataProtocol.None)
        Assert.Equal("connect", NextEvent())
        Dim closed As New MySocket.Client
        closed.RemoteHost = "127.0.0.1"
        closed.RemotePort = Client.RemotePort
        Listener.Stop()
        ' xUnit's Throws wants exactly System.Exception, not a subtype, once nothing listens on
        ' that port any more.
        Assert.Throws(Of Exception)(Sub() closed.Connect())
    End Sub

    <Fact>
    Public Sub APropertySetToNothingCanBeSetAgain()
        Client("user") = Nothing
        Client("user") = "anna"
        ' A property set to Nothing must still accept a later value.
        Assert.Equal("anna", Client("user"))
    End Sub

    <Fact>
    Public Sub WithoutProtocolDataArrivesAsSent()
        Connect(MySocket.DataProtocol.None)
        NextEvent()
        PeerSend("Grüße " & HighBytes)
        Assert.Equal("Grüße " & HighBytes, NextEvent())
        Client.Send("zurück")
        ' "zurück" is six bytes in a single-byte code page, so exactly six are read.
        Assert.Equal("zurück", Text.Encoding.Default.GetString(PeerReceive(6)))
    End Sub

    <Fact>
    Public Sub SplitPacketsAreFramedBothWays()
        Client.SplitPacketStart = "<#"
        Client.SplitPacketEnd = "#>"
        Connect(MySocket.DataProtocol.SplitPackets)
        NextEvent()
        Client.Send("hallo")
        ' Two start bytes, five for "hallo" and two end bytes make the nine read here.
        Assert.Equal("<#hallo#>", Text.Encoding.Default.GetString(PeerReceive(9)))
        PeerSend("<#geteil")
        ' The pause makes the halves likely to arrive in separate reads, so the client must hold
        ' "<#geteil" until the end marker comes.
        Threading.Thread.Sleep(200)
        PeerSend("t#>")
        Assert.Equal("geteilt", NextEvent())
        ' Two framed packets in one send must still give two events, in order.
        PeerSend("<#eins#><#zwei#>")
        Assert.Equal("eins", NextEvent())
        Assert.Equal("zwei", NextEvent())
    End Sub

    <Fact>
    Public Sub BinaryPacketsRoundTrip()
        Connect(MySocket.DataProtocol.BinaryObjectPackets)
        NextEvent()
        Dim objects As New List(Of MySocket.BinaryObject) From {
            New MySocket.BinaryObject With {.ID = 1, .Value = "Grüße"},
            New MySocket.BinaryObject With {.ID = 300, .Value = HighBytes}}
        Client.SendBinaryPacket(200, 7, 255, objects)
        ' The expected length is a fixed 14, then 6 plus the value length per object: 6 + 5 for
        ' "Grüße" and 6 + 128 for HighBytes, 159 in all.
        Dim packet As Byte() = PeerReceive(14 + 6 + 5 + 6 + 128)
        ' The packet opens with 255, followed by the three numbers passed to SendBinaryPacket.
        Assert.Equal({255, 200, 7, 255}, packet.Take(4).Select(Function(b) CInt(b)))
        ' Echoing the client's own packet back checks that its reader parses what its writer
        ' produced, an ID above 255 included.
        Peer.Send(packet)
        Assert.Equal(Describe(200, 7, 255, objects), NextEvent())
    End Sub

    <Fact>
    Public Sub CryptedBinaryPacketsRoundTrip()
        Client.BinaryPassword = "Schl€ssl"
        Connect(MySocket.DataProtocol.CryptedBinaryObjectPackets)
        NextEvent()
        Dim objects As New List(Of MySocket.BinaryObject) From {
            New MySocket.BinaryObject With {.ID = 2, .Value = HighBytes},
            New MySocket.BinaryObject With {.ID = 65535, .Value = "ß"}}
        For packetNumber As Integer = 1 To 2
            Client.SendBinaryPacket(130, 1, 2, objects)
        Next
        Dim both As New List(Of Byte)
        For packetNumber As Integer = 1 To 2
            ' Each encrypted packet starts with a five-byte header: 255, then the body length in
            ' four bytes, highest first.
            Dim header As Byte() = PeerReceive(5)
            Assert.Equal(255, CInt(header(0)))
            Dim body As Byte() = PeerReceive(header(1) * 16777216 + header(2) * 65536 + header(3) * 256 + header(4))
            ' The body must not contain HighBytes as readable text.
            Assert.DoesNotContain(HighBytes, Text.Encoding.Default.GetString(body))
            both.AddRange(header)
            both.AddRange(body)
        Next
        ' Both packets go back in one send, so the client must split them by their length headers.
        Peer.Send(both.ToArray())
        Assert.Equal(Describe(130, 1, 2, objects), NextEvent())
        Assert.Equal(Describe(130, 1, 2, objects), NextEvent())
    End Sub

    <Fact>
    Public Sub DisconnectReasonsTellWhoClosed()
        Connect(MySocket.DataProtocol.None)
        NextEvent()
        Peer.Close()
        ' Closing from the peer's side must give the reason ServerCloseConnection.
        Assert.Equal("disconnect ServerCloseConnection", NextEvent())
        Connect(MySocket.DataProtocol.None)
        NextEvent()
        Client.DisConnect()
        Assert.Equal("disconnect ClientCloseConnection", NextEvent())
        Threading.Thread.Sleep(300)
        ' After the client's own disconnect, the pause checks that no second disconnect or other
        ' event follows.
        Assert.Equal(0, Events.Count)
    End Sub
End Class
