Imports DebugSettings

''' <summary>
''' The SMS gateway client the service sends through: SMSCallbackClient with a background thread,
''' started by the first Connect, that waits RetryConnectwaitSecs at a time, connects again after
''' the link drops, and after every RegularWaitSecs worth of waits repeats the span request as a
''' heartbeat when HasRegularConnect is set. Close ends the thread.
''' </summary>
Public Class SimpleSMSClient
    Inherits SMSCallbackClient

    Public Property HasRegularConnect As Boolean = True
    Public Property Debugger As IDebugBase
    Protected _ThreadStarted As Boolean
    ''' <summary>
    ''' Waits per heartbeat; 0 means none.
    ''' </summary>
    Protected _Reconcount As Integer

    Public Sub New(ByVal settings As TComSettings.Sock.ISMSSetting)
        MyBase.New(settings, Nothing)
        ' The thread below reconnects; a second reconnect from the base would open a second link.
        HasReconnection = False
        If settings IsNot Nothing AndAlso settings.RegularWaitSecs > 0 Then
            _Reconcount = Math.Max(1, settings.RegularWaitSecs \ Math.Max(1, settings.RetryConnectwaitSecs))
        End If
    End Sub

    Public Property LogReadandWrite As Boolean
        Get
            Return LogRead
        End Get
        Set(ByVal value As Boolean)
            LogRead = value
            Logwrite = value
        End Set
    End Property

    Public ReadOnly Property IsConnectedandRunning As Boolean
        Get
            Return IsConnected
        End Get
    End Property

    Public Overrides Function Connect() As Boolean
        Dim bret As Boolean = MyBase.Connect()
        If Not _ThreadStarted AndAlso Not _isExternalClose Then
            _ThreadStarted = True
            Dim th As New Threading.Thread(AddressOf WorkerFuncs)
            th.IsBackground = True
            th.Start()
        End If
        Return bret
    End Function

    Protected Overridable Sub WorkerFuncs()
        _ThreadStarted = True
        Dim waitcount As Integer
        While Not _isExternalClose
            Waitforretry()
            If _isExternalClose Then Exit While
            waitcount += 1
            If waitcount = _Reconcount AndAlso HasRegularConnect Then
                SendHeartBeatOrReconnect()
                waitcount = 0
            Else
                If waitcount = _Reconcount Then waitcount = 0
                AfterShortWait()
            End If
        End While
        _ThreadStarted = False
    End Sub

    ''' <summary>
    ''' Waits RetryConnectwaitSecs (at least one second), ending early on Close.
    ''' </summary>
    Protected Sub Waitforretry()
        For i = 1 To Math.Max(1, _settings.RetryConnectwaitSecs) * 10
            If _isExternalClose Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
    End Sub

    Protected Overridable Sub AfterShortWait()
        If Not IsConnected Then Connect()
    End Sub

    Protected Overridable Sub SendHeartBeatOrReconnect()
        If IsConnected Then
            ReconnectOrHeartBeatAfterRegularWait()
        Else
            Connect()
        End If
    End Sub
End Class
