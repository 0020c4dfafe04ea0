Imports DebugSettings
Imports DAL.OBJ

Namespace LogicServiceFuncs
Public Interface IMessageSourceCon
    Function Open() As Boolean
    Function Close() As Boolean
    ''' <summary>
    ''' Fills the list the caller passes in rather than returning a new one.
    ''' </summary>
    Sub GetMessages(ByVal lst As List(Of String))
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
