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
    Property SocketType As SocketType
End Interface

Public Interface IClientSettings
    Inherits ISockSetting
    Property RemotePort As Integer
    Property RetryConnectwaitSecs As Integer
End Interface


Public Interface IClientRegularConnectSettings
    Inherits IClientSettings, IRegularWaitSecs
    ' Not Use RetryConnectWaitSecs as a client work as server and times out the connection get a client connection and start receiving from it
End Interface

''' <summary>
''' This ends the client chain, so implementers also supply every client, socket and common member.
''' </summary>
Public Interface ISMSSetting
    Inherits IClientRegularConnectSettings
    Inherits TComSettings.ICommSetting

    Property SMSPortNo As Integer
    Property SMSCentreNo As String
    Property Password As String
    Property UserId As String
    Property CurrentSendingID() As Long

    Sub SaveSendingId()


End Interface

End Namespace
