Namespace AGarlaNo.Client
    ''' <summary>
    ''' A SocClient with a background thread, started by the first Connect, that waits
    ''' RetryConnectwaitSecs at a time: after each wait a dropped connection is made again, and
    ''' after every RegularWaitSecs worth of waits (settings that have it) SendHeartBeatOrReconnect
    ''' runs when HasRegularConnect is set. Close ends the thread.
    ''' </summary>
    Public MustInherit Class SocClentWithReConnect
        Inherits SocClient

        Public Property HasRegularConnect As Boolean = True
        Protected _ThreadStarted As Boolean
        ''' <summary>
        ''' Waits per regular reconnect; 0 means none.
        ''' </summary>
        Protected _Reconcount As Integer

        Public Sub New(settings As TComSettings.Sock.IClientSettings)
            MyBase.New(settings)
            Dim rs = TryCast(settings, TComSettings.Sock.IClientRegularConnectSettings)
            If rs IsNot Nothing AndAlso rs.RegularWaitSecs > 0 Then
                _Reconcount = Math.Max(1, rs.RegularWaitSecs \ Math.Max(1, settings.RetryConnectwaitSecs))
            End If
        End Sub

        Public Overrides Function Connect() As Boolean
            Dim bret = MyBase.Connect()
            StartWorker()
            Return bret
        End Function

        Private Sub StartWorker()
            If _ThreadStarted OrElse _isExternalClose Then Return
            _ThreadStarted = True
            Dim th As New Threading.Thread(AddressOf WorkerFuncs)
            th.IsBackground = True
            th.Start()
        End Sub

        Protected Overridable Sub WorkerFuncs()
            _ThreadStarted = True
            Dim waitcount As Integer
            While Not _isExternalClose
                Waitforretry()
                If _isExternalClose Then Exit While
                waitcount += 1
                If waitcount = _Reconcount Then
                    If HasRegularConnect Then
                        SendHeartBeatOrReconnect()
                    Else
                        AfterShortWait()
                    End If
                    waitcount = 0
                Else
                    AfterShortWait()
                End If
            End While
            _ThreadStarted = False
        End Sub

        ''' <summary>
        ''' Waits RetryConnectwaitSecs (at least one second), ending early on Close.
        ''' </summary>
        Protected Sub Waitforretry()
            Dim steps As Integer = Math.Max(1, ClientSettings.RetryConnectwaitSecs) * 10
            For i = 1 To steps
                If _isExternalClose Then Exit Sub
                Threading.Thread.Sleep(100)
            Next
        End Sub

        Protected Overridable Sub AfterShortWait()
            If Not IsConnectedandRunning Then
                LogMe("reconnecting")
                Connect()
            End If
        End Sub

        ''' <summary>
        ''' The regular reconnect: the connection is closed and made again.
        ''' </summary>
        Protected Overridable Sub SendHeartBeatOrReconnect()
            InternalClose()
            Connect()
        End Sub
    End Class
End Namespace
