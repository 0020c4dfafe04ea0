Namespace Common
Public Interface IFTPClientSettings
    Inherits IFTPSettings
    Property RemotePort As Integer
End Interface

Public Interface IFTPServerSettings
    Inherits IFTPSettings
    'Inherit or Implemented to create FTP Server settings as separate entity
    Property RemotePort As Integer
End Interface

''' <summary>
''' Repeats the common members but does not inherit ICommonSettings; RemotePort is only on derived
''' interfaces.
''' </summary>
Public Interface IFTPSettings
    Property ReceiveBuffLen() As Integer
    Property IPAddress() As String
    Property TimeoutMS As Integer
    Property Name As String
End Interface
End Namespace
