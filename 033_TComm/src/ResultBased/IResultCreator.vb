' Debug-capable factory contract for new Result objects, exposing common settings and a flag for
' logging reads and writes.
Imports CR.Bytes
Imports DebugSettings
Imports TComm.AGarlaNo
Imports TComm.Sock
Imports TComSettings.Common

Namespace ResultBased
Public Interface IResultCreator
    Inherits IDebugBase
    ReadOnly Property Settings As ICommonSettings
    Function GetNewResult() As Result
    Property LogReadandWrite() As Boolean
End Interface
End Namespace
