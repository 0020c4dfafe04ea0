' Holds the server's upload settings and stores them as UpgraderServerSettings.xml in the upgrader
' settings folder. Each call creates its own serialiser for that path. Deserialise falls back to a
' new default instance when nothing loads, and SettingsExist only checks that the file exists.
Imports CR.Serialisation
Imports System.IO
Public Class ServerUploadSettings
    Inherits Settingsbase

    Public Sub Serialise()
        Dim ser As New XMLSerialise(Path.Combine(DirectoryPathInfo.UpgraderSettingsPath, "UpgraderServerSettings.xml"))
        ser.Serialise(Me)
    End Sub
    Public Shared Function Deserialise() As ServerUploadSettings
        Dim ser As New XMLSerialise(Path.Combine(DirectoryPathInfo.UpgraderSettingsPath, "UpgraderServerSettings.xml"))
        Dim sets As ServerUploadSettings = ser.Deserialise(Of ServerUploadSettings)
        If sets Is Nothing Then
            Return New ServerUploadSettings
        End If
        Return sets
    End Function
    Public Shared Function SettingsExist() As Boolean
        If IO.File.Exists(Path.Combine(DirectoryPathInfo.UpgraderSettingsPath, "UpgraderServerSettings.xml", "")) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Defaults to True, so settings that are created new or fall back to the default run as the
    ''' server.
    ''' </summary>
    Public Property RunServiceAsServer As Boolean = True

End Class
