' Named-pipe settings, made of the common settings plus the pipe's name.
Imports TComSettings.Common

Namespace Pipe
Public Interface IPipeSettings
    Inherits ICommonSettings
    Property PipeName As String
End Interface
End Namespace
