' Standalone socket settings for port, address, buffer length and name, not built on
' ICommonSettings.
Namespace SycroSocket
Public Interface ISettings
    Property Port() As Integer
    Property IPAddress() As String
    Property Receivebuflen As Integer
    Property Name() As String
End Interface
End Namespace
