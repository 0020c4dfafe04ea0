Imports DORMERIX

Namespace Serv.DataDirect
Public Class MessageDataDirectServices

  Private prop As OBJ.MessageDataDirect.lProp

  Public Sub New()
    prop = OBJ.MessageDataDirect.Prop
  End Sub

  Private Shared _inst As MessageDataDirectServices
  Public Shared ReadOnly Property Inst() As MessageDataDirectServices
    Get
      If _inst Is Nothing Then _inst = New MessageDataDirectServices
      Return _inst
    End Get
  End Property

  ''' <summary>
  ''' Every read, save and delete in this class goes through this one lazily created
  ''' DualConnectionMDD. An integer or a Connections value picks the live or the archive connection.
  ''' </summary>
  Private Shared _bs As DualConnectionMDD
  Public Shared ReadOnly Property BS() As DualConnectionMDD
    Get
      If _bs Is Nothing Then _bs = New DualConnectionMDD
      Return _bs
    End Get
  End Property


  ''' <summary>
  ''' Local connection selectors passed to GetDataTableFromJoin. The save and delete methods use
  ''' Connections.ARCHCON and Connections.NMCON instead.
  ''' </summary>
  Private Const ARCHCON As Integer = 1
  Private Const NMCON As Integer = 0
  ''' <summary>
  ''' Builds a query on the named table with an inclusive Time_Received range. When idr is Nothing,
  ''' or its OnlyFinalisedandNotifiedCalls is set, both Time_Notified and TimeFinalised must be
  ''' later than EMPTYDATE. OnlyManualRemove then adds ManualRemove = True on top of that. Example:
  ''' idr Nothing gives only notified, finalised rows received between startdate and enddate.
  ''' </summary>
  Private Function GetMDQueryTable(ByVal startdate As DateTime, enddate As DateTime, ByVal tableName As String, idr As NMApp.Reports.IDataRestriction) As SQLLib.SqlObject.JoinInfo
    Dim msgd As New OBJ.MessageDataDirect
    msgd.settablename(tableName)
    Dim qu As SQLLib.SqlObject.JoinInfo = msgd.SqlData

    qu.WhereGreaterorEqual(prop.Time_Received, startdate)
    qu.WhereLessorEqual(prop.Time_Received, enddate)
    If idr Is Nothing Then
      qu.WhereGreater(prop.Time_Notified, GPI.Dates.Standard.EMPTYDATE)
      qu.WhereGreater(prop.TimeFinalised, GPI.Dates.Standard.EMPTYDATE)
    ElseIf idr.OnlyFinalisedandNotifiedCalls Then
      qu.WhereGreater(prop.Time_Notified, GPI.Dates.Standard.EMPTYDATE)
      qu.WhereGreater(prop.TimeFinalised, GPI.Dates.Standard.EMPTYDATE)
    End If
    If idr IsNot Nothing AndAlso idr.OnlyManualRemove Then
      qu.Where(prop.ManualRemove, True)
    End If
    qu = Nothing
    Return msgd.SqlData
  End Function

  ''' <summary>
  ''' Reads the live "MessageDatas" table over connection 0. The rows are appended to the caller's
  ''' list, and that same list is returned.
  ''' </summary>
  Public Function GetCurrentMDataByDateReceived(ByVal startdate As DateTime, ByVal enddate As DateTime, ByVal lst As List(Of OBJ.MessageDataDirect), idr As NMApp.Reports.IDataRestriction) As List(Of OBJ.MessageDataDirect)
    Dim qu As SQLLib.SqlObject.JoinInfo = GetMDQueryTable(startdate, enddate, "MessageDatas", idr)
    Return AddToMessageList(qu.GetMe, NMCON, lst)
  End Function

  ''' <summary>
  ''' stable names the archive table. It is queried over connection 1, and the results are appended
  ''' to lst in the same way as for live data.
  ''' </summary>
  Public Function GetArchivedMessageData(ByVal stable As String, ByVal startdate As DateTime, ByVal enddate As DateTime, lst As List(Of OBJ.MessageDataDirect), idr As NMApp.Reports.IDataRestriction) As List(Of OBJ.MessageDataDirect)
    Dim qu As SQLLib.SqlObject.JoinInfo = GetMDQueryTable(startdate, enddate, stable, idr)
    Return AddToMessageList(qu, ARCHCON, lst)
  End Function

  ''' <summary>
  ''' Paging read from the default table over the live connection. Example: pk 100 and ncount 50
  ''' return the 50 lowest keys above 100, in ascending order, so the caller passes the last key it
  ''' saw to get the next page.
  ''' </summary>
  Public Function GetMessageDatasAfterID(ByVal pk As Integer, ncount As Integer) As List(Of OBJ.MessageDataDirect)
    Dim msgd As New OBJ.MessageDataDirect
    Dim qu As SQLLib.SqlObject.JoinInfo = msgd.SqlData
    qu.Top(ncount)
    qu.WhereGreater(prop.PrimaryKey, pk)
    qu.OrderAscending(prop.PrimaryKey)

    Return GetMessageList(msgd.SqlData, NMCON)
  End Function

  ''' <summary>
  ''' lst is changed in place and must not be Nothing. Each row becomes a new MessageDataDirect
  ''' filled by SetCurrentvalues.
  ''' </summary>
  Protected Function AddToMessageList(qu As SQLLib.SqlObject.JoinInfo, con As Integer, lst As List(Of OBJ.MessageDataDirect)) As List(Of OBJ.MessageDataDirect)
    Dim dt As DataTable = BS.GetDataTableFromJoin(qu, con)
    Dim md As OBJ.MessageDataDirect
    For Each dr As DataRow In dt.Rows
      md = New OBJ.MessageDataDirect
      qu.SetCurrentvalues(dr, md)
      lst.Add(md)
    Next
    Return lst
  End Function

  ''' <summary>
  ''' Same row mapping as AddToMessageList, but it always returns a new list, which is empty when no
  ''' rows match.
  ''' </summary>
  Private Function GetMessageList(qu As SQLLib.SqlObject.JoinInfo, con As Integer) As List(Of OBJ.MessageDataDirect)
    Dim dt As DataTable = BS.GetDataTableFromJoin(qu, con)
    Dim lst As New List(Of OBJ.MessageDataDirect)
    Dim md As OBJ.MessageDataDirect
    For Each dr As DataRow In dt.Rows
      md = New OBJ.MessageDataDirect
      qu.SetCurrentvalues(dr, md)
      lst.Add(md)
    Next
    Return lst
  End Function

  Public Function GetOneArchFromPK(ByVal tablename As String, ByVal pk As Long) As OBJ.MessageDataDirect
    Return GetOneFromPK(tablename, pk, ARCHCON)
  End Function

  Public Function GetOneNMFromPK(ByVal pk As Long) As OBJ.MessageDataDirect
    Return GetOneFromPK("MessageDatas", pk, NMCON)
  End Function

  ''' <summary>
  ''' Only the first returned row is mapped. The result is Nothing when no row has that key.
  ''' </summary>
  Protected Function GetOneFromPK(ByVal tablename As String, ByVal pk As Long, con As Integer) As OBJ.MessageDataDirect
    Dim obj As New OBJ.MessageDataDirect
    obj.settablename(tablename)
    Dim qu As SQLLib.SqlObject.JoinInfo = obj.SqlData
    qu.Where(prop.PrimaryKey, pk)
    Dim dt As DataTable = BS.GetDataTableFromJoin(qu.GetMe, con)
    Dim res As OBJ.MessageDataDirect = Nothing
    If dt.Rows.Count > 0 Then
      res = New OBJ.MessageDataDirect
      qu.SetCurrentvalues(dt.Rows(0), res)
    End If

    Return res
  End Function

  ''' <summary>
  ''' The table name is set on md itself, so md still points at the archive table after this call.
  ''' </summary>
  Public Function SaveArchObject(ByVal md As OBJ.MessageDataDirect, stable As String) As Boolean
    md.settablename(stable)
    Return BS.SaveObject(md, Connections.ARCHCON)
  End Function
  ''' <summary>
  ''' SaveInsertCurrentObject and SaveEditCurrentObject make the same BS.SaveObject call on the live
  ''' connection.
  ''' </summary>
  Public Function SaveInsertCurrentObject(ByVal md As OBJ.MessageDataDirect) As Boolean
    Return BS.SaveObject(md, Connections.NMCON)
  End Function
  Public Function SaveEditCurrentObject(ByVal md As OBJ.MessageDataDirect) As Boolean
    Return BS.SaveObject(md, Connections.NMCON)
  End Function

  ''' <summary>
  ''' SetTodefault is called on md before the delete runs on the live connection. No table name is
  ''' set here, unlike DeleteARCHObject.
  ''' </summary>
  Public Function DeleteNMObject(ByVal md As OBJ.MessageDataDirect) As Boolean
    md.SetTodefault()
    Return BS.DeleteObject(md, Connections.NMCON)
  End Function

  ''' <summary>
  ''' Points md at the archive table stable and deletes through the archive connection. md keeps
  ''' that table name afterwards.
  ''' </summary>
  Public Function DeleteARCHObject(ByVal md As OBJ.MessageDataDirect, stable As String) As Boolean
    md.settablename(stable)
    Return BS.DeleteObject(md, Connections.ARCHCON)
  End Function
End Class
End Namespace
