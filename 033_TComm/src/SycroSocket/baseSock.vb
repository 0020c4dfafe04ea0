' Synchronous TCP sockets built on SockBuff: BaseSock owns one SockBuff in _sb, which Connect or
' BindMe replace with a freshly created socket each time. TryReceiveSendLoop reads into a
' SockBuff, passes it to the overridable HandleReceive and sends back any buffer that method
' returns, repeating while the SockBuff's TryReceive flag stays set. Client opens a new connection
' per call and closes it when done, while Server binds on a background thread, then accepts
' connections one at a time and runs the loop for each before accepting the next. CloseandShutdown
' is the way to stop either side.
Imports DebugSettings
Imports TComSettings
Imports CR.Bytes
Imports ADebug
Imports System.Net.Sockets

Namespace SycroSocket

    Public Class BaseSock
        Protected _settings As TComSettings.SycroSocket.ISettings

        ''' <summary>
        ''' Replaced on every Connect or BindMe; for Server it is the listening socket that Accept
        ''' is called on.
        ''' </summary>
        Private _sb As SockBuff

        ''' <summary>
        ''' sends readresponce to server from inside receiveloop
        ''' </summary>
        ''' <returns></returns>
        Public Property AsyncReceive As Boolean = True

        Public Sub New()
            AlwaysLogRead = False
            AlwaysLogsend = False
        End Sub

        Public Sub Listen(backlog As Integer)
            ' Does nothing before Connect or BindMe has created _sb.
            _sb?.Listen(backlog)
        End Sub

        Public Overridable ReadOnly Property IsConnected As Boolean
            Get

                Return If(_sb?.IsConnected, False)
            End Get
        End Property


        Private Class socendpoit
            Public Soc As System.Net.Sockets.Socket
            Public EndPoint As System.Net.EndPoint
            Public ipadd As System.Net.IPAddress
            Public AddressFamily As System.Net.Sockets.AddressFamily

            ''' <summary>
            ''' Builds the endpoint from settings IPAddress and Port and a new stream TCP socket of
            ''' the family chosen by GetIPVersion; IPAddress must be a literal address since it is
            ''' parsed, not resolved.
            ''' </summary>
            Friend Shared Function GetNewSocEP(parent As BaseSock) As socendpoit
                Dim re As New socendpoit
                With re
                    .ipadd = Sock.IPFunctions.FetchServerIP(parent._settings.IPAddress)
                    .AddressFamily = Sock.IPFunctions.GetaddressFamily(parent.GetIPVersion)
                    .EndPoint = New System.Net.IPEndPoint(.ipadd, parent._settings.Port)
                    .Soc = New System.Net.Sockets.Socket(.AddressFamily, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
                End With
                Return re
            End Function

        End Class

        Public Function Connect() As Boolean
            Dim soep As socendpoit = socendpoit.GetNewSocEP(Me)
            Dim soc = soep.Soc
            ' _sb is replaced before connecting, so OnConnectfail and later GetSoc calls see this
            ' socket even when the connect fails.
            _sb = GetNewSetSocket(soc)
            Try

                soc.Connect(soep.EndPoint)
                DebugWrite("Socket connected to " + soc.RemoteEndPoint.ToString())
                Return True
            Catch ae As ArgumentNullException
                DebugWrite("ArgumentNullException : " & ae.ToString())
                OnConnectfail(ae, _sb)
            Catch se As SocketException
                DebugBase.Current?.WriteEX("SocketException", se)
                OnConnectfail(se, _sb)
            Catch ex As Exception
                DebugBase.Current?.WriteEX("connect", ex)
                OnConnectfail(ex, _sb)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Binds without listening; Listen is called separately. After a failed bind _sb already
        ''' holds the new, unbound socket.
        ''' </summary>
        Protected Function BindMe() As Boolean
            Try
                Dim soep As socendpoit = socendpoit.GetNewSocEP(Me)
                With soep
                    DebugWrite("Trying bind on " + .ipadd.ToString + " " + .AddressFamily.ToString())
                    _sb = GetNewSetSocket(.Soc)
                    .Soc.Bind(soep.EndPoint)
                    DebugWrite("Bind  OK " + soep.ipadd.ToString + " " + soep.AddressFamily.ToString())
                End With
                Return True
            Catch ex As Exception
                DebugBase.Current?.WriteEX("", ex)
            End Try
            Return False
        End Function


        Public Property AlwaysLogRead As Boolean
        Public Property AlwaysLogsend As Boolean

        ''' <summary>
        ''' Hook for connect or loop failures; the base does nothing, and Client closes the socket.
        ''' </summary>
        Protected Overridable Sub OnConnectfail(ex As System.Exception, sb As SockBuff)

        End Sub

        Public Function Accept() As SockBuff
            Return _sb.Accept(Me)
        End Function

        ''' <summary>
        ''' Override to use a SockBuff subclass; both GetNewSetSocket overloads create sockets
        ''' through it.
        ''' </summary>
        Public Overridable Function GetNewSocket() As SockBuff
            Return New SockBuff(Me)
        End Function

        Protected Function GetNewSetSocket(soc As Net.Sockets.Socket) As SockBuff
            Dim s As SockBuff = GetNewSocket()
            s.SetSock(soc)
            Return s
        End Function

        Protected Function GetSoc() As SockBuff
            Return _sb
        End Function

        Protected Function GetNewSetSocket(sb As SockBuff) As SockBuff
            Dim s As SockBuff = GetNewSocket()
            s.SetSock(sb)
            Return s
        End Function


        Public Overridable Sub Init(settings As TComSettings.SycroSocket.ISettings)
            _settings = settings
        End Sub

        Protected Overridable ReadOnly Property GetIPVersion As Sock.IPVersion
            Get
                Return Sock.IPVersion.Version4
            End Get
        End Property


        ''' <summary>
        ''' Called after each receive; returning a buffer makes the loop send it as the reply, while
        ''' the base returns Nothing so nothing is sent.
        ''' </summary>
        Public Overridable Function HandleReceive(sb As SockBuff) As ByteAppender
            Return Nothing
        End Function

        Public Sub DebugWrite(msg As String)
            DebugBase.Current?.DebugWrite(_settings.Name + " " + msg)
        End Sub

        Public Sub writeEX(ex As Exception)
            DebugBase.Current?.WriteEX(_settings.Name, ex)
        End Sub

        Private Function GrtMeifreceiveLog() As Object

        End Function

        ''' <summary>
        ''' Holds the last reply sent by TryReceiveSendLoop, for LoglastSend.
        ''' </summary>
        Public _lastSend As ByteAppender


        Friend Sub LoglastSend()
            If _lastSend IsNot Nothing Then
                DebugWrite("last send was" & _lastSend.GetCPlusPlusString)
            Else
                DebugWrite("last send was nothing")
            End If
        End Sub

        ''' <summary>
        ''' Runs until sb.TryReceive is cleared, which must happen in HandleReceive or inside
        ''' SockBuff since the loop itself only sets it. Receivbuffen -1 is replaced by settings
        ''' Receivebuflen on the first pass and kept afterwards.
        ''' </summary>
        Protected Overridable Sub TryReceiveSendLoop(Of t As {ByteAppender, New})(sb As SockBuff, Optional Receivbuffen As Integer = -1)


            sb.TryReceive = True
            While sb.TryReceive
                If Receivbuffen = -1 Then
                    Receivbuffen = _settings.Receivebuflen
                End If
                If AsyncReceive Then
                    sb.ReceiveAsync(Of t)(Receivbuffen)
                Else
                    sb.Receive(Of t)(Receivbuffen)
                End If
                Dim ba = HandleReceive(sb)
                If ba IsNot Nothing Then
                    ' Clears the received data before sending the reply.
                    sb.ClearBuff()
                    _lastSend = ba

                    sb.Send(ba)

                End If
            End While
        End Sub

        ''' <summary>
        ''' Shuts down both directions before closing; does nothing if no socket was ever created.
        ''' </summary>
        Public Overridable Sub CloseandShutdown()
            If _sb IsNot Nothing Then
                _sb.Shutdown(System.Net.Sockets.SocketShutdown.Both)
                _sb.Close()
            End If
        End Sub

    End Class

    Public Class Client
        Inherits BaseSock

        ''' <summary>
        ''' Each call connects, sends once and closes, without reading a reply; a failed connect
        ''' sends nothing.
        ''' </summary>
        Public Sub Send(ba As ByteAppender)

            If Connect() Then
                Dim sb As SockBuff = GetSoc()

                Try

                    sb.Send(ba)
                Catch ex As Exception
                    DebugBase.Current?.WriteEX("", ex)
                End Try
                sb.Shutdown(System.Net.Sockets.SocketShutdown.Both)
                sb.Close()
            End If
        End Sub

        ''' <summary>
        ''' Sends ba, then stays in the receive loop on the same connection until TryReceive is
        ''' cleared, and closes through AfterSocketNormalClose.
        ''' </summary>
        Public Sub SendReceive(Of t As {ByteAppender, New})(ba As t)
            If Connect() Then
                Dim sb As SockBuff = GetSoc()
                With sb
                    Try

                        .Send(ba)
                        MyBase.TryReceiveSendLoop(Of t)(sb)
                        DebugBase.Current?.DebugWrite("closing socket after tryreceive loop" & sb.ToString)
                        AfterSocketNormalClose()

                    Catch ex As Exception
                        DebugBase.Current?.WriteEX("", ex)
                        OnConnectfail(ex, sb)
                    End Try
                End With
            End If
        End Sub

        ''' <summary>
        ''' Closing here means a failed Connect or SendReceive leaves no open socket.
        ''' </summary>
        Protected Overrides Sub OnConnectfail(ex As Exception, sb As SockBuff)
            MyBase.OnConnectfail(ex, sb)
            MyBase.CloseandShutdown()
        End Sub

        ''' <summary>
        ''' Reads from the current socket without connecting; returns the SockBuff, or Nothing if
        ''' the receive throws.
        ''' </summary>
        Public Function Receive(Of t As {ByteAppender, New})(Optional receivbuflen As Integer = -1) As SockBuff
            If receivbuflen = -1 Then
                receivbuflen = _settings.Receivebuflen
            End If
            Dim sb = GetSoc()
            With sb
                Try
                    .Receive(Of t)(receivbuflen)
                    Return sb
                Catch ex As Exception
                    DebugBase.Current?.WriteEX("", ex)
                End Try
            End With
        End Function

        Protected Overridable Sub AfterSocketNormalClose()
            CloseandShutdown()
        End Sub

    End Class

    Public Class Server
        Inherits BaseSock

        ''' <summary>
        ''' Returns at once; binding, listening and accepting run on a new thread until
        ''' CloseandShutdown.
        ''' </summary>
        Public Sub ConnectandStart()
            Dim r = New Threading.Thread(Sub()
                                             ConnectListen()
                                         End Sub)
            r.Start()
        End Sub

        Private _th As System.Threading.Thread

        Private _ListeningSocOK As Boolean

        ''' <summary>
        ''' Reports whether the listening socket is bound and the accept loop is meant to run, not
        ''' whether a peer is connected.
        ''' </summary>
        Public Overrides ReadOnly Property IsConnected As Boolean
            Get
                Return _ListeningSocOK
            End Get
        End Property

        Private Function ConnectListen() As Boolean
            _ListeningSocOK = BindMe()
            Dim snd As SockBuff
            snd = Nothing
            If _ListeningSocOK Then

                While True
                    If _ListeningSocOK = False Then Exit While
                    DebugBase.Current?.DebugWrite("listening " & GetSoc().ToString)
                    ' Listen is called again before each Accept with a backlog of 100.
                    [Listen](100)
                    Try
                        snd = Accept()
                        ' Each accepted connection is served to the end of its loop before the
                        ' next Accept, so clients are handled one at a time.
                        MyBase.TryReceiveSendLoop(Of ByteAppender)(snd)
                        AfterTryReceiveSendLoop(snd)
                        DebugBase.Current?.DebugWrite("closing socket at end of TryReceiveSendLoop " & snd.ToString)
                    Catch ex As Exception
                        DebugBase.Current?.WriteEX("", ex)
                        OnConnectfail(ex, snd)
                        ' If Accept throws after CloseandShutdown has cleared the flag, this check
                        ' ends the loop instead of listening again.
                        If _ListeningSocOK = False Then Exit While
                    End Try
                End While
            End If

            Return False
        End Function

        Public Overrides Sub CloseandShutdown()
            If _ListeningSocOK = True Then
                ' Clearing the flag before closing lets the accept loop see it when the blocked
                ' Accept returns with an exception.
                _ListeningSocOK = False
                Dim soc = GetSoc()

                soc?.CloseAlways()
                _ListeningSocOK = False
            End If
        End Sub

        Protected Overridable Sub AfterTryReceiveSendLoop(sb As SockBuff)

        End Sub

    End Class

End Namespace
