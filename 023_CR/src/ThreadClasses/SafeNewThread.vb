' Runs a repeating job on its own thread with a cooperative stop. start launches a thread running
' Runthread, which calls WorkerFunction and then Wait in a loop until the stop flag is set. StopMe
' sets that flag, and shutdownsub waits on the AutoResetEvent that Runthread signals on exit,
' aborting the thread after ForceShutdownMS. The stop can run in a background Task, and start
' waits for that Task before launching again. Send and SendEX prefix their messages with Name.
Imports System.Threading
Namespace ThreadClasses
Public MustInherit Class SafeNewThread
    Inherits ADebug.FileWriterObject
    Protected _th As Thread
    ' flag to indicate if we've been asked to do a shutdown
    Private _isStoppedorShuttingDown As Boolean = True
    ''' <summary>
    ''' Created by Runthread and set when it exits, so shutdownsub can wait for the loop to end.
    ''' </summary>
    Protected _ar As System.Threading.AutoResetEvent
    Public UseSyncronousClose As Boolean = False
    Private _stopTask As Task
    ''' <summary>
    ''' Milliseconds that shutdownsub waits before aborting the thread; 0 means wait with no limit.
    ''' </summary>
    Public Property ForceShutdownMS As Integer = 5000
    Protected _lastReset As DateTime = GPI.Dates.Standard.EMPTYDATE
    Public Overridable ReadOnly Property RefreshMinutes As Integer
        Get
            Return 10
        End Get
    End Property

    ''' <summary>
    ''' A True read moves _lastReset to Now, so with RefreshMinutes at 10, a True read is followed
    ''' by False reads for the next ten minutes.
    ''' </summary>
    Public ReadOnly Property ShouldRefresh As Boolean
        Get
            If Now > _lastReset.AddMinutes(RefreshMinutes) Then
                _lastReset = Now
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Protected MustOverride ReadOnly Property Name As String
    Public Overridable ReadOnly Property IsRunningorStarting As Boolean
        Get
            Return Not IsStoppedorShuttingDown
        End Get
    End Property
    ''' <summary>
    ''' Does nothing while the thread is running, and the flag starts True, so the first call
    ''' launches the thread. A pending stop Task is awaited first, unless start runs inside that
    ''' Task, such as from a FinalStop override, where waiting on itself would never end. Exceptions
    ''' from the Task are ignored.
    ''' </summary>
    Public Overridable Sub start()
        If IsStoppedorShuttingDown Then
            Dim pending As Task = _stopTask
            If pending IsNot Nothing AndAlso Task.CurrentId.GetValueOrDefault(-1) <> pending.Id Then
                Try
                    pending.Wait()
                Catch ex As AggregateException
                End Try
            End If
            IsStoppedorShuttingDown = False
            _th = New Threading.Thread(AddressOf Me.Runthread)
            _th.Start()
        End If
    End Sub

    Protected Overridable ReadOnly Property ReadTimeMS As Integer
        Get
            Return 5000
        End Get
    End Property
    Protected Overridable Sub Wait()

        ' ReadTimeMS 5000 gives strms 9, so i runs from 0 to 9: ten 500 ms sleeps. A value of 1200
        ' gives 1.4, so two sleeps, or 1000 ms. The flag is checked before each sleep, so a stop
        ' ends the wait within about 500 ms.
        Dim strms As Double = (ReadTimeMS / 500) - 1
        For i As Double = 0 To strms
            If IsStoppedorShuttingDown Then
                Return
            End If
            System.Threading.Thread.Sleep(500)
        Next

    End Sub
    ReadOnly Property IsRunning As Boolean
        Get
            Return Not IsStoppedorShuttingDown
        End Get
    End Property


    Protected Property IsStoppedorShuttingDown As Boolean
        Get
            Return _isStoppedorShuttingDown
        End Get
        Set(ByVal value As Boolean)
            _isStoppedorShuttingDown = value
        End Set
    End Property
    Protected MustOverride Sub WorkerFunction()
    Protected Overridable Sub OnStop()
        Send("worker func thread finished")
    End Sub
    Protected Overridable Sub OnStart()
    End Sub
    Protected Overridable Sub Runthread()
        Send("thread started")
        OnStart()
        _ar = New System.Threading.AutoResetEvent(False)
        Try
            Try

                ' WorkerFunction always runs at least once. The flag is checked only after Wait,
                ' so a stop requested mid-pass ends the loop once the current pass is done.
                Do
                    WorkerFunction()
                    Wait()

                    If IsStoppedorShuttingDown Then
                        Send("Thread exiting loop")
                        Exit Do
                    End If
                Loop
            Catch ex As Threading.ThreadAbortException
                ' ThreadAbortException is raised again at the end of this Catch, so only the
                ' Finally block runs after it.
                SendEX("Runthread", ex)
            Catch ex As Exception
                HandleException(ex)
                ' Setting the flag makes IsRunning turn False once an unexpected error ends the
                ' loop.
                IsStoppedorShuttingDown = True
            End Try
        Finally  ' the thread could be aborted or something happened that I didn't handle
            ' Signalling releases a shutdownsub that is waiting for the thread; OnStop runs on
            ' every exit path.
            If _ar IsNot Nothing Then
                _ar.Set()
            End If
            OnStop()
        End Try
    End Sub

    Protected Overridable Sub HandleException(ex As Exception)
        ' Errors raised while reporting are swallowed, so OnHandleException is always reached.
        Try
            Me.SendEX("Safenew threadHandleException", ex)
            If TypeOf (ex) Is System.Threading.ThreadAbortException Then
                If _ar IsNot Nothing Then
                    _ar.Set()
                End If
                OnStop()
            End If
        Catch
        End Try
        OnHandleException(ex)


    End Sub
    Protected Overridable Sub OnHandleException(ex As Exception)

    End Sub
    Protected Overridable Sub StopInternal()
        IsStoppedorShuttingDown = True
    End Sub
    ''' <summary>
    ''' A second call while stopping returns at once. With UseSyncronousClose, the caller blocks in
    ''' shutdownsub for up to ForceShutdownMS; otherwise a Task runs it, and the Task is kept so
    ''' that start can wait for it.
    ''' </summary>
    Public Overridable Sub StopMe()
        If IsStoppedorShuttingDown Then
            Return
        End If
        IsStoppedorShuttingDown = True
        If UseSyncronousClose Then
            shutdownsub()
        Else
            Dim tk As New Task(AddressOf Me.shutdownsub)
            _stopTask = tk
            tk.Start()
        End If
    End Sub
    Protected Overridable Sub shutdownsub()
        If _ar IsNot Nothing Then
            If ForceShutdownMS = 0 Then
                Send("Waiting forever for thread")
                _ar.WaitOne()
            Else
                ' If the loop has not signalled in time, a thread that is still alive is aborted.
                If _ar.WaitOne(ForceShutdownMS) = False Then
                    If _th IsNot Nothing Then
                        If _th.IsAlive Then
                            Send("Aborting thread waited " & ForceShutdownMS & " ms ")
                            _th.Abort()
                        End If
                    End If
                Else
                    Send("Thread stopped after successfully waited " & ForceShutdownMS & " ms ")
                End If
            End If
            ' The fields are cleared before FinalStop, so a later start builds a fresh thread and
            ' event.
            _ar = Nothing
        End If
        _th = Nothing
        Me.FinalStop()
    End Sub
    Public Overridable Sub FinalStop()
    End Sub
    ''' <summary>
    ''' With Name "Export", a message becomes "Export thread started".
    ''' </summary>
    Public Overrides Sub Send(msg As String)
        MyBase.Send(Name & " " & msg)
    End Sub
    Public Overrides Sub SendEX(preamble As String, ex As Exception)
        MyBase.SendEX(Name & " " & preamble, ex)
    End Sub

End Class
End Namespace
