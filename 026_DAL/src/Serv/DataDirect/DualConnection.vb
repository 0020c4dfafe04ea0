' Generic base for record types stored in two databases. Each call picks one of the two services
' held in the base list by the Connections value it is given. Queries run through the base to get
' a DataTable, and each row is loaded into a new t by the query's SetCurrentvalues. Optional table
' names point one object at a different table of the same shape.
Imports SQLLib
Imports SQLLib.Serv

Namespace Serv.DataDirect
Public MustInherit Class DualConnection(Of t As {SQLDirectObject, ITableNameObject, New})
    Inherits DualConnectionBase

    Protected Sub New()
    End Sub
    ''' <summary>
    ''' The Connections value is used directly as a list index, so it relies on the order in which
    ''' the base constructor adds the services.
    ''' </summary>
    Protected Overridable Function GetCon(ByVal con As Connections) As NMService(Of t)
        Return lst(con)
    End Function


    ''' <summary>
    ''' CInt narrows the key, so a value above the Int32 range throws OverflowException.
    ''' </summary>
    Public Function GetOneFromPK(ByVal pk As Long, ByVal con As Connections) As t
        Return Me.GetCon(con).GetOneByPk(CInt(pk))
    End Function

    Public Function SaveObject(ByVal mdd As t, ByVal con As Connections) As Boolean
        Return Me.GetCon(con).SaveObject(mdd)
    End Function
    Public Function DeleteObject(ByVal mdd As t, ByVal con As Connections) As Boolean
        Return Me.GetCon(con).Delete(mdd)
    End Function

    ''' <summary>
    ''' Appends to the caller's list and returns that same list, so results from several tables or
    ''' connections can build up in one list.
    ''' </summary>
    Public Function AddToMessageList(ByVal qu As SqlObject.JoinInfo, ByVal con As Connections, ByVal lst As List(Of t)) As List(Of t)
        Dim dt = GetDataTableFromJoin(qu, con)

        Dim mess As t
        For Each rw As DataRow In dt.Rows
            mess = New t
            qu.SetCurrentvalues(rw, mess)
            lst.Add(mess)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Same loading as AddToMessageList, but into a new list.
    ''' </summary>
    Public Function GetListFromQuery(ByVal qu As SqlObject.JoinInfo, ByVal con As Connections) As List(Of t)
        Dim dt = GetDataTableFromJoin(qu, con)

        Dim mess As t
        Dim lst As New List(Of t)
        For Each rw As DataRow In dt.Rows
            mess = New t
            qu.SetCurrentvalues(rw, mess)
            lst.Add(mess)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Both bounds are inclusive; a row received exactly at startdate or enddate is included.
    ''' </summary>
    Public Overridable Function GetNewQuery(ByVal startdate As DateTime, ByVal enddate As DateTime, Optional ByVal tableName As String = "") As SQLLib.SqlObject.JoinInfo
        Dim lmpct As t = New t
        If tableName <> "" Then lmpct.settablename(tableName)
        Dim qu = lmpct.SqlData
        qu.WhereGreaterorEqual(lmpct.Time_ReceivedName, startdate)
        qu.WhereLessorEqual(lmpct.Time_ReceivedName, enddate)
        Return lmpct.SqlData
    End Function


    ''' <summary>
    ''' Top 1 with an ascending PrimaryKey order gives the lowest key. An empty table returns
    ''' Nothing.
    ''' </summary>
    Public Function GetFirst(Optional ByVal tableName As String = "", Optional ByVal Conindex As Connections = Connections.NMCON) As t
        Dim rsd As New t
        If tableName <> "" Then rsd.settablename(tableName)
        Dim qu = rsd.SqlData
        qu.Top(1)
        qu.OrderAscending("PrimaryKey")
        Dim lst = GetListFromQuery(rsd.SqlData, Conindex)
        If lst.Count > 0 Then Return lst(0) Else Return Nothing
    End Function
    ''' <summary>
    ''' Same as GetFirst, but the descending order gives the highest key.
    ''' </summary>
    Public Function GetLast(Optional ByVal tableName As String = "", Optional ByVal Conindex As Connections = Connections.NMCON) As t
        Dim rsd As New t
        If tableName <> "" Then rsd.settablename(tableName)
        Dim qu = rsd.SqlData
        qu.Top(1)
        qu.OrderDescending("PrimaryKey")
        Dim lst = GetListFromQuery(rsd.SqlData, Conindex)
        If lst.Count > 0 Then Return lst(0) Else Return Nothing
    End Function
End Class

End Namespace
