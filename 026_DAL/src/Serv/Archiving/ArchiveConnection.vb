Namespace Serv.Archiving
''' <summary>
''' Registry-backed settings whose Database is the archiving database.
''' </summary>
Public Class ArchiveConnection
    Inherits NMApp.Registry
    Implements GPI.Connections.IDBConIndex

    Public Property Index As Integer Implements GPI.Connections.IDBConIndex.Index
    Private Shared _inst As ArchiveConnection

    Sub New()
        MyBase.New
        ' Every instance has Index 1.
        Index = 1
    End Sub

    Public Overrides Property Database As String
        Get
            ' Reading or writing Database reads or changes the stored archiving database setting.
            Return MyBase.ArchiveData.ArchivingDatabase
        End Get

        Set(value As String)
            MyBase.ArchiveData.ArchivingDatabase = value
        End Set
    End Property
End Class

End Namespace
