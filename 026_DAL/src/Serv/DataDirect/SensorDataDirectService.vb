' Lazily created single service that reads and writes sensor data rows in the main database and
' the archive through one shared dual-connection object. Queries filter by analog sensor ids and
' an inclusive receive-time range. The archived read goes over a list of tables, sends each one to
' the right connection, and collects the rows into one list. Saves and deletes first set which
' table the object points at.
Imports DAL.OBJ
Imports SQLLib

Namespace Serv.DataDirect
''' <summary>
''' Service class to open and or add data directly to the data (GetSensorDataArchived)
''' Pulls records from the Archive and the SensorDatas table.  This is used to display data in a DataEntry Window.
''' </summary>
''' <remarks></remarks>
Public Class SensorDataDirectService
    Private Shared _inst As SensorDataDirectService
    Private prop As SensorDataDirect.lProp
    ''' <summary>
    ''' Created when the class is first used, so the null check in BS only matters if the field is
    ''' cleared.
    ''' </summary>
    Shared _BS As New DualConnectionSDD

    Public Shared ReadOnly Property Inst As SensorDataDirectService
        Get
            If _inst Is Nothing Then _inst = New SensorDataDirectService
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = SensorDataDirect.Prop
    End Sub

    Public Shared ReadOnly Property BS As DualConnectionSDD
        Get
            If _BS Is Nothing Then _BS = New DualConnectionSDD
            Return _BS
        End Get
    End Property

    ''' <summary>
    ''' For each table, the query is built against that table name and filtered by sensor id, and
    ''' the table adds its own date conditions. Only the table named "SensorDatas" is read from the
    ''' main connection; any other table is read from the archive. With two tables, the result is
    ''' the first table's rows followed by the second's.
    ''' </summary>
    Public Function GetSensorDataArchived(ByVal startdate As DateTime, ByVal enddate As DateTime, ByVal lstAnaId As List(Of Integer), ByVal lstsd As List(Of SensorTable)) As List(Of DAL.OBJ.SensorDataDirect)
        Dim lst As New List(Of DAL.OBJ.SensorDataDirect)
        For Each stbl In lstsd
            Dim qu = (New SensorDataDirect(stbl.TableName)).SqlData
            qu.WhereIn(prop.AnaSensor_ID, lstAnaId)
            stbl.Where(qu.GetMe, startdate, enddate)

            If stbl.TableName = "SensorDatas" Then
                BS.AddToMessageList(qu.GetMe, Connections.NMCON, lst)
            Else
                BS.AddToMessageList(qu.GetMe, Connections.ARCHCON, lst)
            End If
            qu = Nothing
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Reads only the main connection; both time bounds are inclusive.
    ''' </summary>
    Public Function GetSensorDataDirect(ByVal startdate As DateTime, ByVal enddate As DateTime, ByVal lstAnaId As List(Of Integer)) As List(Of DAL.OBJ.SensorDataDirect)
        Dim mess As New SensorDataDirect
        mess.SqlData.WhereIn(prop.AnaSensor_ID, lstAnaId)
        mess.SqlData.WhereGreaterorEqual(prop.Time_Received, startdate)
        mess.SqlData.WhereLessorEqual(prop.Time_Received, enddate)
        Return BS.GetListFromQuery(mess.SqlData, Connections.NMCON)

    End Function

    ''' <summary>
    ''' No sensor filter, so every sensor's rows in the range are returned.
    ''' </summary>
    Public Function GetSensorDataDirect(ByVal startdate As DateTime, ByVal enddate As DateTime) As List(Of DAL.OBJ.SensorDataDirect)

        Dim qu = BS.GetNewQuery(startdate, enddate)
        Return BS.GetListFromQuery(qu, Connections.NMCON)

    End Function

    ''' <summary>
    ''' Top 10 with ascending order returns the ten lowest keys at or below pk. For example, with
    ''' keys 1 to 100 and pk 100, this returns keys 1 to 10.
    ''' </summary>
    Public Function GetSensorDataLessThanPk(ByVal pk As Long) As List(Of DAL.OBJ.SensorDataDirect)
        Dim qu = (New SensorDataDirect).SqlData
        qu.Top(10)
        qu.WhereLessorEqual(prop.PrimaryKey, pk)
        qu.OrderAscending(prop.PrimaryKey)
        Return BS.GetListFromQuery(qu.GetMe, Connections.NMCON)
    End Function

    Public Function GetFirst(Optional tableName As String = "", Optional Conindex As Connections = Connections.NMCON) As OBJ.SensorDataDirect
        Return BS.GetFirst(tableName, Conindex)
    End Function
    Public Function GetLast(Optional tableName As String = "", Optional Conindex As Connections = Connections.NMCON) As OBJ.SensorDataDirect
        Return BS.GetLast(tableName, Conindex)
    End Function
    ''' <summary>
    ''' An empty tableName resets the object to its default table, so a table name set earlier is
    ''' not carried into this save.
    ''' </summary>
    Public Function SaveObject(obj As DAL.OBJ.SensorDataDirect, Optional tableName As String = "", Optional Conindex As Connections = Connections.NMCON)
        If tableName <> "" Then obj.settablename(tableName) Else obj.SetTodefault()
        Return BS.SaveObject(obj, Conindex)
    End Function
    ''' <summary>
    ''' Resets the table the same way as SaveObject before deleting, so the delete goes to the
    ''' intended table.
    ''' </summary>
    Public Sub DeleteObject(obj As DAL.OBJ.SensorDataDirect, Optional tableName As String = "", Optional Conindex As Connections = Connections.NMCON)
        If tableName <> "" Then obj.settablename(tableName) Else obj.SetTodefault()
        BS.DeleteObject(obj, Conindex)
    End Sub
End Class
End Namespace
