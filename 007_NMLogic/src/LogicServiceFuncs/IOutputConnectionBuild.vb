' Extends an output connection with setup from an NMConnection record, heartbeat timing and
' per-device online status updates. This lets one object both configure and run a connection.
Imports DebugSettings
Namespace LogicServiceFuncs
Public Interface IOutputConnectionBuild
    Inherits IOutputConnection
    ReadOnly Property NMCon As DAL.OBJ.NMConnection
    Sub BuildConGetSettings(nmcon As DAL.OBJ.NMConnection)
    Property Debugger As IDebugBase
    Property MessageTimeout As Integer
    ''' <summary>
    ''' OtherInit accepts an object of any type for setup beyond the connection settings.
    ''' </summary>
    Sub OtherInit(Of t)(obj As t)
    Function SendHeartBeat() As Boolean
    ReadOnly Property HeartbeatDelay As TimeSpan
    ReadOnly Property ShouldSendHeartBeat As Boolean

    Sub HandleExtraStuffonMainThread()
    Function GetConnectionList() As DAL.ConnectionList
    Sub UpdateOnlineStatus(lst As List(Of ISDevicInfo))
    Property SdSend() As DAL.OBJ.ServiceDevice

End Interface
End Namespace
