' Reads, saves and deletes sensor-data rows in the SensorDatas table and in archive tables through
' one shared DualConnectionSDD. DualConnectionSDD supplies the two services: the archive one takes
' its connection settings from an ArchiveConnection after ReadAll, and the other keeps the
' NMService defaults. SensorDataDirectDualServiceFunctions, reached through Inst, builds filters
' on a SensorDataDirect's SqlData using the prop columns. It hands each filter to BS together with
' a Connections value. Every save and delete first sets or resets the object's table name.
Imports DAL.ArchOld.Objects.SqlDirect
Imports GPI.DBBase
Imports DAL.Serv
Imports SQLLib
Imports SQLLib.SqlObject
Namespace ArchOld.ArchivedData.SensorData
Public Class DualConnectionSDD
    Inherits Base.DualConnection(Of Objects.SqlDirect.SensorDataDirect)
    Public Overrides Function GetNewArchCon() As SQLLib.Serv.ServiceBase
        Return New sddDataDirectArchServ
    End Function
    Public Overrides Function GetNewNMCon() As SQLLib.Serv.ServiceBase
        Return New SddDataDirectNMServ
    End Function
    Public Class SddDataDirectNMServ
        Inherits NMService(Of Objects.SqlDirect.SensorDataDirect)
    End Class
    Public Class sddDataDirectArchServ
        Inherits NMService(Of Objects.SqlDirect.SensorDataDirect)
        ''' <summary>
        ''' ReadAll loads the settings before the ArchiveConnection is returned as this service's
        ''' connection info.
        ''' </summary>
        Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
            Dim ar As New ArchivedData.Base.ArchiveConnection
            ar.ReadAll()
            Return ar
        End Function
    End Class

End Class
Public Class SensorDataDirectDualServiceFunctions

    ''NOTE client must lock both or neither databases to allow them to work togather otherwise 
    ''NOTE if one is locked then the other is locked by the compleating program until the
    '' program unlocks('saves") this must be done to allow both or neither database to contain
    '' info
    ''--so no simple save and forget locks are necessary for this class
    ''---IMPORTANT any saves to the database require this class
    Private Shared _inst As SensorDataDirectDualServiceFunctions
    Public Shared ReadOnly Property Inst As SensorDataDirectDualServiceFunctions
        Get
            If _inst Is Nothing Then _inst = New SensorDataDirectDualServiceFunctions
            Return _inst
        End Get
    End Property
    Private prop As Objects.SqlDirect.SensorDataDirect.XProp
    Private Sub New()
        prop = DAL.ArchOld.Objects.SqlDirect.SensorDataDirect.Prop
    End Sub
    Private Shared _BS As New DualConnectionSDD
    Public Shared ReadOnly Property BS As DualConnectionSDD
        Get
            If _BS Is Nothing Then _BS = New DualConnectionSDD
            Return _BS
        End Get
    End Property

    ''' <summary>
    ''' Each table in lstsd gets the same sensor-ID filter, and that SensorTable then adds its own
    ''' date conditions. The table named SensorDatas is read over NMCON and every other table over
    ''' ARCHCON. All rows go into one list in lstsd order, so an empty lstsd gives an empty list,
    ''' and an archive table listed before SensorDatas puts its rows first.
    ''' </summary>
    Public Function GetSensorDataArchived(ByVal startdate As Date, ByVal enddate As Date,
                                          ByVal lstAnaId As List(Of Integer),
                                          ByVal lstsd As List(Of Objects.SqlDirect.SensorTable)) As List(Of Objects.SqlDirect.SensorDataDirect)
        Dim tb As Objects.SqlDirect.SensorDataDirect
        Dim lst As New List(Of Objects.SqlDirect.SensorDataDirect)
        For Each sensdat As Objects.SqlDirect.SensorTable In lstsd
            tb = New Objects.SqlDirect.SensorDataDirect(sensdat.TableName)
            With tb.SqlData
                .WhereIn(prop.AnaSensor_ID, lstAnaId)
                sensdat.Where(.GetMe, startdate, enddate)
                If sensdat.TableName = "SensorDatas" Then
                    BS.AddToMessageList(.GetMe, Serv.DataDirect.Connections.NMCON, lst)
                Else
                    BS.AddToMessageList(.GetMe, Serv.DataDirect.Connections.ARCHCON, lst)
                End If
            End With
        Next

        Return lst
    End Function

    ''' <summary>
    ''' Reads live rows whose AnaSensor_ID is in lstAnaId and whose Time_Received is from startdate to enddate.
    ''' </summary>
    Public Function GetSensorDataDirect(ByVal startdate As Date, ByVal enddate As Date, ByVal lstAnaId As List(Of Integer)) As List(Of Objects.SqlDirect.SensorDataDirect)
        Dim tb As New Objects.SqlDirect.SensorDataDirect
        With tb.SqlData
            .WhereIn(prop.AnaSensor_ID, lstAnaId)
            .WhereGreaterorEqual(prop.Time_Received, startdate)
            .WhereLessorEqual(prop.Time_Received, enddate)
        End With
        Return BS.GetListFromQuery(tb.SqlData, Serv.DataDirect.Connections.NMCON)
    End Function
    Public Function GetSensorDataDirect(ByVal startdate As Date, ByVal enddate As Date) As List(Of Objects.SqlDirect.SensorDataDirect)
        ' Builds the query through BS and passes no sensor IDs and no table name.
        Dim qu As JoinInfo = BS.GetNewQuery(startdate, enddate, "")
        Return BS.GetListFromQuery(qu, Serv.DataDirect.Connections.NMCON)
    End Function

    ''' <summary>
    ''' At most ten rows with keys up to pk, sorted ascending. These are the lowest keys, so keys 1
    ''' to 1000 with pk 500 give keys 1 to 10.
    ''' </summary>
    Public Function GetSensorDataLessThanPk(ByVal pk As Long) As List(Of Objects.SqlDirect.SensorDataDirect)
        Dim tb As New Objects.SqlDirect.SensorDataDirect
        With tb.SqlData
            .Top(10)
            .WhereLessorEqual(prop.PrimaryKey, pk)
            .OrderAscending(prop.PrimaryKey)
            Return BS.GetListFromQuery(.GetMe, Serv.DataDirect.Connections.NMCON)
        End With
    End Function
    ''' <summary>
    ''' Delegates to BS with the given table name and connection, NMCON unless stated.
    ''' </summary>
    Public Function GetFirst(Optional tableName As String = "",
                             Optional Conindex As Serv.DataDirect.Connections = Serv.DataDirect.Connections.NMCON) As Objects.SqlDirect.SensorDataDirect
        Return BS.GetFirst(tableName, Conindex)
    End Function
    Public Function GetLast(Optional tableName As String = "",
                             Optional Conindex As Serv.DataDirect.Connections = Serv.DataDirect.Connections.NMCON) As Objects.SqlDirect.SensorDataDirect
        Return BS.GetLast(tableName, Conindex)
    End Function
    ''' <summary>
    ''' A non-empty tableName is set on obj; otherwise SetTodefault restores its default table. The
    ''' connection is chosen separately by Conindex, so the caller must pair an archive table with
    ''' ARCHCON.
    ''' </summary>
    Public Function SaveObject(ByVal obj As Objects.SqlDirect.SensorDataDirect, Optional tableName As String = "",
                             Optional Conindex As Serv.DataDirect.Connections = Serv.DataDirect.Connections.NMCON)
        If tableName <> "" Then
            obj.settablename(tableName)
        Else
            obj.SetTodefault()
        End If
        Return BS.SaveObject(obj, Conindex)
    End Function
    ''' <summary>
    ''' Table-name handling is the same as in SaveObject, but BS.DeleteObject's result is discarded.
    ''' </summary>
    Public Sub DeleteObject(ByVal obj As Objects.SqlDirect.SensorDataDirect, Optional tableName As String = "",
                             Optional Conindex As Serv.DataDirect.Connections = Serv.DataDirect.Connections.NMCON)
        If tableName <> "" Then
            obj.settablename(tableName)
        Else
            obj.SetTodefault()
        End If
        BS.DeleteObject(obj, Conindex)
    End Sub
End Class
End Namespace
