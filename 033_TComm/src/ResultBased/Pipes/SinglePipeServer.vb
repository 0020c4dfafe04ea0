Imports System.IO.Pipes
Imports CR.Bytes
Imports ADebug
Namespace ResultBased.Pipes
Public Class ReadShortreplyPipeClient
    Inherits PipeClient

    Dim _sname As String

    Sub New(ConName As String, pipeName As String)
        MyBase.New(ConName, pipeName)
    End Sub

    Dim th As Threading.Thread
    Dim _thRecon As Threading.Thread


    Public Event ConnectionAfterStartupEvent(isconnected As Boolean, msg As String)


    Public Overrides Sub OnConnectionFail()
        StartReconnection()
    End Sub

    Protected Overrides Sub ReadCallback(ar As IAsyncResult)
        ' Once disconnected, a late callback is ignored and no further read is queued.
        If IsConnected Then
            Dim res As Result = _ClientFuncs.ReadCallback(ar)
            If res.Success Then
                Dim ba = res.BaReceive
                If ba IsNot Nothing Then
                    OnReceiveBytes(ba, res.Readlen)
                End If
                ' The next read is queued only after this one's bytes are handled, so one read is
                ' outstanding at a time and bytes are delivered in order.
                StartReceive()
            Else 'not a normal disconnect
                ' A failed read is treated as a lost connection and starts reconnection.
                OnConnectionFail()
            End If
        End If
    End Sub

    Private Sub StartReconnection()
        _thRecon = New Threading.Thread(AddressOf RegularRecon)
        _thRecon.Start()
    End Sub

    Private Sub RegularRecon()
        Do While Not _ClientFuncs.Isconnected
            ' Waits 30 seconds between attempts, checking _bShutdown every second, so a shutdown
            ' ends this thread within about one second.
            For i = 0 To 29
                Threading.Thread.Sleep(1000) ' sleep for a bit
                If _bShutdown Then Exit Sub
            Next
            If Not _bShutdown AndAlso Connect() Then
                ' Raised on the reconnect thread, not the caller's thread.
                RaiseEvent ConnectionAfterStartupEvent(True, "Reconnected ok")
                Exit Sub
            End If
        Loop
    End Sub

End Class


''' <summary>
''' This is a single client pipe server.
'''  only gets one client
'''  will return clientconnected on send if no client
'''   current way of restarting is just to reinint the pipe
'''    on 2nd client connect
'''    
''' </summary>
''' 
Public Class ListenerPipe
    Inherits PipeBase

    Sub New(parent As IResultCreator)
        MyBase.New(parent)
    End Sub
    Protected Property Listener As NamedPipeServerStream
        Get
            Return CType(_Pipestream, NamedPipeServerStream)
        End Get
        Set(value As NamedPipeServerStream)
            _Pipestream = value
        End Set
    End Property

    Private ReadOnly Property Settings As TComSettings.Pipe.IPipeSettings
        Get
            Return CType(_parent.Settings, TComSettings.Pipe.IPipeSettings)
        End Get
    End Property

    ''' <summary>
    ''' The instance limit is 1, so this fails if another server with the same pipe name exists.
    ''' </summary>
    Public Function StartListening(asc As AsyncCallback) As Result
        Dim r = _parent.GetNewResult
        Try
            Dim ps As New PipeSecurity
            ps.SetAccessRule(New PipeAccessRule("Administrators", PipeAccessRights.ReadWrite, Security.AccessControl.AccessControlType.Allow))
            Listener = New NamedPipeServerStream(Settings.PipeName, PipeDirection.InOut, 1, _
                        PipeTransmissionMode.Byte, PipeOptions.Asynchronous, Me.Settings.ReceiveBuffLen, Settings.ReceiveBuffLen, ps)
            ' The stream is the async state because OnConnectRequest casts AsyncState back to
            ' NamedPipeServerStream.
            Listener.BeginWaitForConnection(asc, _Pipestream)
            r.Success = True
            r.LogMe(" Begin Accept completed ")
        Catch ex As Exception
            r.Addex("StartListening", ex)
        End Try
        Return r
    End Function


    Friend Function OnConnectRequest(ar As IAsyncResult) As Result
        Dim r = _parent.GetNewResult
        r.LogMe("OnConnectRequest ")

        ' Depends on the state passed by StartListening or RestartListening.
        Dim listener As NamedPipeServerStream = CType(ar.AsyncState, NamedPipeServerStream)
        Try
            listener.EndWaitForConnection(ar)
            r.Success = True
        Catch ex As Exception
            r.Addex("OnConnectRequest", ex)
        End Try
        Return r
    End Function

    Friend Function RestartListening(asc As AsyncCallback) As Result
        Dim r = _parent.GetNewResult
        Try
            ' Drops the current client so this same instance can wait again. The instance limit of
            ' 1 is why the pipe is reused rather than created again.
            Listener.Disconnect()
            Listener.BeginWaitForConnection(asc, _Pipestream)
            r.LogMe("  ReStart Listening begin Accept completed")
            r.Success = True
        Catch ex As Exception
            r.Addex("RestartListening", ex)
        End Try
        Return r
    End Function

    Public Overrides Function Close() As Result
        Dim r = _parent.GetNewResult
        Try
            ' Using disposes the stream even when Disconnect or Close throws. Only StartListening
            ' creates a new stream afterwards.
            Using s = Listener
                If s.IsConnected Then s.Disconnect()
                s.Close()
                r.LogMe("Closed")
                r.Success = True
            End Using
        Catch ex As Exception
            r.Addex("Close", ex)
        End Try
        Return r
    End Function
End Class

''' <summary>
''' This is a single client pipe server.
'''  only gets one client
'''  will return clientconnected on send if no client
'''   current way of restarting is just to reinint the pipe
'''    on 2nd client connect
'''    
''' </summary>
''' 
Public Class SinglePipeServer
    Inherits ADebug.FileWriterObject
    Implements IDisposable, IResultCreator

    Private Class DefaultSetting
        Implements TComSettings.Pipe.IPipeSettings
        Public Property Name As String = "SingleClientPipeServer" Implements TComSettings.Common.ICommonSettings.Name


        Private _ConnectionName As String
        Public Property PipeName As String Implements TComSettings.Pipe.IPipeSettings.PipeName

        Public Property ReceiveBuffLen As Integer = 2000 Implements TComSettings.Common.ICommonSettings.ReceiveBuffLen

        Private _Receivbufferlength As Integer

        Public Property TimeoutMS As Integer = 10000 Implements TComSettings.Common.ICommonSettings.TimeoutMS

        Private _Timeout As Integer

        Public Sub New(ConName As String, pipename As String)

            Me.PipeName = pipename
            Me.Name = ConName
        End Sub
    End Class
    Private _Listener As New ListenerPipe(Me)

    ''' <summary>
    ''' Starts True so IsConnected is False until StartListening succeeds. Close sets it back.
    ''' </summary>
    Protected _serverDisconnected As Boolean = True

    Protected _clientConnected As Boolean

    Private _settings As TComSettings.Pipe.IPipeSettings

    Public Sub New(ConName As String, pipename As String)
        _settings = New DefaultSetting(ConName & " Spipe", pipename)
    End Sub

    Public Sub New(settings As TComSettings.Pipe.IPipeSettings)
        _settings = settings
    End Sub

    '   this is used to get error 
    Public Overridable Function GetNewResult() As Result Implements ResultBased.IResultCreator.GetNewResult
        Return New Result(Me)
    End Function

    Public Sub StartListening()
        If _Listener.StartListening(AddressOf OnConnectRequest).Success Then
            _serverDisconnected = False
        End If
    End Sub

    Private Sub RestartListening()
        If _Listener.RestartListening(AddressOf OnConnectRequest).Success Then
            _serverDisconnected = False
        End If
    End Sub

    Protected Overridable Sub OnConnectionAccept()
    End Sub

    Private Sub OnConnectRequest(ar As IAsyncResult)
        Dim r = _Listener.OnConnectRequest(ar)
        If r.Success Then
            ' A connection completing after Close is accepted by the pipe, but no receive starts.
            If Not _serverDisconnected Then
                _clientConnected = True
                StartReceive()
                OnConnectionAccept()
            Else
                DebugBase.Current?.DebugWrite("OnConnectRequest server disconnected")
            End If
        End If
        ' Any failure in EndWaitForConnection puts the pipe back into waiting for a client.
        If r.HasException Then Me.RestartListening()
    End Sub

    '  soneed t retun Return should be data responifel for responses
    Public Function SendBytes(ba As ByteAppender)
        ' A failed send is taken to mean the client has gone. Listening restarts unless Close has
        ' run.
        Dim r = _Listener.SendBytes(ba)
        If r.Success Then
            _clientConnected = True
        Else
            _clientConnected = False
            If Not _serverDisconnected Then RestartListening()
            If r.IsTimeout Then DebugBase.Current?.DebugWrite("write timeout ")
        End If
    End Function

    Public ReadOnly Property ClientConnected As Boolean
        Get
            Return _clientConnected
        End Get
    End Property
    '' this si deault procesnign of inconing forthids class
    ''  will return thigns to proces all reads
    Protected Overridable Function OnBytesReceived(br As BaWithOffset)
    End Function

    ''' <summary>
    ''' This reads form the current client connection
    ''' length is the bytesonthe queeu
    ''' we need a read data from the current bytes, and when we have the full tlength we end processing
    ''' if we are dicsonected then theclient is gond forever
    '''  if it goes back eventually its nbot this client
    '''  !! note no addex ggoing onhere this si hit by disconect
    ''' </summary>
    ''' <param name="ar"></param>
    ''' <remarks></remarks>

    Private Sub ReadCallback(ar As IAsyncResult)
        ' This read gets req bytes
        If IsConnected Then
            Dim r = _Listener.ReadCallback(ar)

            If r.Success Then
                Dim ba = r.BaReceive
                If ba IsNot Nothing Then
                    ' Zero-length reads are not passed to OnBytesReceived.
                    If r.Readlen > 0 Then

                        Try
                            ' Exceptions from the overridable handler are logged here so they do
                            ' not escape the pipe callback thread.
                            OnBytesReceived(ba)
                        Catch ex As Exception
                            DebugBase.Current?.WriteEX("", ex)
                        End Try
                    End If
                End If
            End If
            If r.Success Then

                StartReceive()
            End If
        End If
    End Sub

    Protected Sub StartReceive()
        ' Failing to queue a read marks the client as gone.
        If Not _Listener.StartReceive(AddressOf ReadCallback).Success Then _clientConnected = False
    End Sub

    Public Sub Close()
        ' Set before closing so callbacks raised by the close see the server as shut down and do
        ' not restart listening.
        _serverDisconnected = True
        _Listener.Close()
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Close runs at most once however many times Dispose is called.
        If Not Me.disposedValue Then
            Close()
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


    Public ReadOnly Property IsConnected As Boolean

        Get
            Return Not _serverDisconnected
        End Get
    End Property

    Public ReadOnly Property Settings As TComSettings.Common.ICommonSettings Implements IResultCreator.Settings
        Get
            Return _settings
        End Get
    End Property

    Public Sub DebugWrite(msg As String) Implements IResultCreator.DebugWrite
        DebugBase.Current?.DebugWrite(_settings.Name & " " & msg)

    End Sub

    Public Sub WriteEX(ex As Exception) Implements IResultCreator.WriteEX
        DebugBase.Current?.WriteEX(_settings.Name, ex)
    End Sub

    Public Property LogReadandWrite As Boolean Implements IResultCreator.LogReadandWrite

End Class

''' <summary>
''' This is a singlepipserver which records and allows reporting of the last heartbeat
''' </summary>
Public Class SinglPipeServerWithHeartbeat
    Inherits SinglePipeServer

    Sub New(ConName As String, pipename As String)
        MyBase.New(ConName, pipename)
    End Sub

    Sub New(settings As TComSettings.Pipe.IPipeSettings)
        MyBase.New(settings)
    End Sub
    Private _running As Boolean

    Private Sub SendHeartbeats()
        _running = True
        ' Ends when a send fails, since SendBytes then clears _clientConnected, or when Close sets
        ' _serverDisconnected.
        Do While _clientConnected And Not _serverDisconnected
            ' One heartbeat every 3 seconds.
            Threading.Thread.Sleep(3000)
            If Not _serverDisconnected Then SendBytes(Me.getshortsend)
        Loop
        _running = False
    End Sub

    Public Overridable Function getshortsend() As ByteAppender
        ' The default heartbeat is the two bytes 255, 255. Override this to send something else.
        Return New ByteAppender({255, 255})
    End Function

    Protected Overrides Sub OnConnectionAccept()
        ' note could set a timer instead of all this.
        If Not _running Then
            Dim msend As New Threading.Thread(AddressOf SendHeartbeats)
            msend.Start()
        End If
    End Sub

End Class
End Namespace
