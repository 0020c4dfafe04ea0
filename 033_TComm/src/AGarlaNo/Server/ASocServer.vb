Imports System.Net
Imports System.Net.Sockets

Namespace AGarlaNo.Server
    ''' <summary>
    ''' TCP server: Connect binds the settings' IPAddress (any address when empty) and
    ''' ListeningPort, then accepts clients and reads from each through the shared receive loop.
    ''' Close stops listening and closes every client.
    ''' </summary>
    Public MustInherit Class ASocServer
        Inherits ASocBase

        Protected _listener As Socket
        Private _running As Boolean
        Private ReadOnly _clients As New List(Of Socket)

        Protected Sub New(settings As TComSettings.Sock.IServerSettings)
            MyBase.New(settings)
        End Sub

        Public Overrides ReadOnly Property IsConnectedandRunning As Boolean
            Get
                Return _running
            End Get
        End Property

        Public Overrides Function Connect() As Boolean
            If _running Then Return True
            _isExternalClose = False
            Try
                Dim ip As IPAddress = IPAddress.Any
                If Not String.IsNullOrEmpty(_settings.IPAddress) Then ip = IPAddress.Parse(_settings.IPAddress)
                Dim port As Integer = CType(_settings, TComSettings.Sock.IServerSettings).ListeningPort
                _listener = New Socket(ip.AddressFamily, Net.Sockets.SocketType.Stream, ProtocolType.Tcp)
                _listener.Bind(New IPEndPoint(ip, port))
                _listener.Listen(100)
                _running = True
                LogMe("listening on " & _listener.LocalEndPoint.ToString())
                _listener.BeginAccept(AddressOf OnConnectRequest, _listener)
                Return True
            Catch ex As Exception
                Logex("Connect", ex)
                _running = False
                _listener?.Close()
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Accepts one client, starts reading from it and waits for the next.
        ''' </summary>
        Public Overridable Sub OnConnectRequest(ar As IAsyncResult)
            Dim listener As Socket = CType(ar.AsyncState, Socket)
            Try
                Dim soc As Socket = listener.EndAccept(ar)
                LogMe("End Accept " & GetRemoteEndpointString(soc))
                StartReceive(soc, AddressOf ReadCallback)
            Catch ex As Exception
                Logex("OnConnectRequest", ex, Nothing)
            End Try
            ' The accept is re-armed whether or not this connection was set up.
            Try
                listener.BeginAccept(AddressOf OnConnectRequest, _listener)
            Catch ex As Exception
                Logex("OnConnectRequest", ex, Nothing)
            End Try
        End Sub

        Protected Overrides Sub StartReceive(soc As Socket, cb As AsyncCallback)
            SyncLock _clients
                If Not _clients.Contains(soc) Then _clients.Add(soc)
            End SyncLock
            MyBase.StartReceive(soc, cb)
        End Sub

        ''' <summary>
        ''' A failed client is closed and dropped; the listener keeps running.
        ''' </summary>
        Protected Overrides Sub OnSocketFailed(soc As Socket)
            If soc Is Nothing Then Return
            SyncLock _clients
                _clients.Remove(soc)
            End SyncLock
            CloseSocket(soc)
        End Sub

        Public Overrides Sub Close()
            _isExternalClose = True
            _running = False
            Try
                _listener?.Close()
            Catch ex As Exception
            End Try
            Dim lst As List(Of Socket)
            SyncLock _clients
                lst = New List(Of Socket)(_clients)
                _clients.Clear()
            End SyncLock
            For Each soc In lst
                CloseSocket(soc)
            Next
            LogMe("closed")
        End Sub
    End Class
End Namespace
