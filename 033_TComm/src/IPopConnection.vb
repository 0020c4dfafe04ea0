''' <summary>
''' Connection settings contract: host, port, credentials, millisecond timeout, certificate
''' leniency, a name and a read-only validity flag.
''' </summary>
Public Interface IPopConnection
    Property UseSSSL As Boolean
    Property HostNameIP As String
    Property Password As String
    Property Username As String
    Property InPort As Integer
    Property Name As String
    Property TimeoutMS As Integer
    Property IgnoreInvalidCertificate As Boolean
    ReadOnly Property IsValid As Boolean

End Interface
