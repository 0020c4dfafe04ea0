Namespace Sock
Public Interface ISockSettings
    Inherits Common.ICommonSettings
    Property IPAddress As String
End Interface

''' <summary>
''' A server has only a listening port, with no remote or local port.
''' </summary>
Public Interface IServerSettings
    Inherits ISockSettings
    Property ListeningPort As Integer
End Interface

Public Interface IClientSettings
    Inherits ISockSettings
    Property RemotePort As Integer
    Property LocalPort As Integer
    Property RetryConnectwaitSecs As Integer
End Interface


Public Interface IClientRegularConnectSettings
    Inherits IClientSettings
    ' Not Use RetryConnectWaitSecs as a client work as server and times out the connection get a client connection and start receiving from it
    Property RegularWaitSecs As Integer
End Interface

''' <summary>
''' This ends the client chain, so implementers also supply every client, socket and common member.
''' </summary>
Public Interface ISMSSetting
    Inherits IClientRegularConnectSettings

    Property SMSPortNo As Integer
    Property SMSCentreNo As String
    Property Password As String
    Property UserId As String
    Property CurrentSendingID() As Long

    Sub SaveSendingId()


End Interface

End Namespace
