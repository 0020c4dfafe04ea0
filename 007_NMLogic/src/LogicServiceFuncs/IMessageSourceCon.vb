Imports DebugSettings
Imports DAL.OBJ

Namespace LogicServiceFuncs
Public Interface IMessageSourceCon
    Inherits IMessageHandlers
    Function Open() As Boolean
    Function Close() As Boolean
    ''' <summary>
    ''' Fills the list the caller passes in rather than returning a new one.
    ''' </summary>
    Sub GetMessages(ByVal lst As List(Of String))
    Property LogReceiveDirect As Boolean
    ReadOnly Property AutoAddMessages As Boolean
    ReadOnly Property IsConnected As Boolean
    ReadOnly Property ConnectEachTime As Boolean
    Property Debugger As IDebugBase
    Property NM_Connection_Parent As NMConnection

End Interface
''' <summary>
''' What a message source hands its messages on to: the service, an action and a pass-through input.
''' </summary>
Public Interface IMessageHandlers
    Property ServiceFuncs As IServiceFunctions
    Property Sow As DORMERIX.Utilities.Actionsider
    Property PassInCon As IPassInConnection
End Interface
''' <summary>
''' A device link that is opened, read and closed.
''' </summary>
Public Interface IDeviceCom
    Function Open() As Boolean
    Function Close() As Boolean
    Sub GetMessages(ByVal lst As List(Of String))
    ReadOnly Property IsConnected As Boolean
    ReadOnly Property ConnectEachTime As Boolean
    Property Debugger As IDebugBase
End Interface
''' <summary>
''' The byte and text handler of TComSettings, with the connection it belongs to.
''' </summary>
Public Interface IOldMessageHandler
    Inherits TComSettings.Common.IOldMessageHandler
    ReadOnly Property AutoAddMessages As Boolean
    Property NM_Connection_Parent As NMConnection
    Property LogReceiveDirect As Boolean
End Interface
Public Interface IMessageSourcewithInit
    Inherits IMessageSourceCon
    Sub Init()

End Interface
''' <summary>
''' Builds on IMessageSourcewithInit, so an implementer provides Init as well as the heartbeat
''' members.
''' </summary>
Public Interface IMessageSourcewithHeartbeat
    Inherits IMessageSourcewithInit

    ReadOnly Property HeartbeatDelay As TimeSpan
    Function SendHeartBeat() As Boolean
    ReadOnly Property ShouldSendHeartBeat As Boolean
    Property LastsendTime As Date


End Interface
End Namespace
