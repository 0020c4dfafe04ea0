' Supplies the two MessageDataDirect services to the dual-connection base: a plain one for the
' main database and one whose connection settings come from the archive configuration.
Imports DAL.OBJ

Namespace Serv.DataDirect
Public Class DualConnectionMDD
    Inherits DualConnection(Of MessageDataDirect)

    Public Overrides Function GetNewArchCon() As SQLLib.Serv.ServiceBase
        Return New MDataDirectArchServ
    End Function

    Public Overrides Function GetNewNMCon() As SQLLib.Serv.ServiceBase
        Return New MDataDirectNMServ
    End Function

    Public Class MDataDirectNMServ
        Inherits NMService(Of MessageDataDirect)

    End Class

    Public Class MDataDirectArchServ
        Inherits NMService(Of MessageDataDirect)

        ''' <summary>
        ''' Builds and reads the archive settings again on every call.
        ''' </summary>
        Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
            Dim archiveSettings As New DAL.Serv.Archiving.ArchiveConnection
            archiveSettings.ReadAll()
            Return archiveSettings
        End Function
        Public Overrides Function SaveObject(obj As MessageDataDirect) As Boolean
            ' Inserts the object's own primary key, so a row copied into the archive keeps its
            ' key.
            obj.SqlData.InsertPK = True
            Return MyBase.SaveObject(obj)
        End Function
    End Class
End Class
End Namespace
