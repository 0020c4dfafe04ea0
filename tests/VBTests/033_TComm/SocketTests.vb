Imports System.Collections.Concurrent
Imports CR.Bytes
Imports TComm.AGarlaNo
Imports Xunit

''' <summary>
''' The TCP server and client under the service's input, pass-through and printer links: ETX-framed
''' messages each way, replies sent back from OnReceiveBytes, a reply read right after a send, and
''' the reconnecting client coming back after the server drops it or starts late.
''' </summary>
Public Class SocketTests
    Implements IDisposable

    ''' <summary>
    ''' ETX closes every frame the server collects. ACK is the one-byte answer the server sends per
    ''' frame, and the client counts it.
    ''' </summary>
    Private Const ETX As Byte = 3
    Private Const ACK As Byte = 6
    ''' <summary>
    ''' Server and client share this one settings object. The constructor writes the same free port
    ''' into ListeningPort and RemotePort, so the client dials the server built beside it. Some
    ''' tests change TimeoutMS on it before use.
    ''' </summary>
    Private ReadOnly _settings As New TestSockSettings
    Private _server As FramingServer
    Private _client As FramingClient

    ''' <summary>
    ''' Collects bytes up to each ETX, as CashTrax and PollMe do, and answers every frame with ACK.
    ''' </summary>
    Private Class FramingServer
        Inherits Server.ASocServerwithDict
        ''' <summary>
        ''' The queue is concurrent because OnReceiveBytes fills it on a socket callback thread
        ''' while the test thread polls Count and reads it.
        ''' </summary>
        Public ReadOnly Frames As New ConcurrentQueue(Of String)
        ''' <summary>
        ''' Raised with Interlocked after the base has handled each accepted connection. The
        ''' reconnect test waits for it to reach 1, then 2.
        ''' </summary>
        Public Accepts As Integer
        ''' <summary>
        ''' Holds the text after the last ETX, so a frame split over several reads is joined before
        ''' it is queued.
        ''' </summary>
        Private _pending As String = ""

        Public Sub New(settings As TComSettings.Sock.IServerSettings)
            MyBase.New(settings)
        End Sub

        Public Overrides Sub OnConnectRequest(ar As IAsyncResult)
            MyBase.OnConnectRequest(ar)
            Threading.Interlocked.Increment(Accepts)
        End Sub

        Public Overrides Function OnReceiveBytes(ba As BawithSoc) As BawithSoc
            ' The read is appended to the leftover text, then every complete frame is cut off.
            ' Example: pending "ab" plus read "c<ETX>d" gives "abc<ETX>d"; i=3, "abc" is queued,
            ' pending becomes "d" and one ACK is added.
            _pending &= ba.GetString()
            Dim i = _pending.IndexOf(ChrW(ETX))
            ' With no ETX yet, returning Nothing sends no reply, and the text waits in _pending
            ' for the next read.
            If i < 0 Then Return Nothing
            Dim reply As New BawithSoc()
            ' Several frames can arrive in one read when TCP joins the sends. Each gets its own
            ' ACK, so two frames always give the client two ACKs.
            While i >= 0
                Frames.Enqueue(_pending.Substring(0, i))
                _pending = _pending.Substring(i + 1)
                reply.Append(ACK)
                i = _pending.IndexOf(ChrW(ETX))
            End While
            ' The reply takes the socket of the read, so it goes back to the client that sent the
            ' frames.
            reply.Soc = ba.Soc
            Return reply
        End Function

        Public Sub DropClients()
            ' Closes every accepted connection held in the base's dictionary. The reconnecting
            ' client must notice this and dial again.
            _dict.Disconnectall()
        End Sub
    End Class

''' <summary>
    ''' The PollMe server's rule on the plain server: any read holding an ETX gets an ACK.
    ''' </summary>
    Private Class AckServer
        Inherits Server.ASocServer

        Public Sub New(settings As TComSettings.Sock.IServerSettings)
            MyBase.New(settings)
        End Sub

        Public Overrides Function OnReceiveBytes(ba As BawithSoc) As BawithSoc
            ' Checks raw bytes, not frames: a read with one or several ETX gets a single ACK and
            ' nothing is kept. Unlike FramingServer, the reply's Soc is left unset.
            If ba.IndexOf(ETX) < 0 Then Return Nothing
            Dim reply As New BawithSoc()
            reply.Append(ACK)
            Return reply
        End Function
    End Class

    Private Class FramingClient
        Inherits Client.SocClentWithReConnect
        ''' <summary>
        ''' Counts every ACK byte seen. The awaited-send test expects 1 after SendBuff, so that
        ''' reply also passes through OnReceiveBytes.
        ''' </summary>
        Public Acks As Integer

        Public Sub New(settings As TComSettings.Sock.IClientSettings)
            MyBase.New(settings)
        End Sub

        Public Overrides Function OnReceiveBytes(ba As BawithSoc) As BawithSoc
            For Each b In ba.Buff
                If b = ACK Then Threading.Interlocked.Increment(Acks)
            Next
            ' Nothing means the client sends no answer to the server's ACKs.
            Return Nothing
        End Function
    End Class

    Private Class AwaitingPipeClient
        Inherits TComm.ResultBased.Pipes.PipeClient
        Public Sub New(pipeName As String)
            MyBase.New("test", pipeName)
            ' This is the settings field of the pipe client's base, not the test's. 500 ms makes
            ' the awaited send in the pipe test give up quickly.
            _settings.TimeoutMS = 500
        End Sub
        ''' <summary>
        ''' With no read started on connect, the awaited send itself must wait for a reply.
        ''' </summary>
        Protected Overrides Property CommenceReadOnStartup As Boolean = False
    End Class

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test gets a fresh port, server and
        ' client.
        Dim port = TestSockSettings.FreePort()
        _settings.ListeningPort = port
        _settings.RemotePort = port
        ' No socket opens here. The late-start test shows the server listens only after its
        ' Connect.
        _server = New FramingServer(_settings)
        _client = New FramingClient(_settings)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _client.Close()
        _server.Close()
    End Sub

    ''' <summary>
    ''' Example: "table 7 call" becomes its 12 text bytes followed by byte 3.
    ''' </summary>
    Private Shared Function Frame(text As String) As ByteAppender
        Dim ba As New ByteAppender(text)
        ba.Append(ETX)
        Return ba
    End Function

    <Fact>
    Public Sub ClientAndServer_ExchangeEtxFramesAndAcks()
        Assert.True(_server.Connect())
        Assert.True(_client.Connect())
        ' False means no waiting for a reply. The ACKs reach the client's OnReceiveBytes instead.
        _client.SendBuff(Frame("table 7 call"), False)
        _client.SendBuff(Frame("table 9 off"), False)

        ' Both counts are polled because frames and ACKs arrive on other threads.
        Assert.True(TestSockSettings.WaitFor(Function() _server.Frames.Count = 2 AndAlso _client.Acks = 2))
        ' ToArray keeps enqueue order, so this also checks that the frames arrive in send order.
        Assert.Equal({"table 7 call", "table 9 off"}, _server.Frames.ToArray())
    End Sub

    <Fact>
    Public Sub SendAwaitingReply_ReadsTheReplyRightAfterTheSend()
        ' Takes the shared port in place of the framing server, whose Connect is never called in
        ' this test.
        Dim server As New AckServer(_settings)
        Try
            Assert.True(server.Connect())
            ' With the startup read off, the ACK is left for SendBuff's own read to return.
            _client.CommenceReadOnStartup = False
            Assert.True(_client.Connect())

            Dim reply = _client.SendBuff(Frame("status?"), True)

            Assert.NotNull(reply)
            Assert.Equal(New Byte() {ACK}, reply.Buff)
            Assert.Equal(1, _client.Acks)
        Finally
            server.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ReconnectingClient_ComesBackAfterTheServerDropsIt()
        Assert.True(_server.Connect())
        Assert.True(_client.Connect())
        ' Waiting for the first accept before the drop means a second accept can only come from a
        ' reconnect.
        Assert.True(TestSockSettings.WaitFor(Function() _server.Accepts = 1))

        _server.DropClients()

        Assert.True(TestSockSettings.WaitFor(Function() _server.Accepts = 2 AndAlso _client.IsConnectedandRunning))
        _client.SendBuff(Frame("after reconnect"), False)
        Assert.True(TestSockSettings.WaitFor(Function() _server.Frames.Contains("after reconnect")))
    End Sub

    <Fact>
    Public Sub ClientStartedBeforeTheServer_ConnectsOnceItListens()
        ' Nothing listens yet, so Connect fails. The client still keeps retrying, which the wait
        ' further down depends on.
        Assert.False(_client.Connect())
        Assert.False(_client.IsConnectedandRunning)

        Assert.True(_server.Connect())

        Assert.True(TestSockSettings.WaitFor(Function() _client.IsConnectedandRunning))
        _client.SendBuff(Frame("late start"), False)
        Assert.True(TestSockSettings.WaitFor(Function() _client.Acks = 1))
    End Sub

    <Fact>
    Public Sub PipeSendAwaitingReply_GivesUpAfterTheTimeout()
        ' The GUID keeps the pipe name unique for each run.
        Dim name = "selbenor" & Guid.NewGuid().ToString("N")
        Using server As New IO.Pipes.NamedPipeServerStream(name, IO.Pipes.PipeDirection.InOut, 1,
                IO.Pipes.PipeTransmissionMode.Byte, IO.Pipes.PipeOptions.Asynchronous)
            ' The pipe server accepts the connection but never writes, so an awaited read gets no
            ' reply.
            server.BeginWaitForConnection(Nothing, Nothing)
            Dim client As New AwaitingPipeClient(name)
            Assert.True(client.Connect())
            ' Run on a pool task so a send that never returns cannot block the test thread.
            ' Wait(5000) passes only if the timeout ends the send.
            Dim send = Task.Run(Sub() client.SendBytes(New ByteAppender("status?"), True))
            Assert.True(send.Wait(5000))
            client.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Server_KeepsAcceptingAfterClientsThatDropAtOnce()
        Assert.True(_server.Connect())
        For i = 1 To 20
            Using c As New Net.Sockets.TcpClient("127.0.0.1", _settings.ListeningPort)
                ' Linger on with zero time makes disposing the socket reset the connection at
                ' once. The server must survive 20 of these and still accept.
                c.LingerState = New Net.Sockets.LingerOption(True, 0)
            End Using
        Next
        Assert.True(_client.Connect())
        _client.SendBuff(Frame("after drops"), False)
        Assert.True(TestSockSettings.WaitFor(Function() _server.Frames.Contains("after drops")))
    End Sub

    <Fact>
    Public Sub CallBackClient_ReadsAgainAfterAReceiveTimeout()
        ' A plain listener lets the test decide when the peer accepts, closes or sends.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, _settings.RemotePort)
        l.Start()
        Dim c As New TComm.Sock.Client.CallBackClient()
        Try
            _settings.TimeoutMS = 300
            c.Init(_settings, Nothing)
            Dim got As ByteAppender = Nothing
            ' The callback keeps the ByteAppender passed as AsyncState. got stays Nothing until
            ' data arrives.
            Dim cb As New AsyncCallback(Sub(ar) got = CType(ar.AsyncState, ByteAppender))
            Assert.True(c.Connect())
            c.ReceiveAt(cb, , True)
            ' The first accepted socket is closed at once, so the pending read ends with nothing.
            l.AcceptSocket().Close()
            ' Pending shows the client has dialed again after the close.
            Assert.True(TestSockSettings.WaitFor(Function() l.Pending() AndAlso c.IsConnected))
            ' The second connection sends one ACK, which the next read must deliver to the
            ' callback.
            l.AcceptSocket().Send(New Byte() {ACK})
            c.ReceiveAt(cb, , True)
            Assert.True(TestSockSettings.WaitFor(Function() got IsNot Nothing))
            Assert.Equal(New Byte() {ACK}, got.Buff)
        Finally
            c.Close()
            l.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SimpleAsyncClient_ReconnectsOnceWhenReadAgainWhileClosed()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, _settings.RemotePort)
        l.Start()
        Dim c As New TComm.Sock.Client.SimpleAsyncClient()
        Try
            _settings.TimeoutMS = 300
            c.Init(_settings, Nothing)
            Assert.True(c.Connect())
            ' The accepted socket is kept open but never sends, so each TryReceive runs into the
            ' 300 ms timeout.
            l.AcceptSocket()
            Assert.Null(c.TryReceive())
            Assert.Null(c.TryReceive())
            ' A pending connection shows that reading again after the timeout made the client
            ' redial.
            Assert.True(TestSockSettings.WaitFor(Function() l.Pending()))
            l.AcceptSocket()
            Threading.Thread.Sleep(1000)
            ' After a further second no third connection has come, so the client redialed only
            ' once.
            Assert.False(l.Pending())
        Finally
            c.Close()
            l.Stop()
        End Try
    End Sub
End Class
