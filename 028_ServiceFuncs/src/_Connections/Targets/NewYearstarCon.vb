' Adapts a nested client to the output-connection contract used by the service. The constructor
' looks up gateway settings for the given connection record and builds the client from them. Open,
' Close, SendMessage and IsConnected then all delegate to that single client. The outer class
' reports that it neither sends heartbeats nor connects per message, so keep-alive work is left to
' the client's own worker loop.
Imports DAL.OBJ
Imports System.Net.Sockets
Imports DebugSettings
Imports NMLogic.LogicServiceFuncs
Imports CR.Bytes
Imports TComm.AGarlaNo.ASocBase
Imports TComSettings.Sock
Imports YeaStarConnection

Namespace _Connections.Targets
Public Class NewYearstarCon
    Implements IOutputConnectionBuild

    ''' <summary>
    ''' Sets HasRegularConnect, so the worker loop periodically calls SendHeartBeatOrReconnect
    ''' instead of only waiting. Logging of reads and writes is switched off.
    ''' </summary>
    Public Class SubCon
        Inherits SimpleSMSClient
        Public Sub New(settings As ISMSSetting)
            MyBase.New(settings)
            Me.HasRegularConnect = True
            LogReadandWrite = False
        End Sub
        Protected Overrides Sub SendHeartBeatOrReconnect()
            MyBase.SendHeartBeatOrReconnect()
        End Sub

        ''' <summary>
        ''' Each pass waits, then counts. On every _Reconcount-th pass it heartbeats or reconnects,
        ''' and the counter is reset to zero. For example, with _Reconcount 5, passes 1 to 4 take
        ''' the short wait and pass 5 heartbeats. If _Reconcount is zero or less, the counter never
        ''' matches, because it is incremented before the test. _ThreadStarted marks the loop as
        ''' running.
        ''' </summary>
        Protected Overrides Sub WorkerFuncs()

            _ThreadStarted = True
            Dim waitcount As Integer

            While Not _isExternalClose
                Waitforretry()
                ' Tested again after the wait so that a close requested during the wait ends the
                ' loop without one more heartbeat.
                If _isExternalClose Then
                    Exit While
                End If
                waitcount = waitcount + 1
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

    End Class
    Public Property SdSend As ServiceDevice Implements IOutputConnectionBuild.SdSend
    ''' <summary>
    ''' Performs the same lookup the constructor uses to build the client, so callers can check for
    ''' settings before constructing.
    ''' </summary>
    Public Shared Function HasNeosettings(nmcon As NMConnection) As Boolean
        Return NeoGateSetting.DB.GetNeoGate(nmcon) IsNot Nothing
    End Function
    Sub New(nmcon As NMConnection)
        _nmcon = nmcon
        Dim ns = NeoGateSetting.DB.GetNeoGate(nmcon)
        _con = getnewcon(ns)
        LogAllMessages = False

    End Sub
    ''' <summary>
    ''' Overridable so derived connections can supply their own SubCon subclass. Because the
    ''' constructor calls it, an override runs before the derived class's constructor body.
    ''' </summary>
    Protected Overridable Function getnewcon(ns As NeoGateSetting) As SubCon
        Return New SubCon(ns)
    End Function
    ReadOnly Property NMCon As NMConnection Implements IOutputConnectionBuild.NMCon
        Get
            Return _nmcon
        End Get
    End Property
    Dim _nmcon As NMConnection
    Dim _con As SubCon

    ''' <summary>
    ''' Thirty seconds, expressed in milliseconds.
    ''' </summary>
    Public Property MessageTimeout As Integer = 30 * 1000 Implements IOutputConnectionBuild.MessageTimeout


    ''' <summary>
    ''' Built from a seconds count, which TimeSpan normalises; for example, 90 becomes 1 minute 30
    ''' seconds.
    ''' </summary>
    ReadOnly Property HeartbeatDelay As TimeSpan Implements IOutputConnectionBuild.HeartbeatDelay
        Get
            Return New TimeSpan(0, 0, _nmcon.RegularConnectSeconds)
        End Get
    End Property

    ReadOnly Property ShouldSendHeartBeat As Boolean Implements IOutputConnectionBuild.ShouldSendHeartBeat
        Get
            Return False
        End Get
    End Property
    Public Property LogAllMessages As Boolean = True Implements IOutputConnectionBuild.LogAllMessages

    ReadOnly Property Connectionpk As Integer Implements IOutputConnectionBuild.Connectionpk
        Get
            Return CInt(_nmcon.PrimaryKey)
        End Get
    End Property
    ReadOnly Property IsConnected As Boolean Implements IOutputConnectionBuild.IsConnected
        Get
            Return _con.IsConnectedandRunning
        End Get
    End Property

    ReadOnly Property ConnectEachTime As Boolean Implements IOutputConnectionBuild.ConnectEachTime
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The setter also pushes the debugger into the client, so debugging reaches the connection
    ''' thread as well.
    ''' </summary>
    Public Overridable Property Debugger As IDebugBase Implements IOutputConnectionBuild.Debugger
        Set(value As IDebugBase)
            _Debugger = value
            If _con IsNot Nothing Then
                _con.Debugger = value
            End If
        End Set
        Get
            Return _Debugger
        End Get
    End Property


    Dim _Debugger As IDebugBase
    Public Sub BuildConGetSettings(nmcon As NMConnection) Implements IOutputConnectionBuild.BuildConGetSettings

    End Sub

    Public Sub OtherInit(Of t)(obj As t) Implements IOutputConnectionBuild.OtherInit

    End Sub

    Public Sub HandleExtraStuffonMainThread() Implements IOutputConnectionBuild.HandleExtraStuffonMainThread

    End Sub

    Public Sub Init(debugger As IDebugBase) Implements IOutputConnectionBuild.Init

    End Sub

    ''' <summary>
    ''' Every listed device is marked offline and not required, because this connection reports no
    ''' per-device status.
    ''' </summary>
    Public Sub UpdateOnlineStatus(lst As List(Of ISDevicInfo)) Implements IOutputConnectionBuild.UpdateOnlineStatus
        For Each isd In lst
            isd.TestOnlineStatus.IsOnline = False
            isd.TestOnlineStatus.IsOnlineRequired = False
        Next
    End Sub

    Public Function SendHeartBeat() As Boolean Implements IOutputConnectionBuild.SendHeartBeat
        Return False
    End Function

    Public Function GetConnectionList() As DAL.ConnectionList Implements IOutputConnectionBuild.GetConnectionList
        Return Nothing
    End Function

    ''' <summary>
    ''' The message bytes are wrapped in a ByteAppender and sent to the object's device address. The
    ''' client's result is returned unchanged.
    ''' </summary>
    Public Function SendMessage(oo As OutputObject) As Boolean Implements IOutputConnectionBuild.SendMessage
        Dim bar = New ByteAppender(oo.msg)

        Return _con.SendMessage(oo.deviceaddress, bar)

    End Function

    Public Function Open() As Boolean Implements IOutputConnectionBuild.Open
        Return _con.Connect
    End Function

    ''' <summary>
    ''' Returns True whatever the client's Close does.
    ''' </summary>
    Public Function Close() As Boolean Implements IOutputConnectionBuild.Close
        _con.Close()
        Return True
    End Function

End Class

End Namespace
