' Shared settings base that takes timeout and receive-buffer properties from Sock and adds a name.
Namespace Common
    Public Interface ICommonSettings
        Inherits Sock.ITimeoutMS, Sock.IReceiveBufflen
        Property Name As String

    End Interface
End Namespace
