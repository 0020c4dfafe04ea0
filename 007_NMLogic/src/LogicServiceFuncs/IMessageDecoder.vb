' Decodes a message string into a CurrentMessage; nmpk is -1 when the caller does not pass it.
Namespace LogicServiceFuncs
Public Interface IMessageDecoder

    Function Decode(msg As String, Optional nmpk As Integer = -1) As DAL.OBJ.CurrentMessage
    Sub Refresh()
    Property logger As DebugSettings.IDebugBase
End Interface
End Namespace
