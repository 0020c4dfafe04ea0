Imports System.IO.Pipes
Imports System.Threading
Imports ADebug

Namespace SWPipes

    ''' <summary>
    ''' Pipe that just reads from the server and just replies when the server asks for data
    ''' (So theoretically gets an occaisional onbytesrevieved, recieving alerts, connection confirms etc)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ReadShortreplyPipeClient
        Dim _pipeClient As NamedPipeClientStream
        Dim _sname As String

        ''' <summary>
        ''' Note. THIS IS NOT CALLED BACK ON A MAIN THREAD 
        ''' If from android and needs to update a UI on ui thread, insert into handler
        ''' </summary>
        ''' <param name="buffer"></param>
        ''' <param name="length"></param>
        ''' <remarks></remarks>
        Protected _MessageHandler As TComSettings.Common.IOldMessageHandler

        ''' <summary>
        ''' Thread object for startup connection
        ''' </summary>
        ''' <remarks></remarks>
        Dim th As Thread

        ''' <summary>
        ''' Thread object for continual reconnection
        ''' </summary>
        ''' <remarks></remarks>
        Dim _thRecon As Thread

        Public Event ConnectionAfterStartupEvent(isconnected As Boolean, msg As String)

        ''' <summary>
        ''' This is run on its own thread,  just broadcasts the start connect
        ''' </summary>
        ''' <param name="sname">Name of pipe - has to be same as the one used by the pipe server</param>
        ''' <param name="mh"></param>
        ''' <remarks></remarks>
        Public Sub New(sname As String, mh As TComSettings.Common.IOldMessageHandler)
            _sname = sname
            _MessageHandler = mh

        End Sub

        Dim _bShutdown As Boolean = False
        ''' <summary>
        ''' Calls connect if not already connected thenm asyncreads 
        ''' </summary>
        ''' <returns>True if connected</returns>
        ''' <remarks></remarks>
        Public Function Connect() As Boolean
            If _pipeClient IsNot Nothing Then
                ' Returns False when already connected, so True means a new connection was made by
                ' this call.
                If _pipeClient.IsConnected Then Return False
                _pipeClient.Dispose()
            End If
            ' "." is the local machine. Asynchronous is needed for BeginRead to use overlapped I/O
            ' instead of blocking a thread.
            _pipeClient = New NamedPipeClientStream(".", _sname, PipeDirection.InOut, PipeOptions.Asynchronous, System.Security.Principal.TokenImpersonationLevel.Impersonation)
            Try
                ' Waits at most 1000 ms for the server. A timeout throws and is returned as False.
                _pipeClient.Connect(1000)
                If _pipeClient.IsConnected Then
                    DebugBase.Current?.DebugWrite("Pipe Connected")
                    StartReceive()
                End If
                Return _pipeClient.IsConnected
            Catch ex As Exception
                DebugBase.Current?.WriteEX("Connect", ex)
                Return False
            End Try

        End Function

        Private Sub ReadCallback(ar As IAsyncResult)
            ' If the pipe has already dropped, the read is ended and reconnection is started.
            If Not IsConnected Then
                Try
                    _pipeClient.EndRead(ar)
                Catch ex As Exception
                    DebugBase.Current?.WriteEX("", ex)
                End Try
                StartReconnection()
                Return
            End If

            Dim buff = CType(ar.AsyncState, Byte())
            Dim IsNotConnected As Boolean
            Try
                Dim BytesRead = _pipeClient.EndRead(ar)
                If BytesRead > 0 Then
                    ' A heartbeat is a read in which every byte is 255.
                    If Not IsHeartbeat(buff, BytesRead) Then ' We ignore hearbeats
                        If _MessageHandler IsNot Nothing Then
                            _MessageHandler.HandleMessage(buff, BytesRead)
                        End If
                    End If
                    IsNotConnected = False
                Else
                    DebugBase.Current?.DebugWrite("zero bytes recieved")
                    ' Zero bytes means the server closed the pipe.
                    IsNotConnected = True
                End If
                StartReceive()
            Catch ex As Exception
                DebugBase.Current?.WriteEX("", ex)
                IsNotConnected = True
            Finally
                ' In Finally so the reconnect starts even if StartReceive fails. An exception from
                ' EndRead sets the flag, so a reconnect is started.
                If IsNotConnected Then StartReconnection()

            End Try
        End Sub

        Private Sub StartReconnection()
            ' A new thread is started on every call.
            _thRecon = New Thread(AddressOf RegularRecon)
            _thRecon.Start()
        End Sub

        Protected Sub StartReceive()
            Try
                ' Each read delivers at most 4024 bytes, so longer data reaches the handler over
                ' several calls.
                Dim buff As Byte() = Array.CreateInstance(GetType(Byte), 4024)
                _pipeClient.BeginRead(buff, 0, buff.Length, AddressOf ReadCallback, buff)
            Catch ex As Exception
                DebugBase.Current?.WriteEX("", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Call on managed thread
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RegularRecon()
            ' Tries once every 30 s. _bShutdown is checked each second, so Close stops this thread
            ' within about one second.
            Do Until _pipeClient.IsConnected
                For secondcount = 0 To 29
                    Thread.Sleep(1000)
                    If _bShutdown Then Exit Sub
                Next
                If _bShutdown Then Exit Sub
                ' Connect replaces _pipeClient with a new stream and starts its receive.
                If Connect() Then

                    ' Raised on the reconnect thread, not the caller's thread.
                    RaiseEvent ConnectionAfterStartupEvent(True, "Reconnected ok")

                    Exit Do
                End If
            Loop
        End Sub

        Protected Function IsHeartbeat(buff As Byte(), bytesread As Integer) As Boolean
            Dim heartbeat = True
            For i = 0 To bytesread - 1
                If Not buff(i) = 255 Then heartbeat = False
            Next
            Return heartbeat
        End Function

        Public Property MessageHandler As TComSettings.Common.IOldMessageHandler
            Get
                Return _MessageHandler
            End Get
            Set(value As TComSettings.Common.IOldMessageHandler)
                _MessageHandler = value
            End Set
        End Property

        Public Sub Close()
            ' Set before closing so a running reconnect loop exits instead of reconnecting.
            _bShutdown = True
            Try
                ' Any error from closing is ignored.
                If _pipeClient IsNot Nothing Then _pipeClient.Close()
            Catch

            End Try
        End Sub

        Public ReadOnly Property IsConnected As Boolean
            Get
                If _pipeClient Is Nothing Then Return False
                Return _pipeClient.IsConnected
            End Get
        End Property
    End Class
End Namespace
