''' <summary>
''' A client connection's settings with the connect-each-time, regular reconnect and always-read
''' choices of a device link, such as the SMS gateway's.
''' </summary>
Public Interface ICommSetting
    Inherits Sock.IClientRegularConnectSettings
    Property ConnectEachTime As Boolean
    Property RegularConnectMinutes As Integer
    Property AlwaysTryRead As Boolean
End Interface
