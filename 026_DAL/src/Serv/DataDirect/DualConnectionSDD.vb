' Supplies the two SensorDataDirect services to the dual-connection base; the archive one gets its
' connection settings from the archive configuration.
Imports DAL.OBJ

Namespace Serv.DataDirect
Public Class DualConnectionSDD
    Inherits DualConnection(Of SensorDataDirect)

    Public Overrides Function GetNewArchCon() As SQLLib.Serv.ServiceBase
        Return New sddDataDirectArchServ
    End Function

    Public Overrides Function GetNewNMCon() As SQLLib.Serv.ServiceBase
        Return New sddDataDirectNMServ
    End Function

    Public Class sddDataDirectNMServ
        Inherits NMService(Of SensorDataDirect)

    End Class

    Public Class sddDataDirectArchServ
        Inherits NMService(Of SensorDataDirect)

        ''' <summary>
        ''' Builds and reads the archive settings again on every call; unlike the message archive
        ''' service, saves keep the default key handling.
        ''' </summary>
        Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
            Dim archiveSettings As New DAL.Serv.Archiving.ArchiveConnection
            archiveSettings.ReadAll()
            Return archiveSettings
        End Function
    End Class
End Class
End Namespace
