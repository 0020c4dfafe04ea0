' Provides two singleton data services for the archive database. One serves raw sensor rows. The
' other serves the SensorTables index, which records which physical table holds which range of
' sensor rows. Both replace the inherited Registry connection with an ArchiveConnection that is
' read fresh on each GetDBInfo call. SensorTableSv adds queries that split the index into the live
' table and its archived copies.
Imports DAL.ArchOld.Objects.SqlDirect
Namespace ArchOld.DirectServices
Public Class SDDSv
    Inherits NMService(Of SensorDataDirect)
    Private Shared _inst As SDDSv
    Private prop As SensorDataDirect.XProp = SensorDataDirect.Prop
    Public Shared ReadOnly Property Inst As SDDSv
        Get
            ' Created on first access; the private constructor makes Inst the only way to get an
            ' instance.
            If _inst Is Nothing Then
                _inst = New SDDSv
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
    End Sub
    Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
        ' Overrides NMService's Registry connection so these objects are read from and saved to
        ' the archive database; ReadAll loads the connection settings before it is handed back.
        Dim cd As New ArchivedData.Base.ArchiveConnection
        cd.ReadAll()
        Return cd
    End Function

End Class

Public Class SensorTableSv
    Inherits NMService(Of SensorTable)
    Private Shared _inst As SensorTableSv
    Private prop As SensorTable.XProp = SensorTable.Prop
    Public Shared ReadOnly Property Inst As SensorTableSv
        Get
            If _inst Is Nothing Then
                _inst = New SensorTableSv
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
    End Sub
    Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
        Dim cd As New ArchivedData.Base.ArchiveConnection
        cd.ReadAll()
        Return cd
    End Function
    Public Function GetCurrentTables() As List(Of SensorTable)
        Dim st = New SensorTable
        Dim jn = st.SqlData
        ' The live table is the row whose TableName is "SensorDatas", the same default a new
        ' SensorTable starts with; ascending FirstPK puts the lowest key range first.
        jn.Where(prop.TableName, "SensorDatas")
        jn.OrderAscending(prop.FirstPK)
        Return MyBase.GetListFromQuery(st.SqlData)
    End Function
    Public Function GetArchivedTables() As List(Of SensorTable)
        Dim st = New SensorTable
        Dim jn = st.SqlData
        ' Every other row counts as an archive; ascending FirstPK order lets
        ' SensorTable.SetfromarchiveList take the last item as the newest archive.
        jn.WhereNotEqual(prop.TableName, "SensorDatas")
        jn.OrderAscending(prop.FirstPK)
        Return MyBase.GetListFromQuery(st.SqlData)
    End Function
    Public Function GetAllByPKOrder() As List(Of SensorTable)
        Dim st = New SensorTable
        Dim jn = st.SqlData
        ' Descending, so the row with the highest starting key comes first.
        jn.OrderDescending(prop.FirstPK)
        Return MyBase.GetListFromQuery(st.SqlData)
    End Function

    Public Function SampleFunction() As List(Of SensorTable)
        Dim st = New SensorTable
        Dim jn = st.SqlData
        ' No filter or order is added, so every index row comes back in whatever order the
        ' database gives.
        Return MyBase.GetListFromQuery(st.SqlData)
    End Function

    Public Overrides Function SaveObject(obj As SensorTable) As Boolean
        Return MyBase.SaveObject(obj)
    End Function

End Class

End Namespace
