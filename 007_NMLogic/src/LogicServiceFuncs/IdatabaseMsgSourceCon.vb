' Adds to a message source a single-message fetch, the last upload id reached and a test flag.
Imports DebugSettings
Imports DAL.OBJ

Namespace LogicServiceFuncs
Public Interface IDatabaseMsgSourceCon
    Inherits IMessageSourceCon
    Sub GetOnemessage()
    Property LastUploadid As Long
    Property IsTest As Boolean

End Interface
End Namespace
