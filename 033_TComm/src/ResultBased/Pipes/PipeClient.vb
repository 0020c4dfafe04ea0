Imports System.IO.Pipes
Imports CR.Bytes
Imports System.Threading
Imports System.Security.Principal
Imports TComSettings.Common
Imports TComSettings.Pipe
Namespace ResultBased.Pipes


	''' <summary>
	''' Wraps one PipeStream and reports each operation through a Result made by the parent.
	''' Exceptions and timeouts become Result fields instead of being thrown.
	''' </summary>
	Public Class PipeBase

        ''' <summary>
        ''' Assigned only by ClientFuncs.Connect. Until then Isconnected returns False and the other
        ''' members' exceptions end up in their Results.
        ''' </summary>
        Protected _Pipestream As PipeStream
        Protected _parent As IResultCreator
        Public Sub New(parent As IResultCreator)
            _parent = parent
        End Sub

        Public ReadOnly Property Isconnected() As Boolean
            Get

                If Not _Pipestream Is Nothing Then
                    Return _Pipestream.IsConnected
                End If
                Return False
            End Get
        End Property


        Private ReadOnly Property Settings() As IPipeSettings
            Get
                Return _parent.Settings
            End Get

        End Property


        ''' <summary>
        ''' Starts an asynchronous write and waits up to TimeoutMS for it. On timeout only IsTimeout
        ''' is set and EndWrite is not called. The SyncLock keeps concurrent senders from
        ''' overlapping on the same stream.
        ''' </summary>
        Public Function SendBytes(ba As ByteAppender) As Result
            Dim r As Result = _parent.GetNewResult()

            SyncLock _Pipestream
                Try
                    Dim iasRes As IAsyncResult = _Pipestream.BeginWrite(ba.Buff, 0, ba.Length, Nothing, Nothing)
                    If iasRes.AsyncWaitHandle.WaitOne(Settings.TimeoutMS, False) Then
                        _Pipestream.EndWrite(iasRes)
                        r.Success = True
                    Else
                        r.IsTimeout = True
                        r.LogMe("write timeout ")
                    End If
                Catch ex As Exception
                    r.Addex("SendBytes", ex)
                End Try
            End SyncLock
            Return r
        End Function

		''' <summary>
		''' Using disposes the stream after Close, so this stream cannot be reused;
		''' ClientFuncs.Connect creates a new one.
		''' </summary>
		Public	Overridable Function Close() As Result
			Dim r As Result = _parent.GetNewResult
			Try
				Using (_Pipestream)
					_Pipestream.Close()
					r.LogMe("Closed")
					r.Success = True
				End Using
			Catch ex As Exception
				r.Addex("Close", ex)
			End Try
			Return r
		End Function


		''' <summary>
		''' Completes a read started by StartReceive. The BaWithOffset passed there as state comes
		''' back through AsyncState, and SetResultCut receives the byte count from EndRead.
		''' </summary>
		Friend Function ReadCallback(ar As IAsyncResult) As Result
			Dim r As Result = _parent.GetNewResult()
			Dim ba As BaWithOffset = ar.AsyncState

			Try
				r.SetResultCut(_Pipestream.EndRead(ar), True, ba)
			Catch ex As Exception
				r.Addex("ReadCallback", ex)
			End Try
			Return r
		End Function


		''' <summary>
		''' Allocates a new ReceiveBuffLen buffer on every call, so no read shares its buffer with
		''' an earlier one. asc runs when the read completes.
		''' </summary>
		Friend Function StartReceive(asc As AsyncCallback) As Result
			Dim r As Result = _parent.GetNewResult
			Try

				Dim ba As BaWithOffset = New BaWithOffset(Settings.ReceiveBuffLen)

				_Pipestream.BeginRead(ba.Buff, 0, ba.Length, asc, ba)
				r.Success = True
			Catch ex As Exception
				r.Addex("StartReceive", ex)
			End Try
			Return r
		End Function

		''' <summary>
		''' Works like StartReceive, but waits for the read on the calling thread for up to
		''' TimeoutMS instead of using a callback.
		''' </summary>
		Public Function TryReceiveData() As Result
			Dim r As Result = _parent.GetNewResult
			Try
				Dim ba As BaWithOffset = New BaWithOffset(Settings.ReceiveBuffLen)
				Dim iasRes As IAsyncResult = _Pipestream.BeginRead(ba.Buff, 0, ba.Length, Nothing, Nothing)
				If iasRes.AsyncWaitHandle.WaitOne(Settings.TimeoutMS, False) Then
					r.SetResultCut(_Pipestream.EndRead(iasRes), True, ba)
				Else
					r.IsTimeout = True
					r.LogMe("read timeout ")
				End If
			Catch ex As Exception
				r.Addex("TryReceiveData", ex)
			End Try
			Return r
		End Function

	End Class

    Public Class ClientFuncs
        Inherits PipeBase

        Public Sub New(parent As IResultCreator)
            MyBase.New(parent)
        End Sub

        Private ReadOnly Property Settings() As IPipeSettings
            Get
                Return _parent.Settings
            End Get

        End Property


        Protected Property PipeClient() As NamedPipeClientStream
            Get
                Return _Pipestream
            End Get
            Set(Value As NamedPipeClientStream)
                _Pipestream = Value
            End Set
        End Property

        ''' <summary>
        ''' Disposes any previous stream, then opens the named pipe on the local machine (".").
        ''' PipeOptions.Asynchronous lets the Begin/End read and write calls run overlapped. A
        ''' connect timeout or error is caught into the Result, which leaves Success False.
        ''' </summary>
        Public Function Connect() As Result
            Dim r As Result = _parent.GetNewResult
            If Not _Pipestream Is Nothing Then
                _Pipestream.Dispose()
            End If
            PipeClient = New NamedPipeClientStream(".", Settings.PipeName, PipeDirection.InOut,
             PipeOptions.Asynchronous, TokenImpersonationLevel.Impersonation)

            Try
                PipeClient.Connect(Settings.TimeoutMS)
                If PipeClient.IsConnected Then
                    r.Success = True
                End If
            Catch ex As Exception
                r.Addex("connect fail ", ex)
            End Try

            Return r
        End Function
    End Class

	''' <summary>
	''' Client built on ClientFuncs. Connection failures and incoming data go to the overridable
	''' OnConnectionFail and OnReceiveBytes hooks, which the subclasses below use for reconnecting
	''' and heartbeat checks.
	''' </summary>
	Public Class PipeClient
		Inherits ADebug.FileWriterObject
		Implements IResultCreator

		Protected _settings As IPipeSettings
		''' <summary>
		''' Set True by Close. It tells the read callback and the reconnect and heartbeat threads
		''' that a lost connection is expected and must not trigger recovery. Connectinternal resets
		''' it.
		''' </summary>
		Protected _bShutdown As Boolean = False
        Protected _ClientFuncs As New ClientFuncs(Me)
        Public Property LogReadandWrite As Boolean Implements IResultCreator.LogReadandWrite

        ''' <summary>
        ''' Defaults used by the string constructor: a 2000-byte receive buffer and a 10 s timeout.
        ''' Name is assigned twice, and the ConName value is the one kept.
        ''' </summary>
        Protected Class DefaultSetting
			Implements IPipeSettings

			Private _ConnectionName As String
			Private _ReceivBufferlength As Integer
			Private _Timeout As Integer

			Public Sub New(ByVal ConName As String, ByVal pipeName As String)
				Name = "SingleClientPipeServer"
				ReceiveBuffLen = 2000
				TimeoutMS = 10000
				Me.PipeName = pipeName
				Name = ConName
			End Sub
			Public Property Name As String Implements ICommonSettings.Name
				Get
					Return _ConnectionName
				End Get
				Set(value As String)
					_ConnectionName = value
				End Set
			End Property
			Public	Property PipeName As String Implements IPipeSettings.PipeName
			Public Property ReceiveBuffLen As Integer Implements ICommonSettings.ReceiveBuffLen
				Get
					Return _ReceivBufferlength
				End Get
				Set(value As Integer)
					_ReceivBufferlength = value
				End Set
			End Property
			Public Property TimeoutMS As Integer Implements ICommonSettings.TimeoutMS
				Get
					Return _Timeout
				End Get
				Set(value As Integer)
					_Timeout = value
				End Set
			End Property
		End Class


		Sub New(ConName As String, pipeName As String)
			' Appends " cpipe" to the connection name, so "Main" is stored as "Main cpipe".
			_settings = New DefaultSetting(ConName + " cpipe", pipeName)
		End Sub

		Sub New(settings As IPipeSettings)
			_settings = settings
		End Sub

		''' <summary>
		''' A failed attempt goes to OnConnectionFail, which in the reconnecting subclasses starts
		''' the retry thread.
		''' </summary>
		Public Function Connect() As Boolean

            Dim f As Boolean = Connectinternal()
            If Not f Then
                OnConnectionFail()
            End If
            Return f
        End Function

        ''' <summary>
        ''' Shared by Connect and the reconnect thread. OnConnect runs before the first read is
        ''' posted, and when CommenceReadOnStartup is True the receive loop starts here.
        ''' </summary>
        Protected Function Connectinternal() As Boolean
            _bShutdown = False
            Dim res As Result = _ClientFuncs.Connect
			If Not res.Success Then
				Return False
			End If


			Call OnConnect()

			If CommenceReadOnStartup Then
                If Not Me.Writer Is Nothing Then Writer.DebugWrite("Pipe Connected")
                StartReceive()
			End If
            Return True
        End Function


        ''' <summary>
        ''' Waits for a reply only when continuous reading is off; otherwise a second read would
        ''' compete with the read StartReceive keeps pending. When not connected it only logs.
        ''' </summary>
        Public Sub SendBytes(ba As ByteAppender, awaitreply As Boolean)
            If IsConnected Then

                Dim r As Result = _ClientFuncs.SendBytes(ba)
                If r.Success AndAlso Not CommenceReadOnStartup Then
                    If awaitreply Then

                        Me.TryReceiveData()
                    End If
                End If
            Else
                Send("Trying to send when not connected")
            End If

        End Sub

        ''' <summary>
        ''' Runs on the read's completion thread. It hands the data on, then posts the next read
        ''' while still connected, which keeps the receive loop going. Any other outcome counts as a
        ''' connection failure, unless Close was called.
        ''' </summary>
        Protected Overridable Sub ReadCallback(ar As IAsyncResult)
            Dim r As Result = _ClientFuncs.ReadCallback(ar)

            If r.Success Then
                Dim newba As ByteAppender = r.BaReceive
                If Not newba Is Nothing Then
                    OnReceiveBytes(newba, r.Readlen)
                End If
            End If
            If r.Success AndAlso IsConnected Then
                Me.StartReceive()
            ElseIf Not _bShutdown Then

                OnConnectionFail()
            End If
        End Sub

        Protected Sub StartReceive()
            _ClientFuncs.StartReceive(AddressOf ReadCallback)
        End Sub

        ''' <summary>
        ''' A read that does not succeed is reported as a connection failure.
        ''' </summary>
        Public Sub TryReceiveData()
            Dim r As Result = _ClientFuncs.TryReceiveData()
            If Not r.Success Then
                OnConnectionFail()
                Return
            End If
        End Sub

        Public	Sub Close()
            _bShutdown = True
            _ClientFuncs.Close()
        End Sub

        ''' <summary>
        ''' Closes the stream without setting _bShutdown, so the resulting failure still starts
        ''' recovery.
        ''' </summary>
        Protected Sub InternalClose()
            _ClientFuncs.Close()
        End Sub


        Public ReadOnly Property IsConnected As Boolean
            Get
                Return _ClientFuncs.Isconnected
            End Get
        End Property

        Public ReadOnly Property Settings As ICommonSettings Implements IResultCreator.Settings
            Get
                Return _settings
            End Get
        End Property

        ''' <summary>
        ''' The base version only runs IsHeartbeat and returns Nothing; overrides handle the data.
        ''' </summary>
        Public Overridable Function OnReceiveBytes(ba As BaWithOffset, readlen As Integer) As ByteAppender
            IsHeartbeat(ba.Buff, readlen)
        End Function

        Public Overridable Sub OnConnectionFail()

        End Sub


        Public Overridable Sub OnConnect()
        End Sub

        ''' <summary>
        ''' True when each of the first bytesread bytes is 255. For example, {255,255} gives True,
        ''' {255,0} gives False, and zero bytes gives True.
        ''' </summary>
        Protected Function IsHeartbeat(buff As Byte(), bytesread As Integer) As Boolean
            Dim b As Boolean = True
            For i As Integer = 0 To bytesread - 1
                If Not buff(i) = 255 Then
                    b = False
                End If
            Next
            Return b
        End Function


        Public Function GetNewResult() As Result Implements IResultCreator.GetNewResult
            Return New Result(Me)
        End Function


        ''' <summary>
        ''' When True, a read is posted right after connecting and replies arrive through
        ''' ReadCallback; when False, SendBytes reads only when asked.
        ''' </summary>
        Protected Overridable Property CommenceReadOnStartup As Boolean = True


    End Class

    Public Class PipeClientwithReconnect
		Inherits PipeClient

		Private _thRecon As Thread

		''' <summary>
		''' True while the reconnect thread runs. It blocks a second thread from starting and tells
		''' HeartbeatPipeClient not to start another checker on reconnect.
		''' </summary>
		Protected _isrecon As Boolean
		Sub New(settings As IPipeSettings)
			MyBase.New(settings)
		End Sub

        Public Overrides Sub OnConnectionFail()

            If Not _isrecon Then
                _isrecon = True
                _thRecon = New Thread(AddressOf RegularRecon)
                _thRecon.Start()
            Else
                Send("Attempting to start recon when already running")
            End If

        End Sub

        ''' <summary>
        ''' Waits 0.5 s, then repeats a cycle: sleep 11 s in 1 s steps (i runs 0 to 10) so Close is
        ''' noticed within a second, then try Connectinternal. It stops on success or shutdown.
        ''' </summary>
        Private Sub RegularRecon()
            _isrecon = True
            Send("Reconnection Started")

            Thread.Sleep(500)
            Do While Not _ClientFuncs.Isconnected
                For i As Integer = 0 To 10

                    Thread.Sleep(1000)
                    If _bShutdown Then
                        Exit For
                    End If
                Next

                If Not _bShutdown Then
                    If Connectinternal() Then
                        Exit Do
                    End If
                Else
                    Exit Do
                End If

            Loop
            _isrecon = False
        End Sub

    End Class


    ''' <summary>
    ''' Treats silence as a dead link: if nothing arrives within a 20 s window, the pipe is closed
    ''' and reconnection begins.
    ''' </summary>
    Public Class HeartbeatPipeClient
        Inherits PipeClientwithReconnect

        ''' <summary>
        ''' Set by every receive and cleared by the checker. Nothing at check time means no data
        ''' arrived since the previous check.
        ''' </summary>
        Private Readbuf As Byte()
        Sub New(settings As IPipeSettings)
            MyBase.New(settings)
        End Sub
        ''' <summary>
        ''' Starts the checker thread only on a connect made outside reconnection. Reconnects run
        ''' with _isrecon set, so the existing thread keeps running.
        ''' </summary>
        Public Overrides Sub OnConnect()
            If Not _isrecon Then
                Dim th As Thread = New Thread(AddressOf HeartbeatCheckingThread)
                th.Start()
            End If

        End Sub

        Public Overrides Function OnReceiveBytes(ba As BaWithOffset, readlen As Integer) As ByteAppender
            OnReceiveBytes = MyBase.onReceiveBytes(ba, readlen)
            Readbuf = ba.Buff
        End Function

        ''' <summary>
        ''' Sleeps 20 s in 1 s steps so it exits promptly on shutdown, and skips the check while
        ''' reconnecting. InternalClose leaves _bShutdown False, so the OnConnectionFail call starts
        ''' the retry loop.
        ''' </summary>
        Private Sub HeartbeatCheckingThread()


            Do While Not _bShutdown
                For i As Integer = 0 To 19

                    Thread.Sleep(1000)
                    If _bShutdown Then
                        Exit Sub
                    End If
                Next

                If Not _isrecon Then
                    If Not Readbuf Is Nothing Then
                        Readbuf = Nothing
                    Else

                        If Not _bShutdown Then
                            If Me.IsConnected Then
                                InternalClose()
                            End If
                            OnConnectionFail()
                        End If
                    End If
                End If

            Loop
        End Sub

    End Class
End Namespace
