' Holds the upload client's settings and loads and saves them as UpgraderClientSettings.xml in the
' upgrader settings folder, through one serialiser shared by the whole class. Deserialise returns
' a new default instance when nothing can be read, so callers always get an object.
' GetRegClientSettings builds the registration socket settings by combining the address and buffer
' length from the base class with this class's registration port and upload minutes, and it fixes
' the name, retry, timeout and local port.
Imports CR.Serialisation
Imports TCP = TComm.Comm.TCPAsync
Imports TCom = TComm.Comm
Imports System.IO
Imports CS = CodeEx
Public Class ClientUploadsettings
    Inherits Settingsbase


    ''' <summary>
    ''' Shared by every instance, so each method sets Path on it right before reading or writing.
    ''' </summary>
    Private Shared _ser As New XMLSerialise()

    ''' <summary>
    ''' 60 * 60 gives 3600 seconds, which is one hour.
    ''' </summary>
    Public Property SecondsBetweenUploads As Long = 60 * 60
    ''' <summary>
    ''' 8 * 60 gives 480 minutes. GetRegClientSettings passes this value on as
    ''' RegclientSettings.UploadMinutes.
    ''' </summary>
    Public Property UploadMinites As Integer = 8 * 60
    Public Property RegistrationPort As Integer = 9789

    Public Shared Function Deserialise() As ClientUploadsettings
        _ser.Path = Path.Combine(DirectoryPathInfo.UpgraderSettingsPath, "UpgraderClientSettings.xml")
        Dim sets As ClientUploadsettings = _ser.Deserialise(Of ClientUploadsettings)
        If sets Is Nothing Then
            Return New ClientUploadsettings
        End If
        Return sets
    End Function
    Public Sub Serialise()
        Dim dpi As New DirectoryPathInfo
        ' Path.Combine ignores the trailing empty segment, so this is the same file that
        ' Deserialise and SettingsExist use.
        Dim settingsPath As String = Path.Combine(DirectoryPathInfo.UpgraderSettingsPath, "UpgraderClientSettings.xml", "")
        _ser.Path = settingsPath
        _ser.Serialise(Me)
    End Sub
    Public Shared Function SettingsExist() As Boolean
        If IO.File.Exists(Path.Combine(DirectoryPathInfo.UpgraderSettingsPath, "UpgraderClientSettings.xml", "")) Then
            Return True
        End If
        Return False
    End Function
    Public Property RunServiceAsClient As Boolean
    Public Function GetRegClientSettings() As RegclientSettings
        Return New RegclientSettings With {.IPAddress = IPAddress, .RemotePort = RegistrationPort, .ReceiveBuffLen = Receivebuflen,
            .LocalPort = 0, .Name = "Regstration Client", .RetryConnectwaitSecs = 30, .TimeoutMS = 10000, .UploadMinutes = UploadMinites}
    End Function
    ''' <summary>
    ''' Implements the socket client interface and adds UploadMinutes, which has no Implements
    ''' clause and so is reachable only through this class.
    ''' </summary>
    Public Class RegclientSettings
        Implements TComSettings.Sock.IClientSettings
        Public Property UploadMinutes As Integer = 8 * 60
        Public Property RemotePort As Integer Implements TComSettings.Sock.IClientSettings.RemotePort
        Public Property LocalPort As Integer Implements TComSettings.Sock.IClientSettings.LocalPort
        Public Property RetryConnectwaitSecs As Integer Implements TComSettings.Sock.IClientSettings.RetryConnectwaitSecs
        Public Property IPAddress As String Implements TComSettings.Sock.IClientSettings.IPAddress
        Public Property TimeoutMS As Integer Implements TComSettings.Sock.IClientSettings.TimeoutMS
        Public Property Name As String Implements TComSettings.Sock.IClientSettings.Name
        Public Property ReceiveBuffLen As Integer Implements TComSettings.Sock.IClientSettings.ReceiveBuffLen
    End Class

End Class
