' Contract for an outgoing message. It picks connections through a target finder, builds an output
' object per connection or per connection-and-SD pair, and exposes the user availability, message
' type and text.
Imports NMLogic.LogicServiceFuncs

Namespace _Connections.Targets.After_2017_11_12
    Public Interface IOutPutMessage
        Function GetConnectionList(ByVal cmd As TargetFinderBase) As List(Of IOutputConnectionBuild)
        Function GetOutputObject(con As IOutputConnectionBuild) As OutputObject
        Function GetOutputObject2(consd As IConnectionandSD) As OutputObject

        ReadOnly Property Ua As DAL.OBJ.UserAvailable
        ReadOnly Property msgoutType As NMApp.OutMessageType
        Function GetMessage() As String
    End Interface

End Namespace
