' Socket settings shared by the client and server settings classes: port, address, receive buffer
' length and name. Either object can be passed wherever ISettings is expected. Port defaults to
' 2349 and the buffer to 2000.
Imports TCP = TComm.Comm.TCPAsync
Imports TCom = TComm.Comm
Imports CS = CodeEx
Public Class Settingsbase
    Implements TComSettings.SycroSocket.ISettings
    Public Property Port As Integer = 2349 Implements TComSettings.SycroSocket.ISettings.Port
    Public Property IPAddress As String Implements TComSettings.SycroSocket.ISettings.IPAddress
    Public Property Receivebuflen As Integer = 2000 Implements TComSettings.SycroSocket.ISettings.Receivebuflen
    Public Property Name As String Implements TComSettings.SycroSocket.ISettings.Name

    Private Function GetUpgraderFileName(di As DirectoryPathInfo, filename As String) As String
        Return di.GetPath(True, filename, di.Upgrader.DisplayName)
    End Function
End Class
