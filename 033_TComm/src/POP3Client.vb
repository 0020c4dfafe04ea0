Imports System.Net.Sockets
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
''' <summary>
''' Speaks POP3 over a single TCP connection, optionally wrapped in TLS. Connect must succeed before
''' the command methods are used. Each command method returns Nothing or False when the socket is
''' not connected. Every read and write picks SslStream or the raw Stream from UseSSSL.
''' </summary>
Public Class POP3Client

    ''' <summary>
    ''' Raw socket stream. Reads and writes use it directly when UseSSSL is off; otherwise it sits
    ''' underneath SslStream.
    ''' </summary>
    Private Stream As NetworkStream
    Private SslStream As SslStream
    ''' <summary>
    ''' Set to True once Disconnect has disposed SslStream.
    ''' </summary>
    Private SslStreamDisposed As Boolean = False
    ''' <summary>
    ''' Status line from the last CheckResponse or Statistics call, so the server's error text can
    ''' be read after a False result.
    ''' </summary>
    Public LastLineRead As String = Nothing
    Protected _settings As IPopConnection
    Protected _con As TcpClient
    ''' <summary>
    ''' When True, every command sent and every status line received goes to the debug log, with the
    ''' password masked.
    ''' </summary>
    Public LogHandShake As Boolean = False
    ''' <summary>
    ''' Lets ValidateServerCertificate log a certificate problem only once per instance, however
    ''' often it runs.
    ''' </summary>
    Private _CertificteErrorLogged As Boolean = False
    Public LogConnection As Boolean = True

    Public Sub New(settings As IPopConnection)
        _settings = settings
    End Sub

    Public Property Settings As IPopConnection
        Get
            Return _settings
        End Get
        Set(value As IPopConnection)
            _settings = value
        End Set
    End Property

    Public ReadOnly Property Name As String
        Get
            Return _settings.Name
        End Get
    End Property

    ''' <summary>
    ''' Creates a fresh TcpClient on each call, with send and receive timeouts from settings, so
    ''' blocking reads on its stream throw instead of hanging when the server goes silent. Connect
    ''' errors are logged and swallowed; the caller sees False through Connected.
    ''' </summary>
    Private Function ConnectTCPIP() As Boolean
        _con = New TcpClient()
        _con.SendTimeout = _settings.TimeoutMS
        _con.ReceiveTimeout = _settings.TimeoutMS
        Try
            _con.Connect(_settings.HostNameIP, _settings.InPort)
        Catch ex As Exception
            ADebug.DebugBase.Current?.WriteEX("", ex)
        End Try
        Return _con.Connected
    End Function

    ''' <summary>
    ''' Installed only when IgnoreInvalidCertificate is set. It returns True in every case, so the
    ''' TLS handshake goes on despite policy errors, which are logged at most once per instance.
    ''' </summary>
    Private Function ValidateServerCertificate(sender As Object, certificate As X509Certificate, chain As X509Chain, policyErrors As SslPolicyErrors) As Boolean
        If policyErrors = SslPolicyErrors.None Then
            Return True
        End If
        If Not _CertificteErrorLogged Then
            ADebug.DebugBase.Current?.DebugWrite("Certificate error: {0}" + policyErrors.ToString())
            _CertificteErrorLogged = True
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens the socket stream. With UseSSSL it wraps the stream in SslStream and runs the client
    ''' handshake against HostNameIP, which must match the certificate name unless the lenient
    ''' callback is in place. Any failure disposes the raw stream and returns False.
    ''' </summary>
    Private Function getmystream() As Boolean
        Try
            Stream = _con.GetStream()
            If _settings.UseSSSL Then
                If _settings.IgnoreInvalidCertificate Then
                    SslStream = New SslStream(Stream, False, New RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate), Nothing)
                Else
                    SslStream = New SslStream(Stream)
                End If
                SslStream.AuthenticateAsClient(_settings.HostNameIP)
            End If
            Return True
        Catch ex As Exception
            If Stream IsNot Nothing Then
                Stream.Dispose()
            End If
            ADebug.DebugBase.Current?.WriteEX("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The order is required: the greeting must read "+OK" before USER is sent, and PASS goes out
    ''' only after USER is accepted. An empty password skips PASS, so login ends after USER.
    ''' Failures before the stream opens only close the socket; later ones go through Disconnect,
    ''' which also sends QUIT.
    ''' </summary>
    Public Function Connect() As Boolean
        If Not ConnectTCPIP() Then
            _con.Close()
            Return False
        End If
        If Not getmystream() Then
            _con.Close()
            Return False
        End If
        If Not CheckResponse(FunctionName.Connect) Then
            Disconnect()
            Return False
        End If
        Submit("USER " & _settings.Username & vbCrLf)
        If Not CheckResponse(FunctionName.Connect) Then
            Disconnect()
            Return False
        End If
        If Len(_settings.Password) <> 0 Then
            Submit("PASS " & _settings.Password & vbCrLf)
            If Not CheckResponse(FunctionName.Connect) Then
                Disconnect()
                Return False
            End If
        End If
        If LogConnection Then
            ADebug.DebugBase.Current?.DebugWrite(_settings.Name & " Connected")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads one status line and accepts it only when it starts with "+OK". A "-ERR ..." line or
    ''' Nothing from a failed read both give False. fn only labels log lines, and List replies are
    ''' kept out of the handshake log.
    ''' </summary>
    Protected Function CheckResponse(fn As FunctionName) As Boolean
        If Not IsConnected() Then
            Return False
        End If
        LastLineRead = Response(FunctionName.CheckResponse)
        If LogHandShake And Not fn = FunctionName.List Then
            ADebug.DebugBase.Current?.DebugWrite("recd: " & LastLineRead)
        End If
        If Left(LastLineRead, 3) <> "+OK" Then
            ADebug.DebugBase.Current?.DebugWrite(fn.ToString() & " Check response error " & LastLineRead)
            Return False
        End If
        Return True
    End Function

    Public Function IsConnected() As Boolean
        If _con IsNot Nothing Then
            Return _con.Connected
        End If
        Return False
    End Function

    ''' <summary>
    ''' When dataSize is above 1, it blocks until exactly dataSize bytes arrive, looping because one
    ''' Read may return fewer. Otherwise it reads byte by byte up to and including the LF, so the
    ''' line keeps its CRLF. End of stream or an exception returns Nothing; text is decoded as
    ''' ASCII.
    ''' </summary>
    Private Function Response(fn As FunctionName, Optional dataSize As Integer = 1) As String
        Dim bytesRead As Integer = 0
        Try
            Dim enc As New ASCIIEncoding()
            Dim buffer() As Byte
            If dataSize > 1 Then
                ReDim buffer(dataSize - 1)
                Dim remaining As Integer = dataSize
                ' For example, dataSize 1000 with reads of 600 then 400 gives bytesRead 600 and
                ' remaining 400, then bytesRead 1000, which ends the loop.
                While bytesRead < dataSize
                    Dim readNow As Integer
                    If _settings.UseSSSL Then
                        readNow = SslStream.Read(buffer, bytesRead, remaining)
                    Else
                        readNow = Stream.Read(buffer, bytesRead, remaining)
                    End If
                    If readNow = 0 Then
                        Return Nothing
                    End If
                    bytesRead += readNow
                    remaining -= readNow
                End While
            Else
                ' Line mode starts with 256 slots and grows by 256 when full. After 256 bytes with
                ' no LF, bytesRead 256 exceeds UBound 255, so the buffer grows to indices 0..511.
                ReDim buffer(255)
                Do
                    Dim nextByte As Integer
                    If _settings.UseSSSL Then
                        nextByte = SslStream.ReadByte()
                    Else
                        nextByte = Stream.ReadByte()
                    End If
                    If nextByte = -1 Then
                        Return Nothing
                    End If
                    buffer(bytesRead) = CByte(nextByte)
                    bytesRead += 1
                    If buffer(bytesRead - 1) = 10 Then
                        Exit Do
                    End If
                    If bytesRead > UBound(buffer) Then
                        ReDim Preserve buffer(bytesRead + 255)
                    End If
                Loop
            End If
            Return enc.GetString(buffer, 0, bytesRead)
        Catch ex As Exception
            ADebug.DebugBase.Current?.WriteEX("", ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends the text as ASCII through the same stream choice as Response; callers must append the
    ''' CRLF themselves. Write errors are only logged, so the following read is what reveals a
    ''' broken link.
    ''' </summary>
    Public Sub Submit(message As String)
        Try
            If LogHandShake Then
                ' Keeps the password out of the debug log.
                If message.StartsWith("PASS") Then
                    ADebug.DebugBase.Current?.DebugWrite("sent: PASS ****")
                Else
                    ADebug.DebugBase.Current?.DebugWrite("sent: " & message)
                End If
            End If
            Dim data() As Byte = New ASCIIEncoding().GetBytes(message)
            If _settings.UseSSSL Then
                SslStream.Write(data, 0, data.Length)
            Else
                Stream.Write(data, 0, data.Length)
            End If
        Catch ex As Exception
            ADebug.DebugBase.Current?.WriteEX("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends QUIT only while still connected. Whatever happens there, Finally disposes the TLS
    ''' stream and closes the socket, so Connect must run again before any further command.
    ''' </summary>
    Public Sub Disconnect()
        Try
            If IsConnected() Then
                Submit("QUIT" & vbCrLf)
                CheckResponse(FunctionName.Disconnect)
            End If
        Catch ex As Exception
        Finally
            If _settings.UseSSSL Then
                SslStream.Dispose()
                SslStreamDisposed = True
            End If
            _con.Close()
            If LogConnection Then
                ADebug.DebugBase.Current?.DebugWrite(_settings.Name & " disconnected")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Parses a "+OK count size" reply into {message count, total size}. For example, "+OK 3 1200"
    ''' plus CRLF gives {3, 1200}, because Integer.Parse accepts the trailing CRLF as white space.
    ''' Unlike the other commands, a non-OK reply throws POP3Exception.
    ''' </summary>
    Public Function Statistics() As Integer()
        If Not IsConnected() Then
            Return Nothing
        End If
        Submit("STAT" & vbCrLf)
        LastLineRead = Response(FunctionName.Header)
        If Left(LastLineRead, 3) <> "+OK" Then
            Throw New POP3Exception(LastLineRead)
        End If
        Dim parts() As String = Split(LastLineRead, " ")
        Return New Integer() {Integer.Parse(parts(1)), Integer.Parse(parts(2))}
    End Function

    ''' <summary>
    ''' After the "+OK" status, each "id size" line becomes an unretrieved POP3Message, until the
    ''' lone "." terminator. A failed read returns Nothing rather than a partial list.
    ''' </summary>
    Public Function List() As List(Of POP3Message)
        If Not IsConnected() Then
            Return Nothing
        End If
        Submit("LIST" & vbCrLf)
        If Not CheckResponse(FunctionName.List) Then
            Return Nothing
        End If
        Dim messages As New List(Of POP3Message)
        Do
            Dim line As String = Response(FunctionName.List)
            If line Is Nothing Then
                Return Nothing
            End If
            If line = "." & vbCrLf Then
                Exit Do
            End If
            Dim msg As New POP3Message()
            Dim parts() As String = Split(line, " ")
            msg.MailID = Integer.Parse(parts(0))
            msg.ByteCount = Integer.Parse(parts(1))
            msg.Retrieved = False
            messages.Add(msg)
        Loop
        Return messages
    End Function

    ''' <summary>
    ''' TOP fetches the headers plus BodyLines lines of the body. The passed message is changed in
    ''' place and also returned. Its Message is rebuilt from the lines with their CRLFs kept, and
    ''' one leading period is dropped from each stuffed line.
    ''' </summary>
    Public Function GetHeader(ByRef msg As POP3Message, Optional BodyLines As Integer = 0) As POP3Message
        If Not IsConnected() Then
            Return Nothing
        End If
        Submit("TOP " & msg.MailID.ToString() & " " & BodyLines.ToString() & vbCrLf)
        If Not CheckResponse(FunctionName.Header) Then
            Return Nothing
        End If
        msg.Message = Nothing
        Do
            Dim line As String = Response(FunctionName.Header)
            If line Is Nothing Then
                Return Nothing
            End If
            If line = "." & vbCrLf Then
                Exit Do
            End If
            If line.StartsWith(".") Then
                line = line.Substring(1)
            End If
            msg.Message &= line
        Loop
        Return msg
    End Function

    ''' <summary>
    ''' First reads ByteCount bytes in one block, sized by what LIST reported, then appends further
    ''' lines until the lone "." line.
    ''' </summary>
    Public Function Retrieve(ByRef msg As POP3Message) As POP3Message
        If Not IsConnected() Then
            Return Nothing
        End If
        Submit("RETR " & msg.MailID.ToString() & vbCrLf)
        If Not CheckResponse(FunctionName.Retrieve) Then
            Return Nothing
        End If
        msg.Message = Response(FunctionName.Retrieve, msg.ByteCount)
        If msg.Message Is Nothing Then
            Return Nothing
        End If
        Do
            Dim line As String = Response(FunctionName.Retrieve)
            If line Is Nothing Then
                Return Nothing
            End If
            If line = "." & vbCrLf Then
                Exit Do
            End If
            msg.Message &= line
        Loop
        ' A line that starts with a period comes with one more period (RFC 1939), which is removed.
        msg.Message = msg.Message.Replace(vbCrLf & "..", vbCrLf & ".")
        ' ByteCount now holds the character length of the unstuffed text rather than the size LIST
        ' reported.
        msg.ByteCount = Len(msg.Message)
        Return msg
    End Function

    ''' <summary>
    ''' DELE only marks the message; the server removes it when the session ends with QUIT, and
    ''' Reset can clear the mark before then.
    ''' </summary>
    Public Function Delete(msgHdr As POP3Message) As Boolean
        If Not IsConnected() Then
            Return False
        End If
        Submit("DELE " & msgHdr.MailID.ToString() & vbCrLf)
        Return CheckResponse(FunctionName.Delete)
    End Function

    ''' <summary>
    ''' RSET clears the deletion marks made in this session; the reply's outcome is not passed back
    ''' to the caller.
    ''' </summary>
    Public Sub Reset()
        If IsConnected() Then
            Submit("RSET" & vbCrLf)
            CheckResponse(FunctionName.Reset)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the session alive; returns True when the server answers "+OK".
    ''' </summary>
    Public Function NOOP() As Boolean
        If Not IsConnected() Then
            Return False
        End If
        Submit("NOOP" & vbCrLf)
        Return CheckResponse(FunctionName.NOOP)
    End Function

    ''' <summary>
    ''' Labels log lines with the operation that read the status; the values have no protocol
    ''' meaning.
    ''' </summary>
    Protected Enum FunctionName
        Connect = 0
        Retrieve = 1
        Delete = 2
        List = 3
        Header = 4
        Disconnect = 5
        Reset = 6
        NOOP = 7
        CheckResponse = 8
        Statistics = 9
    End Enum

End Class

''' <summary>
''' Holds one message's server id, size and text, filled in by List, GetHeader and Retrieve.
''' </summary>
Public Class POP3Message

    Private _MailID As Integer
    Private _ByteCount As Integer
    Private _Retrieved As Boolean
    Private _Message As String

    Public Sub New()
        MailID = 0
        ByteCount = 0
        Retrieved = False
        Message = Nothing
    End Sub

    Public Property MailID As Integer
        Get
            Return _MailID
        End Get
        Set(value As Integer)
            _MailID = value
        End Set
    End Property

    Public Property ByteCount As Integer
        Get
            Return _ByteCount
        End Get
        Set(value As Integer)
            _ByteCount = value
        End Set
    End Property

    Public Property Retrieved As Boolean
        Get
            Return _Retrieved
        End Get
        Set(value As Boolean)
            _Retrieved = value
        End Set
    End Property

    Public Property Message As String
        Get
            Return _Message
        End Get
        Set(value As String)
            _Message = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Message
    End Function

    ''' <summary>
    ''' Copies all four fields from this instance onto p3, overwriting what p3 held.
    ''' </summary>
    Public Sub CopyFromMe(p3 As POP3Message)
        p3.MailID = MailID
        p3.ByteCount = ByteCount
        p3.Retrieved = Retrieved
        p3.Message = Message
    End Sub

End Class

''' <summary>
''' Thrown by Statistics when the STAT reply is not "+OK", with the server's line as the message.
''' </summary>
Public Class POP3Exception
    Inherits ApplicationException

    Public Sub New(str As String)
        MyBase.New(str)
    End Sub

End Class
