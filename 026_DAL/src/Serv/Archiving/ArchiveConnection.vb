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
        _built = True
    End Sub
    ''' <summary>
    ''' False while Registry's constructor sets Database to its default "", which is not the archiving database.
    ''' </summary>
    Private _built As Boolean

    Public Overrides Property Database As String
        Get
            ' Reading or writing Database reads or changes the stored archiving database setting.
            Return MyBase.ArchiveData.ArchivingDatabase
        End Get

        Set(value As String)
            If _built Then MyBase.ArchiveData.ArchivingDatabase = value
        End Set
    End Property

    ''' <summary>
    ''' Database is kept under the Archiving key, so the main key's Database is neither read into it nor written from it.
    ''' </summary>
    Protected Overrides Function GetRegkey(sprop As String) As String
        If sprop = "Database" Then Return ""
        Return MyBase.GetRegkey(sprop)
    End Function
End Class

End Namespace
