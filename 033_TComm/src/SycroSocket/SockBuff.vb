' Pairs a Socket with a ByteAppender buffer and performs blocking and time-limited sends and
' receives on it. SetSock attaches a socket first. Send methods write the current buffer, and
' receive methods replace it with a new buffer of the requested length. Every send and receive
' stores its count in BytesReadorwritten, which CutDataFromBytesRead then uses to trim a received
' buffer. An optional parent BaseSock gates debug logging through its AlwaysLogsend and
' AlwaysLogRead flags. It also keeps the last buffer sent by Send, which it logs when a
' ReceiveAsync times out.
Imports CR.Bytes
Imports System.Net.Sockets
Imports TComm.Common
Imports TComSettings.Common
Imports TComm.Sock
Imports System.Threading
Imports TComSettings.Comm

Namespace SycroSocket
''' <summary>
'''holds a socket and a buffer for reading or writing
''' </summary>
Public Class SockBuff
    ''' <summary>
    ''' Current buffer. Each Receive and ReceiveAsync replaces it, as does Send when a buffer is
    ''' passed, and ClearBuff sets it to Nothing.
    ''' </summary>
    Public ba As ByteAppender
    Protected _soc As Socket
    ''' <summary>
    ''' Will hold result of socket send or receive
    ''' </summary>
    ''' <remarks></remarks>
    Public BytesReadorwritten As Integer
    ''' <summary>
    ''' Optional. When Nothing, sends are not recorded and no debug logging happens.
    ''' </summary>
    Private _baseParent As BaseSock
    Private _TryReceive As Boolean
    Public Sub New(ba As ByteAppender, basesock As BaseSock)
        Me.ba = ba
        _baseParent = basesock
    End Sub
    Public Sub New(basesock As BaseSock)
        _baseParent = basesock
    End Sub
    Public Sub SetSock(soc As Socket)
        _soc = soc
    End Sub

    ''' <summary>
    ''' Shares the same Socket object as sb, so shutting it down through either instance affects
    ''' both; Close clears only this instance's field.
    ''' </summary>
    Public Sub SetSock(sb As SockBuff)
        _soc = sb._soc
    End Sub

    ''' <summary>
    ''' just client? remote Ip of remote socket
    ''' </summary>
    Public ReadOnly Property RemoteIpAddress As String
        Get
            Return [Sock].IPFunctions.GetRemoteIPAddress(_soc)
        End Get
    End Property
    Public ReadOnly Property IsConnected As Boolean
        Get
            ' False when no socket is attached.
            Return If(_soc?.Connected, False)
        End Get
    End Property
    ''' <summary>
    ''' Blocks until a connection arrives on this bound, listening socket, then wraps the accepted
    ''' socket in a fresh SockBuff from the parent's factory.
    ''' </summary>
    Public Overridable Function Accept(parent As BaseSock) As SockBuff
        Dim sb As SockBuff = parent.GetNewSocket()
        sb.SetSock(_soc.Accept)
        Return sb
    End Function
    Public Sub Listen(backlog As Integer)
        _soc?.Listen(backlog)
    End Sub
    Public ReadOnly Property IsBound As Boolean
        Get
            ' If reading IsBound throws, the exception is swallowed and the property returns its
            ' default, False.
            If _soc Is Nothing = False Then
                Try

                    IsBound = _soc.IsBound
                Catch ex As Exception

                End Try
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Requires ba to be set already, for example by the constructor that takes a buffer.
    ''' </summary>
    Public Sub CreateBuff(len As Integer)
        ba.CreateMyBuff(len)
    End Sub
    Public Property TryReceive As Boolean
        Get
            Return _TryReceive
        End Get
        Set(value As Boolean)
            _TryReceive = value
        End Set
    End Property

    Public Sub CutDataFromBytesRead()
        ' Skipped when nothing was read or no buffer exists, so a zero-byte receive leaves the
        ' buffer at its created length.
        If BytesReadorwritten > 0 AndAlso ba Is Nothing = False Then

            ba.Cut(BytesReadorwritten)
        End If
    End Sub


    ''' <summary>
    ''' Blocking send of the whole Buff. The buffer is then recorded on the parent so a later
    ''' ReceiveAsync timeout can log what was last sent.
    ''' </summary>
    Public Sub Send(Optional ba As ByteAppender = Nothing)
        If ba Is Nothing = False Then

            Me.ba = ba

        End If
        BytesReadorwritten = _soc.Send(Me.ba.Buff)
        If Me._baseParent IsNot Nothing Then
            Me._baseParent._lastSend = Me.ba
            If _baseParent.AlwaysLogsend = True Then
                CType(ADebug.DebugBase.Current, DebugSettings.IDebugBase)?.DebugWrite("send " & BytesReadorwritten & " " & Me.ba.GetCPlusPlusString)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sends Length bytes from offset 0 and waits at most 10000 ms. It throws on timeout or when
    ''' zero bytes are written, and returns 0 only if BeginSend yields no result. Unlike Send, it
    ''' does not record the buffer on the parent.
    ''' </summary>
    Protected Overridable Function SendAsync(Optional ba As ByteAppender = Nothing) As Integer
        If ba Is Nothing = False Then

            Me.ba = ba
        End If
        Dim ar As IAsyncResult = _soc.BeginSend(Me.ba.Buff, 0, Me.ba.Length, SocketFlags.None, Nothing, Nothing)

        If ar Is Nothing Then
            Return 0
        Else
            If ar.AsyncWaitHandle.WaitOne(10000, False) Then
                BytesReadorwritten = _soc.EndSend(ar)
                If BytesReadorwritten = 0 Then

                    Throw New Exception("zero bytes written")
                End If
                If Me._baseParent IsNot Nothing Then
                    If _baseParent.AlwaysLogsend = True Then
                        CType(ADebug.DebugBase.Current, DebugSettings.IDebugBase)?.DebugWrite("sendasync " & BytesReadorwritten & " " & Me.ba.GetCPlusPlusString)
                    End If
                End If

                Return BytesReadorwritten
            Else
                Throw New Exception("Timeout on send")
            End If
        End If

    End Function


    ''' <summary>
    ''' Creates a new buffer of type t and len bytes, then waits at most 10000 ms for data. On
    ''' success it trims the buffer to the count and returns it. A zero-byte receive falls through
    ''' to return 0, and a timeout logs the parent's last send and throws.
    ''' </summary>
    Public Overridable Function ReceiveAsync(Of t As {New, ByteAppender})(len As Integer) As Integer
        ba = New t
        ba.CreateMyBuff(len)
        Dim ar As IAsyncResult = _soc.BeginReceive(ba.Buff, 0, ba.Length, SocketFlags.None, Nothing, Nothing)
        If ar Is Nothing Then
            Return 0
        Else
            If ar.AsyncWaitHandle.WaitOne(10000, False) Then
                BytesReadorwritten = _soc.EndReceive(ar)

                If BytesReadorwritten = 0 Then

                Else

                    CutDataFromBytesRead()
                    If Me._baseParent IsNot Nothing AndAlso _baseParent.AlwaysLogRead = True Then
                        CType(ADebug.DebugBase.Current, DebugSettings.IDebugBase)?.DebugWrite("ReceiveAsync " & BytesReadorwritten & " " & ba.GetCPlusPlusString)
                    End If

                    Return BytesReadorwritten
                End If
            Else
                If _baseParent IsNot Nothing Then
                    _baseParent.LoglastSend()


                End If
                Throw New Exception("Timeout on ReceiveAsync")
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' no wait sock receive all in one go len is normally 4 bytes
    ''' </summary>
    ''' <param name="len"></param>
    ''' <remarks></remarks>
    Public Sub Receive(Of t As {New, ByteAppender})(len As Integer)

        ' Blocks until data arrives; a single call may fill fewer than len bytes, and the buffer
        ' is then trimmed to that count.
        ba = New t
        ba.CreateMyBuff(len)
        BytesReadorwritten = _soc.Receive(ba.Buff)
        CutDataFromBytesRead()
        If Me._baseParent IsNot Nothing AndAlso _baseParent.AlwaysLogRead = True Then
            CType(ADebug.DebugBase.Current, DebugSettings.IDebugBase)?.DebugWrite("Receive " & BytesReadorwritten & " " & ba.GetCPlusPlusString)
        End If


    End Sub

    Public Overrides Function ToString() As String
        Dim out = ""
        ' Builds text such as "Local a Remote b". If reading an endpoint throws, for example on a
        ' disposed socket, whatever was built so far is returned.
        Try
            If _soc Is Nothing = False Then
                If _soc.LocalEndPoint Is Nothing = False Then
                    out &= "Local " & _soc.LocalEndPoint.ToString()
                End If
                If _soc.RemoteEndPoint Is Nothing = False Then
                    out &= " Remote " & _soc.RemoteEndPoint.ToString()
                End If
            Else
                Return "empty socket"
            End If
        Catch ex As Exception

        End Try
        Return out
    End Function
    Public Sub ClearBuff()
        ba = Nothing
    End Sub
    ''' <summary>
    ''' Get the ba as set or Nothing
    ''' </summary>
    ''' <typeparam name="t"></typeparam>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetBa(Of t As ByteAppender)() As t
        ' Returns Nothing when no buffer is held.
        Return ba
    End Function
    Public Sub Shutdown(args As SocketShutdown)
        Try
            If _soc Is Nothing = False Then
                _soc.Shutdown(args)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub Close()
        Try
            If _soc Is Nothing = False Then
                ' Socket.Close is called only while connected, but the reference is cleared either
                ' way. CloseAlways closes the socket regardless of its state.
                If _soc.Connected = True Then
                    _soc.Close()
                End If
                _soc = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub CloseAlways()
        Try
            If _soc Is Nothing = False Then
                _soc.Close()
                _soc = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
End Namespace
