' Declares an error handler contract that exposes a read/write service-stopped flag.
Imports SQLLib.Serv.Errors

Namespace Common
    Public Interface IErrorHandler

        Property IsServiceStopped As Boolean
    End Interface
End Namespace
