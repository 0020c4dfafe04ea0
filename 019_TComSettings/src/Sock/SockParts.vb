Namespace Sock
    ''' <summary>
    ''' Single-member settings that the socket, client and server settings are built from; each
    ''' member is declared once, here, so an implementer can name it through any interface above it.
    ''' </summary>
    Public Interface ITimeoutMS
        Property TimeoutMS As Integer
    End Interface

    Public Interface IReceiveBufflen
        Property ReceiveBuffLen As Integer
    End Interface

    Public Interface ILocalPort
        Property LocalPort As Integer
    End Interface

    Public Interface IRegularWaitSecs
        Property RegularWaitSecs As Integer
    End Interface

    ''' <summary>
    ''' Socket settings with the local port a client binds to.
    ''' </summary>
    Public Interface ISockSetting
        Inherits ISockSettings, ILocalPort
    End Interface

    ''' <summary>
    ''' Whether a connection acts as the IP client or the IP server; the values are those of the
    ''' IP client and server members of ConnectionType.
    ''' </summary>
    Public Enum SocketType
        IP_Connection_Client = 2
        IP_Connection_Server = 3
    End Enum
End Namespace
