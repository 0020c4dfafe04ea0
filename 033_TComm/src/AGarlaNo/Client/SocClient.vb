Imports System.Net
Imports System.Net.Sockets
Imports CR.Bytes

Namespace AGarlaNo.Client
    ''' <summary>
    ''' TCP client for IPAddress and RemotePort (bound to LocalPort when set). With
    ''' CommenceReadOnStartup it reads all the time and hands each read to OnReceiveBytes; without
    ''' it, a send whose buffer awaits a reply reads once right after the send.
    ''' </summary>
    Public MustInherit Class SocClient
        Inherits ASocBase

        Protected _soc As Socket

        Public Property CommenceReadOnStartup As Boolean = True

        Public Sub New(settings As TComSettings.Sock.IClientSettings)
            MyBase.New(settings)
        End Sub

        Protected ReadOnly Property ClientSettings As TComSettings.Sock.IClientSettings
            Get
                Return CType(_settings, TComSettings.Sock.IClientSettings)
            End Get
        End Property

        Public Overrides ReadOnly Property IsConnectedandRunning As Boolean
            Get
                Dim soc = _soc
                Return soc IsNot Nothing AndAlso soc.Connected
            End Get
        End Property

        ''' <summary>
        ''' Opens a new connection, replacing any earlier one, and waits at most TimeoutMS.
        ''' </summary>
        Public Overrides Function Connect() As Boolean
            _isExternalClose = False
            InternalClose()
            Dim soc As New Socket(AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, ProtocolType.Tcp)
            Try
                If ClientSettings.LocalPort > 0 Then soc.Bind(New IPEndPoint(IPAddress.Any, ClientSettings.LocalPort))
                Dim ar As IAsyncResult = soc.BeginConnect(_settings.IPAddress, ClientSettings.RemotePort, Nothing, Nothing)
                If ar.AsyncWaitHandle.WaitOne(GetTimeoutMS(), False) Then
                    soc.EndConnect(ar)
                    _soc = soc
                    LogMe("connected to " & GetRemoteEndpointString(soc))
                    If CommenceReadOnStartup Then StartReceive(soc, AddressOf ReadCallback)
                    Return True
                End If
                soc.Close()
                Handlefail(New BawithSoc() With {.Result = ResultType.Timeout}, "Connect")
            Catch ex As Exception
                soc.Close()
                Logex("Connect", ex)
            End Try
            Return False
        End Function

        Public Overrides Sub Close()
            _isExternalClose = True
            InternalClose()
        End Sub

        Protected Sub InternalClose()
            Dim soc = _soc
            _soc = Nothing
            CloseSocket(soc)
        End Sub

        Protected Overrides Sub OnSocketFailed(soc As Socket)
            If soc Is Nothing OrElse soc Is _soc Then InternalClose()
        End Sub

        ''' <summary>
        ''' Points ba at the open connection; False, logged, when there is none.
        ''' </summary>
        Protected Function SetSocketFromtp(ba As BawithSoc) As Boolean
            Dim soc = _soc
            If soc Is Nothing OrElse Not soc.Connected Then
                LogMe("trying to send when not connected")
                Return False
            End If
            ba.Soc = soc
            Return True
        End Function

        ''' <summary>
        ''' Sends on the open connection. When ba awaits a reply and the client is not reading all
        ''' the time, the reply is read here and returned.
        ''' </summary>
        Public Overrides Function SendBuff(ba As BawithSoc) As BawithSoc
            If Not SetSocketFromtp(ba) Then Return Nothing
            MyBase.SendBuff(ba)
            If ba.Result = ResultType.OK AndAlso ba.awaitreply AndAlso Not CommenceReadOnStartup Then
                Return TryReceiveData(ba.Soc)
            End If
            Return ba
        End Function

        Public Overloads Function SendBuff(ba As ByteAppender, awaitreply As Boolean) As ByteAppender
            Dim bas As New BawithSoc(ba)
            bas.awaitreply = awaitreply
            Return SendBuff(bas)
        End Function

        ''' <summary>
        ''' Reads once from soc, waiting at most TimeoutMS, and hands the bytes to OnReceiveBytes;
        ''' any reply from there is sent back. Returns the bytes read, or Nothing.
        ''' </summary>
        Public Overridable Function TryReceiveData(soc As Socket) As BawithSoc
            Dim ba As New BawithSoc(GetReceiveBufflen())
            ba.Soc = soc
            Try
                Dim ar As IAsyncResult = soc.BeginReceive(ba.Buff, 0, ba.Length, SocketFlags.None, Nothing, Nothing)
                If Not ar.AsyncWaitHandle.WaitOne(GetTimeoutMS(), False) Then
                    ba.Result = ResultType.Timeout
                    Handlefail(ba, "TryReceiveData")
                    Return Nothing
                End If
                If ba.EndReceive(ar) = 0 Then
                    Handlefail(ba, "TryReceiveData")
                    Return Nothing
                End If
                If LogReadandWrite Then LogMe("received " & ba.GetCPlusPlusString)
                Dim reply As BawithSoc = OnReceiveBytes(ba)
                If reply IsNot Nothing Then
                    If reply.Soc Is Nothing Then reply.Soc = soc
                    SendBuff(reply)
                End If
                Return ba
            Catch ex As Exception
                Logex("TryReceiveData", ex, ba)
            End Try
            Return Nothing
        End Function
    End Class
End Namespace
