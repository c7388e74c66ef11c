Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Holds the connection enums, the BinaryObject record and the TCP Client that frames outgoing
''' data, reassembles incoming data and reports it through events.
''' </summary>
Public Class MySocket
    Public Enum ConnectionState
        None
        IsListen
        Connected
    End Enum

    ''' <summary>
    ''' The Client raises ClientCloseConnection from DisConnect, ServerCloseConnection on a
    ''' zero-byte read, SendError from the send methods and ReceiveError when a read fails.
    ''' </summary>
    Public Enum DisconnectReason
        ClientCloseConnection
        ServerCloseConnection
        SendError
        ReceiveError
        InitialError
    End Enum

    ''' <summary>
    ''' Selects how Client.DataReceived cuts the incoming character stream into messages and how
    ''' Send and SendBinaryPacket frame outgoing data; None passes each received chunk through
    ''' unframed.
    ''' </summary>
    Public Enum DataProtocol
        None
        SplitPackets
        HTTP
        BinaryObjectPackets
        CryptedBinaryObjectPackets
    End Enum

    Public Enum HTTPProtocol
        HTTP_1_0
        HTTP_1_1
    End Enum

    ''' <summary>
    ''' One typed value inside a binary packet; on the wire, ID is written as two big-endian bytes
    ''' and Value is prefixed by its four-byte character count.
    ''' </summary>
    Public Class BinaryObject
        Public ID As Integer = 0
        Public Value As String = ""
    End Class

    ''' <summary>
    ''' Owns one TcpClient, reads from it asynchronously, reassembles messages according to Protocol
    ''' and raises the events on the read callback's thread.
    ''' </summary>
    Public Class Client
        'Ereignisse
        Public Event OnConnect()
        Public Event OnDisconnect(ByVal Reason As DisconnectReason)
        ''' <summary>
        ''' Data is the raw received chunk for protocol None and the text between the markers for
        ''' SplitPackets.
        ''' </summary>
        Public Event OnDataReceived(ByVal Data As String, ByVal DataType As DataProtocol)
        ''' <summary>
        ''' Raised once per complete plain or decrypted binary frame, with the objects in the order
        ''' they were packed.
        ''' </summary>
        Public Event OnBinaryPacketReceived(ByVal Channel As Byte, ByVal MainCMD As Byte, ByVal SubCMD As Byte, ByVal objlist As List(Of BinaryObject))

        ' Private Felder
        Private MyRemoteHost As String
        Private MyRemotePort As Integer
        Private MyLocalHost As String
        Private MyLocalPort As Integer
        Private MyState As ConnectionState = ConnectionState.None
        Private MyProtocol As DataProtocol = DataProtocol.None
        Private MySplitPacketStart As String
        Private MySplitPacketEnd As String
        Private MyClient As TcpClient
        ''' <summary>
        ''' Password for the encrypted protocol; it is turned into bytes with Encoding.Default and
        ''' used as the DES key, so it must give exactly eight bytes or setting the key throws.
        ''' </summary>
        Public BinaryPassword As String = ""

        ' BinaryPacketSequence
        Dim CurBinaryPacketSequenz As Double = 0

        'Abmessen der Daten
        Private MyProperties As New Hashtable()

        Private Const READ_BUFFER_SIZE As Integer = 5120
        ''' <summary>
        ''' The VB array bound gives 5121 elements; each read uses only the first 5120.
        ''' </summary>
        Public readBuffer(READ_BUFFER_SIZE) As Byte
        ''' <summary>
        ''' Carries unparsed characters between DoReceive callbacks; each framing branch trims
        ''' consumed packets from its front, and any parse error clears it.
        ''' </summary>
        Dim strReadBuffer As String


        ' Tcp Client Initialisierungen
        Public Sub New()
            MyClient = New TcpClient()
        End Sub

        ''' <summary>
        ''' Default property, so client("key") reads or stores arbitrary per-connection data; a
        ''' missing key reads as Nothing, and assignment adds a new key or overwrites an existing
        ''' one.
        ''' </summary>
        Default Public Property PropertyBag(ByVal key As String) As Object
            Get
                If MyProperties(key) Is Nothing Then Return Nothing
                Return MyProperties(key)
            End Get
            Set(ByVal value As Object)
                If Not MyProperties.ContainsKey(key) Then
                    MyProperties.Add(key, value)
                Else
                    MyProperties(key) = value
                End If
            End Set
        End Property

        ' Properties für den RemoteHost, RemotePort, LocalPort, LocalHost (falls vorhanden)
        Public Property RemoteHost() As String
            Get
                Return MyRemoteHost
            End Get
            Set(ByVal Value As String)
                MyRemoteHost = Value
            End Set
        End Property

        Public Property RemotePort() As Integer
            Get
                Return MyRemotePort
            End Get
            Set(ByVal Value As Integer)
                MyRemotePort = Value
            End Set
        End Property

        Public Property LocalPort() As Integer
            Get
                Return MyLocalPort
            End Get
            Set(ByVal Value As Integer)
                MyLocalPort = Value
            End Set
        End Property

        Public Property LocalHost() As String
            Get
                Return MyLocalHost
            End Get
            Set(ByVal Value As String)
                MyLocalHost = Value
            End Set
        End Property

        ''' <summary>
        ''' State changes only in Connect, DisConnect and the failure paths of DoReceive, Send and
        ''' the SendBinaryPacket methods.
        ''' </summary>
        Public ReadOnly Property State() As ConnectionState
            Get
                Return MyState
            End Get
        End Property

        Public Property Protocol() As DataProtocol
            Get
                Return MyProtocol
            End Get
            Set(ByVal Value As DataProtocol)
                MyProtocol = Value
            End Set
        End Property

        Public Property SplitPacketStart() As String
            Get
                Return MySplitPacketStart
            End Get
            Set(ByVal Value As String)
                MySplitPacketStart = Value
            End Set
        End Property

        Public Property SplitPacketEnd() As String
            Get
                Return MySplitPacketEnd
            End Get
            Set(ByVal Value As String)
                MySplitPacketEnd = Value
            End Set
        End Property

        ' Methode um User auf dem Server anzumelden
        Public Sub Connect()
            ' Connect blocks until connected, raises OnConnect, and only then posts the first
            ' BeginRead, so OnConnect handlers run before any data can be delivered.
            Try
                ' After DisConnect or a receive failure MyClient is Nothing, so a fresh TcpClient
                ' is created for reconnecting.
                If MyClient Is Nothing Then
                    MyClient = New TcpClient()
                End If
                MyClient.ReceiveBufferSize = 4096
                MyClient.SendBufferSize = 4096
                MyClient.Connect(MyRemoteHost, MyRemotePort)
                MyState = ConnectionState.Connected
                RaiseEvent OnConnect()
                ' The read fills readBuffer from index 0 each time; the next read is posted only
                ' after the current chunk has been processed, so the shared buffer is not
                ' overwritten mid-parse.
                MyClient.GetStream.BeginRead(readBuffer, 0, READ_BUFFER_SIZE, AddressOf DoReceive, Nothing)
            Catch ex As Exception
                ' Exceptions from the connect attempt, from OnConnect handlers or from the first
                ' BeginRead are all replaced by this generic exception, without the original as an
                ' inner exception.
                Throw New Exception("Verbindung konnte nicht hergestellt werden!")
            End Try
        End Sub

        ' Methode um User vom Server zu entfernen
        Public Sub DisConnect()
            ' CloseMyClient clears MyClient before closing, so the pending read's callback fails
            ' and DoReceive, seeing MyClient Is Nothing, skips a second OnDisconnect; this method
            ' raises the only one.
            CloseMyClient()
            MyState = ConnectionState.None
            RaiseEvent OnDisconnect(DisconnectReason.ClientCloseConnection)
        End Sub

        Private Sub CloseMyClient()
            ' Stream und TCP-Client schließen und auf nothing setzen; zuerst auf nothing, damit
            ' DoReceive einen Abbruch durch DisConnect daran erkennt
            On Error Resume Next
            ' With On Error Resume Next, repeated calls are harmless: when MyClient is already
            ' Nothing, the GetStream and Close calls fail and are skipped.
            Dim ClosingClient As TcpClient = MyClient
            MyClient = Nothing
            ClosingClient.GetStream().Close()
            ClosingClient.Close()
        End Sub

        ''' <summary>
        ''' Completion callback for BeginRead, running on a pool thread; each call handles one chunk
        ''' and then posts the next read, so chunks are processed strictly in order and a slow event
        ''' handler delays further reading.
        ''' </summary>
        Private Sub DoReceive(ByVal ar As IAsyncResult)
            Dim Data As String
            Dim bytesRead As Integer
            Try
                ' Empfange Bytes aus Stream und Konvertiere sie durch das Default Encoding in den String Data
                SyncLock MyClient.GetStream
                    ' EndRead takes the same stream lock that the send methods hold while writing.
                    bytesRead = MyClient.GetStream().EndRead(ar)
                End SyncLock
                ' A zero-byte read means the remote side closed; State is reset before the client
                ' is closed and the event is raised.
                If bytesRead < 1 Then
                    ' EOF oder leerer Stream
                    MyState = ConnectionState.None
                    CloseMyClient()
                    RaiseEvent OnDisconnect(DisconnectReason.ServerCloseConnection)
                    Exit Sub
                End If
                ' Each byte becomes characters through Encoding.Default; the binary framing later
                ' reads codes with Asc and counts with Len, so it relies on one character per
                ' byte.
                Data = Encoding.Default.GetString(readBuffer, 0, bytesRead)
                ' Parsing and all data events run here, before the next BeginRead is posted.
                DataReceived(Data)
                SyncLock MyClient.GetStream
                    ' Benutze den senden Thread für sofortige Antwort
                    MyClient.GetStream.BeginRead(readBuffer, 0, READ_BUFFER_SIZE, AddressOf DoReceive, Nothing)
                End SyncLock
            Catch ex As Exception
                ' Must be read before CloseMyClient, which sets MyClient to Nothing in every case.
                Dim closedByDisConnect As Boolean = MyClient Is Nothing
                MyState = ConnectionState.None
                CloseMyClient()
                If closedByDisConnect Then
                    ' Verbindung durch DisConnect-Methode ordnungsgemäß abgebrochen 
                Else
                    ' Verbindung durch Fehler abgebrochen
                    RaiseEvent OnDisconnect(DisconnectReason.ReceiveError)
                End If
            End Try
        End Sub
        ' ####################################################################################


        Private Sub DataReceived(ByVal Data As String)
            ' Appends the new chunk, then extracts as many complete messages as the buffer holds
            ' for the current Protocol, leaving a partial tail for the next chunk; the Try also
            ' covers the event handlers, so an exception thrown by a handler empties the buffer
            ' too.
            strReadBuffer = strReadBuffer & Data

            Try
                ' With no protocol, the buffer is emptied and only the new chunk is raised, so
                ' message boundaries are wherever TCP split the data.
                If MyProtocol = DataProtocol.None Then
                    strReadBuffer = ""
                    RaiseEvent OnDataReceived(Data, MyProtocol)
                    Exit Sub
                End If

                If MyProtocol = DataProtocol.SplitPackets Then
L3:
                    Do
                        ' Example with start "<", end ">" and buffer "<ab>rest": the end is
                        ' searched from position 2 and found at 4, "<ab>" is cut off, the buffer
                        ' becomes "rest", and stripping both markers raises "ab".
                        If Mid(strReadBuffer, 1, Len(MySplitPacketStart)) = MySplitPacketStart Then
                            ' Searching only after the start marker lets the start and end markers
                            ' be the same string.
                            If InStr(Len(MySplitPacketStart) + 1, strReadBuffer, MySplitPacketEnd) > 0 Then
                                ' Gesplittetes Paket ist komplett
                                Dim packet As String
                                packet = Mid(strReadBuffer, 1, InStr(Len(MySplitPacketStart) + 1, strReadBuffer, MySplitPacketEnd) + (Len(MySplitPacketEnd) - 1))
                                strReadBuffer = Mid(strReadBuffer, Len(packet) + 1)
                                packet = Mid(packet, Len(MySplitPacketStart) + 1)
                                packet = Mid(packet, 1, Len(packet) - Len(MySplitPacketEnd))
                                ' Event auslösen
                                RaiseEvent OnDataReceived(packet, MyProtocol)
                                ' Noch ein Paket vorhanden?
                                If Len(strReadBuffer) > 0 Then
                                    ' L0 is the Loop line, so control returns to the start-marker
                                    ' check for the next packet.
                                    GoTo L0
                                End If
                            End If
                            ' A start marker whose end marker has not arrived yet, or an emptied
                            ' buffer, waits for more data.
                            Exit Sub
                        End If
                        Exit Do
L0:
                    Loop
                    ' Wenn das strReadBuffer nicht mit dem Start aufhört und noch Daten besitzt dann lösche das erste Zeichen
                    If Len(strReadBuffer) >= Len(MySplitPacketStart) Then
                        If Mid(strReadBuffer, 1, Len(MySplitPacketStart)) <> MySplitPacketStart Then
                            strReadBuffer = Mid(strReadBuffer, 2)
                            GoTo L3
                        End If
                    End If
                    Exit Sub
                End If

                If MyProtocol = DataProtocol.BinaryObjectPackets Then

L1:
                    ' Plain frame: Chr(255), channel, main command, sub command, 4-byte sequence,
                    ' 2-byte object count and 4-byte data length (14 characters), then the object
                    ' data; parsing restarts only when a later chunk begins with Chr(255).
                    If (Mid(strReadBuffer, 1, 1) = Chr(255)) Then

                        If Len(strReadBuffer) < 14 Then
                            ' Auf noch weitere Daten warten!
                            Exit Sub
                        End If

                        Dim PacketChannel As Byte = 0
                        Dim PacketMainCMD As Byte = 0
                        Dim PacketSubCMD As Byte = 0

                        Dim PacketSequenz As UInt32 = 0
                        Dim PacketObjectCount As Integer = 0
                        Dim PacketDataLength As Integer = 0

                        PacketChannel = Asc(Mid(strReadBuffer, 2, 1))
                        PacketMainCMD = Asc(Mid(strReadBuffer, 3, 1))
                        PacketSubCMD = Asc(Mid(strReadBuffer, 4, 1))

                        ' Multi-byte fields are big-endian; CVL and CVI combine the character
                        ' codes most significant first.
                        PacketSequenz = CVL(Mid(strReadBuffer, 5, 4))
                        PacketObjectCount = CVI(Mid(strReadBuffer, 9, 2))
                        PacketDataLength = CVL(Mid(strReadBuffer, 11, 4))

                        ' Example: one object with ID 7 and value "hi" gives 2 + 4 + 2 = 8 data
                        ' characters, so 14 + 8 = 22 characters must be buffered before the frame
                        ' is parsed.
                        If Len(strReadBuffer) >= (14 + PacketDataLength) Then
                            Dim strPacketData As String = Mid(strReadBuffer, 15, PacketDataLength)
                            Dim objlist As New List(Of BinaryObject)

                            Dim PP As Integer = 1

                            Dim x As Integer
                            For x = 0 To PacketObjectCount - 1
                                ' Each object is a 2-byte ID, a 4-byte length and that many value
                                ' characters; PP advances by 6 plus the length.
                                Dim ObjectID As Integer = CVI(Mid(strPacketData, PP, 2))
                                Dim ObjectLength As Integer = CVL(Mid(strPacketData, PP + 2, 4))
                                ' A length larger than the whole data block drops the buffer, and
                                ' nothing is raised for this frame.
                                If ObjectLength > Len(strPacketData) Then
                                    strReadBuffer = ""
                                    Exit Sub
                                End If
                                Dim ObjectData As String = Mid(strPacketData, PP + 6, ObjectLength)

                                Dim obj As New BinaryObject
                                obj.ID = ObjectID
                                obj.Value = ObjectData
                                objlist.Add(obj)
                                PP = PP + (6 + ObjectLength)
                            Next

                            ' Event auslösen
                            RaiseEvent OnBinaryPacketReceived(PacketChannel, PacketMainCMD, PacketSubCMD, objlist)

                            ' Noch ein Paket vorhanden?
                            strReadBuffer = Mid(strReadBuffer, 14 + PacketDataLength + 1)

                            ' Whatever follows this frame's 14 + length characters is tried as the
                            ' next frame from L1.
                            If Len(strReadBuffer) > 0 Then
                                GoTo L1
                            End If

                        End If
                        ' Werte nicht komplett übermittelt -> Warten auf die nächsten Daten
                        Exit Sub
                    Else
                        ' A leading character other than Chr(255) empties the buffer.
                        strReadBuffer = ""
                        Exit Sub
                    End If
                End If

                If MyProtocol = DataProtocol.CryptedBinaryObjectPackets Then

L2:
                    ' Encrypted frame: Chr(255), a 4-byte ciphertext length, then the ciphertext;
                    ' the decrypted text holds the plain header without its Chr(255), so the
                    ' channel is at position 1 and the object data starts at 14.
                    If Mid(strReadBuffer, 1, 1) = Chr(255) Then
                        If Len(strReadBuffer) >= 5 Then

                            Dim Size As Double = CVL(Mid(strReadBuffer, 2, 4))

                            ' Example: a ciphertext length of 24 needs 5 + 24 = 29 buffered
                            ' characters.
                            If Len(strReadBuffer) >= (5 + Size) Then
                                Dim DataWork As String = Mid(strReadBuffer, 6, Size)
                                Dim Decrypted As String = ""
                                Try
                                    ' If decryption fails, for example because BinaryPassword
                                    ' gives a key of the wrong length, DisConnect is called, so
                                    ' subscribers see ClientCloseConnection.
                                    Decrypted = Decrypt(DataWork, BinaryPassword)
                                Catch ex As Exception
                                    DisConnect()
                                    strReadBuffer = ""
                                    Exit Sub
                                End Try


                                Dim PacketChannel As Byte = 0
                                Dim PacketMainCMD As Byte = 0
                                Dim PacketSubCMD As Byte = 0

                                Dim PacketSequenz As UInt32 = 0
                                Dim PacketObjectCount As Integer = 0
                                Dim PacketDataLength As Integer = 0

                                PacketChannel = Asc(Mid(Decrypted, 1, 1))
                                PacketMainCMD = Asc(Mid(Decrypted, 2, 1))
                                PacketSubCMD = Asc(Mid(Decrypted, 3, 1))

                                PacketSequenz = CVL(Mid(Decrypted, 4, 4))
                                PacketObjectCount = CVI(Mid(Decrypted, 8, 2))
                                PacketDataLength = CVL(Mid(Decrypted, 10, 4))

                                ' If the stated length runs past the end, Mid returns only the
                                ' characters that exist.
                                Dim strPacketData As String = Mid(Decrypted, 14, PacketDataLength)
                                Dim objlist As New List(Of BinaryObject)

                                Dim PP As Integer = 1

                                Dim x As Integer
                                For x = 0 To PacketObjectCount - 1
                                    Dim ObjectID As Integer = CVI(Mid(strPacketData, PP, 2))
                                    Dim ObjectLength As Integer = CVL(Mid(strPacketData, PP + 2, 4))

                                    ' Same rule as for plain frames: an oversized object length
                                    ' drops the buffer without raising an event.
                                    If ObjectLength > Len(strPacketData) Then
                                        strReadBuffer = ""
                                        Exit Sub
                                    End If

                                    Dim ObjectData As String = Mid(strPacketData, PP + 6, ObjectLength)

                                    Dim obj As New BinaryObject
                                    obj.ID = ObjectID
                                    obj.Value = ObjectData
                                    objlist.Add(obj)
                                    PP = PP + (6 + ObjectLength)
                                Next

                                ' Event auslösen
                                RaiseEvent OnBinaryPacketReceived(PacketChannel, PacketMainCMD, PacketSubCMD, objlist)

                                ' Noch ein Paket vorhanden?
                                strReadBuffer = Mid(strReadBuffer, 5 + Size + 1)

                                ' Whatever follows the 5 + Size characters of this frame is tried
                                ' as the next frame from L2.
                                If Len(strReadBuffer) > 0 Then
                                    GoTo L2
                                End If
                            End If
                        End If
                        '  Werte nicht komplett übermittelt -> Warten auf die nächsten Daten
                        Exit Sub
                    Else
                        ' A leading character other than Chr(255) empties the buffer.
                        strReadBuffer = ""
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                ' Any parse error, such as Asc on an empty string when a field runs past the data,
                ' resets the buffer, so the next chunk starts fresh.
                strReadBuffer = ""
            End Try
        End Sub

        ''' <summary>
        ''' Encrypts with DES in the provider's default CBC mode and PKCS7 padding, using the
        ''' password bytes as key and the same constant IV that Decrypt uses; the ciphertext bytes
        ''' are mapped back to characters with Encoding.Default so they can be framed like other
        ''' text.
        ''' </summary>
        Private Function Crypt(ByVal Data As String, ByVal Password As String) As String
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider
            With des
                .Key = System.Text.Encoding.Default.GetBytes(Password)
                .IV = System.Text.Encoding.Default.GetBytes("12345678")
            End With
            Dim m As New System.IO.MemoryStream
            Dim cs As New System.Security.Cryptography.CryptoStream(m, des.CreateEncryptor(), Security.Cryptography.CryptoStreamMode.Write)
            Dim cryptData() As Byte

            Dim dataB() As Byte = System.Text.Encoding.Default.GetBytes(Data)
            cs.Write(dataB, 0, dataB.Length)
            ' FlushFinalBlock writes the padded last block; without it the final partial block
            ' would be missing from m.
            cs.FlushFinalBlock()
            cryptData = m.ToArray()
            Crypt = System.Text.Encoding.Default.GetString(cryptData)
            cs.Close()
            des.Clear()
        End Function

        ''' <summary>
        ''' Reverses Crypt with the same key derivation and IV; the ciphertext characters go back to
        ''' bytes through Encoding.Default, so the round trip needs that encoding to map every byte
        ''' value to one character and back.
        ''' </summary>
        Private Function Decrypt(ByVal CryptedData As String, ByVal PassWord As String) As String
            Try
                ' DES-Provider erzeugen
                Dim DESProvider As New System.Security.Cryptography.DESCryptoServiceProvider
                ' Key und IV zum entschlüsseln
                With DESProvider
                    .Key = System.Text.Encoding.Default.GetBytes(PassWord)
                    .IV = System.Text.Encoding.Default.GetBytes("12345678")
                End With
                Dim buffer() As Byte
                ' CryptedData in ByteArray umwandeln
                buffer = System.Text.Encoding.Default.GetBytes(CryptedData)
                ' ByteArray in Stream laden
                Dim cryptSourceStream As New System.IO.MemoryStream(buffer)
                ' Buffer in CryptoStream laden (read)
                Dim cryptStream As New System.Security.Cryptography.CryptoStream(cryptSourceStream, DESProvider.CreateDecryptor(), Security.Cryptography.CryptoStreamMode.Read)
                ' Destination-ByteArray auf Größe von Buffer setzen
                Dim cryptDestination(cryptSourceStream.Length) As Byte
                ' The destination has one more element than the ciphertext, which is enough
                ' because the unpadded plaintext is shorter; i gives the real plaintext length.
                Dim i As Integer
                ' i = Anzahl gelesener Bytes
                i = cryptStream.Read(cryptDestination, 0, cryptDestination.Length)
                ' entschlüsselten Wert zurückgeben
                ' ByteArray cryptDestination von Start byte 0 alle Bytes bis i umwandeln
                Decrypt = System.Text.Encoding.Default.GetString(cryptDestination, 0, i)
                cryptStream.Close()
                DESProvider.Clear()
            Catch ex As Exception
                ' Only the message is kept; DataReceived answers any exception from here by
                ' calling DisConnect.
                Throw New Exception(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Writes the text as-is and adds the markers only for SplitPackets; other protocols,
        ''' including the binary ones, get no framing here.
        ''' </summary>
        Public Sub Send(ByVal Data As String)
            Try
                If MyProtocol = DataProtocol.SplitPackets Then
                    Data = MySplitPacketStart & Data & MySplitPacketEnd
                End If

                SyncLock MyClient.GetStream
                    ' A new StreamWriter per call is flushed but left open, since disposing it
                    ' would also close the NetworkStream; the stream lock keeps concurrent sends
                    ' from interleaving their bytes.
                    Dim encoder As New StreamWriter(MyClient.GetStream(), Encoding.Default)
                    encoder.Write(Data)
                    encoder.Flush()
                End SyncLock
            Catch ex As Exception
                ' A failure, including MyClient being Nothing after a disconnect, only sets State
                ' to None and raises SendError; the TcpClient is not closed here.
                MyState = ConnectionState.None
                RaiseEvent OnDisconnect(DisconnectReason.SendError)
            End Try
        End Sub

        ''' <summary>
        ''' Only BinaryObjectPackets gets the plain frame; every other Protocol value goes to the
        ''' encrypted overload with BinaryPassword.
        ''' </summary>
        Public Sub SendBinaryPacket(ByVal Channel As Byte, ByVal MainCMD As Byte, ByVal SubCMD As Byte, ByVal ObjectList As List(Of BinaryObject))
            If MyProtocol = DataProtocol.BinaryObjectPackets Then
                Try
                    Dim StrSending As String = ""

                    StrSending = Chr(255)

                    StrSending = StrSending & Chr(Channel)
                    StrSending = StrSending & Chr(MainCMD)
                    StrSending = StrSending & Chr(SubCMD)

                    ' The Double counter is converted to UInt32 for MKL; it is incremented after
                    ' each frame is built, even if the write then fails.
                    StrSending = StrSending & MKL(CurBinaryPacketSequenz)
                    StrSending = StrSending & MKI(ObjectList.Count)

                    Dim strObjectData As String = ""

                    Dim x As Integer
                    For x = 0 To ObjectList.Count - 1
                        strObjectData = strObjectData & MKI(ObjectList(x).ID)
                        ' Lengths are character counts, which equal byte counts only while
                        ' Encoding.Default writes one byte per character.
                        strObjectData = strObjectData & MKL(Len(ObjectList(x).Value))
                        strObjectData = strObjectData & ObjectList(x).Value
                    Next

                    ' The data length comes after the object count and before the objects,
                    ' matching the 14-character header DataReceived expects.
                    StrSending = StrSending & MKL(Len(strObjectData))

                    StrSending = StrSending & strObjectData
                    CurBinaryPacketSequenz = CurBinaryPacketSequenz + 1


                    SyncLock MyClient.GetStream
                        Dim encoder As New StreamWriter(MyClient.GetStream(), Encoding.Default)
                        encoder.Write(StrSending)
                        encoder.Flush()
                    End SyncLock
                Catch ex As Exception
                    MyState = ConnectionState.None
                    RaiseEvent OnDisconnect(DisconnectReason.SendError)
                End Try
            Else
                SendBinaryPacket(Channel, MainCMD, SubCMD, ObjectList, BinaryPassword)
            End If
        End Sub
        ''' <summary>
        ''' Builds the same header and object data as the plain frame without its leading Chr(255),
        ''' encrypts them, then frames the result as Chr(255), the ciphertext length and the
        ''' ciphertext.
        ''' </summary>
        Private Sub SendBinaryPacket(ByVal Channel As Byte, ByVal MainCMD As Byte, ByVal SubCMD As Byte, ByVal ObjectList As List(Of BinaryObject), ByVal Password As String)
            Try
                Dim StrSending As String = ""

                StrSending = Chr(255)

                Dim StrCrypt As String = ""

                StrCrypt = StrCrypt & Chr(Channel)
                StrCrypt = StrCrypt & Chr(MainCMD)
                StrCrypt = StrCrypt & Chr(SubCMD)

                StrCrypt = StrCrypt & MKL(CurBinaryPacketSequenz)
                StrCrypt = StrCrypt & MKI(ObjectList.Count)

                Dim strObjectData As String = ""

                Dim x As Integer
                For x = 0 To ObjectList.Count - 1
                    strObjectData = strObjectData & MKI(ObjectList(x).ID)
                    strObjectData = strObjectData & MKL(Len(ObjectList(x).Value))
                    strObjectData = strObjectData & ObjectList(x).Value
                Next

                StrCrypt = StrCrypt & MKL(Len(strObjectData))

                StrCrypt = StrCrypt & strObjectData

                StrCrypt = Crypt(StrCrypt, Password)

                ' Example: a 13-character header plus 8 object characters (21) pads to 24
                ' ciphertext characters, so 1 + 4 + 24 = 29 characters are sent.
                StrSending = StrSending & MKL(Len(StrCrypt))
                StrSending = StrSending & StrCrypt
                CurBinaryPacketSequenz = CurBinaryPacketSequenz + 1

                SyncLock MyClient.GetStream
                    Dim encoder As New StreamWriter(MyClient.GetStream(), Encoding.Default)
                    encoder.Write(StrSending)
                    encoder.Flush()
                End SyncLock

            Catch ex As Exception
                MyState = ConnectionState.None
                RaiseEvent OnDisconnect(DisconnectReason.SendError)
            End Try
        End Sub

        ''' <summary>
        ''' Two big-endian characters holding the low 16 bits; for example, 300 gives Chr(1) &amp;
        ''' Chr(44).
        ''' </summary>
        Private Function MKI(ByVal value As Integer) As String
            Dim strTemp As String
            strTemp = Chr(value \ 256 And 255) & Chr(value And 255)
            MKI = strTemp
        End Function

        ''' <summary>
        ''' Four big-endian characters; for example, 70000 gives the codes 0, 1, 17 and 112.
        ''' </summary>
        Private Function MKL(ByVal value As UInt32) As String
            Dim strTemp As String
            strTemp = Chr(value \ 16777216 And 255) & Chr(value \ 65536 And 255) & Chr(value \ 256 And 255) & Chr(value And 255)
            MKL = strTemp
        End Function

        ''' <summary>
        ''' Inverse of MKL; inputs of one to three characters are left-padded with Chr(0), so a
        ''' field cut short by the buffer end reads as a smaller number, and an empty string makes
        ''' Asc throw; the codes 0, 1, 17 and 112 give 65536 + 4352 + 112 = 70000.
        ''' </summary>
        Private Function CVL(ByVal value As String) As UInt32
            If Len(value) = 1 Then value = Chr(0) & Chr(0) & Chr(0) & value
            If Len(value) = 2 Then value = Chr(0) & Chr(0) & value
            If Len(value) = 3 Then value = Chr(0) & value
            CVL = Asc(Mid(value, 1, 1)) * 16777216 + Asc(Mid(value, 2, 1)) * 65536 + Asc(Mid(value, 3, 1)) * 256 + Asc(Mid(value, 4, 1)) * 1
        End Function

        ''' <summary>
        ''' Inverse of MKI; the codes 1 and 44 give 256 + 44 = 300, and a single character is
        ''' treated as the low byte.
        ''' </summary>
        Private Function CVI(ByVal value As String) As UInt16
            If Len(value) = 1 Then value = Chr(0) & value
            CVI = Asc(Mid(value, 1, 1)) * 256 + Asc(Mid(value, 2, 1)) * 1
        End Function

    End Class
End Class
