' Turns a raw message string into a parsed message object.
Namespace LogicServiceFuncs
Public Interface IMapper
    Function Map(msg As String) As NMApp.MessageParts.MessageBase

End Interface
End Namespace
