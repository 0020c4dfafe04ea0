' Queries SensorTable records, each carrying a table name and a FirstPK value. It splits them into
' the row named SensorDatas and all the others. GetDBInfo supplies an ArchiveConnection, loaded by
' ReadAll through its RegLm view, as this service's connection info instead of the base one.
Imports SQLLib
Imports SQLLib.SqlObject
Imports DORMERIX.Utilities

Namespace Serv
Public Class SensorTableServices
    Inherits NMService(Of OBJ.SensorTable)
    Private Shared _inst As SensorTableServices

    Public Shared ReadOnly Property Inst() As SensorTableServices
        Get
            If _inst Is Nothing Then
                _inst = New SensorTableServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.SensorTable.lProp
    Private Sub New()
        prop = OBJ.SensorTable.Prop
    End Sub
    Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
        ' A new connection object is built and loaded on every call. The DirectCast throws
        ' InvalidCastException if ArchiveConnection is not a RegLm.
        Dim x As New Serv.Archiving.ArchiveConnection
        DirectCast(x, CodeEx.Reg.RegLm).ReadAll()
        Return x
    End Function
    Public Function GetCurrentTables() As List(Of OBJ.SensorTable)
        Dim dataobj As OBJ.SensorTable = New OBJ.SensorTable
        Dim sqldata As JoinInfo = dataobj.SqlData
        ' Exact match on the name SensorDatas, sorted by FirstPK ascending so the lowest start key
        ' comes first.
        sqldata.Where(prop.TableName, "SensorDatas")
        sqldata.OrderAscending(prop.FirstPK)
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Public Function GetArchivedTables() As List(Of OBJ.SensorTable)
        Dim dataobj As New OBJ.SensorTable
        Dim sqldata = dataobj.SqlData
        ' The complement of GetCurrentTables: every row whose name differs from SensorDatas, again
        ' lowest FirstPK first.
        sqldata.WhereNotEqual(prop.TableName, "SensorDatas")
        sqldata.OrderAscending(prop.FirstPK)
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Public Function GetAllByPKOrder() As List(Of OBJ.SensorTable)
        Dim dataobj As New OBJ.SensorTable
        ' Descending order, so the highest FirstPK comes first, unlike the two filtered queries
        ' above.
        dataobj.SqlData.OrderDescending(prop.FirstPK)
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Function SampleFunction() As List(Of OBJ.SensorTable)
        Dim dataobj As OBJ.SensorTable = New OBJ.SensorTable()
        Dim sqldata As SQLLib.SqlObject.JoinInfo = dataobj.SqlData
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Public Overrides Function SaveObject(obj As OBJ.SensorTable) As Boolean
        Return MyBase.SaveObject(obj)
    End Function

End Class
End Namespace
