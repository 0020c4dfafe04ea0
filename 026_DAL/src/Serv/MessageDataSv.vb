' Service for MessageData rows covering recent-message queries, average timing, reports, existence
' checks and deletes. Each method builds conditions on a new MessageData's SqlData and runs it
' with GetListFromQuery, GetOne or PerformActionQuery. GetAverageTimes depends on the
' three-argument GetCurrentMessages. That overload adds a raw alert condition built by
' BuildAllAlertidwhere.
Namespace Serv
Public Class MessageDataSv
  Inherits NMService(Of DAL.OBJ.MessageData)

#Region "Singleton Code"
  Private Shared _inst As MessageDataSv

  Public Shared ReadOnly Property Inst As MessageDataSv
    Get
      If _inst Is Nothing Then
        _inst = New MessageDataSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region

  Public prop As OBJ.MessageData.XProp = OBJ.MessageData.Prop

  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)

  End Sub

  ''' <summary>
  ''' The zone filter is added only for a non-empty list, so Nothing or an empty list means all
  ''' zones. Rows with NMUser_ID 0 are always left out.
  ''' </summary>
  Public Function GetCurrentMessages(lasttime As DateTime, lstpk As List(Of Integer)) As List(Of DAL.OBJ.MessageData)
    Dim md As DAL.OBJ.MessageData = New DAL.OBJ.MessageData
    With md.SqlData
      If lstpk IsNot Nothing Then
        If lstpk.Count > 0 Then
          .WhereIn(prop.Zone_ID, lstpk)
        End If
      End If
      .WhereGreaterorEqual(prop.Time_Received, lasttime)
      .WhereNotEqual(prop.NMUser_ID, 0)
    End With

    Return GetListFromQuery(md.SqlData)

  End Function

  ''' <summary>
  ''' Unlike the two-argument overload, an empty zone list is still passed to WhereIn. Only rows
  ''' whose TimeFinalised equals EMPTYDATE are kept, and lstalertid must not be Nothing.
  ''' </summary>
  Public Function GetCurrentMessages(lasttime As DateTime, lstpk As List(Of Integer), lstalertid As List(Of Integer)) As List(Of DAL.OBJ.MessageData)
    Dim md As DAL.OBJ.MessageData = New DAL.OBJ.MessageData
    With md.SqlData
      If lstpk IsNot Nothing Then
        .WhereIn(prop.Zone_ID, lstpk)
      End If
      .WhereGreaterorEqual(prop.Time_Received, lasttime)
      .Where(prop.TimeFinalised, GPI.Dates.EMPTYDATE)

      ' The raw condition string names the Alert_ID column directly rather than going through
      ' prop.
      .Where(BuildAllAlertidwhere(lstalertid))

    End With

    Return GetListFromQuery(md.SqlData)


  End Function

#Region "Functions for CallChecker"

  Public Function GetFinalisedSince(dtfrom As DateTime) As List(Of DAL.OBJ.MessageData)
    Dim md As DAL.OBJ.MessageData = New DAL.OBJ.MessageData

    With md.SqlData
      .WhereGreaterorEqual(prop.TimeFinalised, dtfrom)
    End With

    Return GetListFromQuery(md.SqlData)

  End Function

  Public Function GetReceivedBetween(dtfrom As DateTime, dtto As DateTime) As List(Of DAL.OBJ.MessageData)
    Dim md As DAL.OBJ.MessageData = New DAL.OBJ.MessageData

    With md.SqlData
      .WhereGreaterorEqual(prop.Time_Received, dtfrom)
      .WhereLessorEqual(prop.Time_Received, dtto)
    End With

    Return GetListFromQuery(md.SqlData)
  End Function


  ''' <summary>
  ''' For example, ids 3 and 7 give " (Alert_ID is NULL or Alert_ID in (0,3,7)) ". An empty list
  ''' gives "in (0)", so the leading 0 keeps the IN list non-empty either way.
  ''' </summary>
  Private Function BuildAllAlertidwhere(lstalertId As List(Of Integer)) As String
    'this will create a where string for all alertids First condition is for legacy data where alertids have not been set
    Dim sreturn As String = " (Alert_ID is NULL or Alert_ID in (0"
    For Each i In lstalertId
      sreturn &= "," & i
    Next
    sreturn &= ")) "

    Return sreturn
  End Function


  ''' <summary>
  ''' This calculates average Assignment times by looking backwards from the top as far as totalminutes
  ''' </summary>
  ''' <param name="lstzoneid"></param>
  ''' <param name="totalminutes"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function GetAverageTimes(lstzoneid As List(Of Integer), totalminutes As Integer, dtnow As DateTime, lstAlertId As List(Of Integer), ByRef lastmd As DAL.OBJ.MessageData) As TimeSpan
    ' The window starts totalminutes before dtnow; for example, 30 minutes before 10:00 gives
    ' 9:30.
    Dim dtstart As DateTime = DateAdd(DateInterval.Minute, 0 - totalminutes, dtnow)
    Dim lstMessageData As List(Of DAL.OBJ.MessageData) = GetCurrentMessages(dtstart, lstzoneid, lstAlertId)

    Dim iTotal As Long
    Dim iTicks As Long
    If lstMessageData.Count > 0 Then
      ' lastmd ends up as the last message in list order and is left unchanged when nothing is
      ' found.
      For Each md In lstMessageData
        iTicks += md.CurrentTimespan.Ticks
        lastmd = md
      Next
      ' In VB, Long divided by Long gives a Double, which is converted back to Long ticks. For
      ' example, spans of 60, 90 and 120 seconds average to 90 seconds.
      iTotal = iTicks / lstMessageData.Count
    Else
      iTotal = 0
    End If

    Return New TimeSpan(iTotal)

  End Function
#End Region
#Region "Reporting Functions"
  ''' <summary>
  ''' Both date bounds are inclusive. With OnlyFinalisedandNotifiedCalls set, Time_Notified and
  ''' TimeFinalised must both be later than EMPTYDATE.
  ''' </summary>
  Public Function GetMessageDataByDateReceived(mdr As MDReportFilter) As List(Of OBJ.MessageData)
    Dim md As OBJ.MessageData = New OBJ.MessageData

    With md.SqlData
      .WhereGreaterorEqual(prop.Time_Received, mdr.se.ReportStart)
      .WhereLessorEqual(prop.Time_Received, mdr.se.ReportEnd)
      If mdr.OnlyFinalisedandNotifiedCalls Then
        .WhereGreater(prop.Time_Notified, GPI.Dates.EMPTYDATE)
        .WhereGreater(prop.TimeFinalised, GPI.Dates.EMPTYDATE)
      End If
      If mdr.TableDataBuilder IsNot Nothing Then
        ' The table builder receives the query before the ManualRemove condition below is added.
        mdr.TableDataBuilder.AddToTable(.GetMe)
      End If

      If mdr.ReportType = NMApp.Reports.ReportTypes.NotificationMessageList Then
        .Where(prop.ManualRemove, True)
      End If
    End With

    Return GetListFromQuery(md.SqlData)

  End Function

#End Region
  ''' <summary>
  ''' sprop is a column name, and the result is True when at least one row holds pkValue in that
  ''' column.
  ''' </summary>
  Public Function HasMessageData(sprop As String, pkValue As Integer) As Boolean
    Dim md As OBJ.MessageData = New OBJ.MessageData
    With md.SqlData
      .Where(sprop, pkValue)
    End With
    Dim lst As List(Of OBJ.MessageData) = GetListFromQuery(md.SqlData)
    If lst.Count > 0 Then
      Return True
    Else
      Return False
    End If
  End Function
  ''' <summary>
  ''' Every element must be an SQLLib.SqlObject whose PrimaryKey converts with CInt. The result is
  ''' True when any row's sprop column holds one of those keys.
  ''' </summary>
  Public Function ListHasMessageData(sprop As String, lst As IList) As Boolean
    Dim lstPks As List(Of Integer) = New List(Of Integer)
    For Each o As SQLLib.SqlObject In lst
      lstPks.Add(CInt(o.PrimaryKey))
    Next
    Dim md As OBJ.MessageData = New OBJ.MessageData
    With md.SqlData
      .WhereIn(sprop, lstPks)
    End With
    Dim lstRet As List(Of OBJ.MessageData) = GetListFromQuery(md.SqlData)
    If lstRet.Count > 0 Then
      Return True
    Else
      Return False
    End If
  End Function


  ''' <summary>
  ''' Deletes every MessageData row whose NotifyEvent_ID equals ne's primary key.
  ''' </summary>
  Public Sub DeletebyNotEvent(ne As OBJ.NotifyEvent)
    Dim md As OBJ.MessageData = New OBJ.MessageData
    With md.SqlData
      .QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.Delete
      .Where(prop.NotifyEvent_ID, ne.PrimaryKey)
      PerformActionQuery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Delete)
    End With
  End Sub
  ''' <summary>
  ''' Builds the same delete as DeletebyNotEvent, removing every row with this NotifyEvent_ID.
  ''' </summary>
  Public Sub DeleteFromNe(ne As OBJ.NotifyEvent)
    Dim md As OBJ.MessageData = New OBJ.MessageData
    With md.SqlData
      .QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.Delete
      .Where(prop.NotifyEvent_ID, ne.PrimaryKey)
      PerformActionQuery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Delete)
    End With
  End Sub
  ''' <summary>
  ''' Top 1 with ascending key order yields the row with the lowest primary key.
  ''' </summary>
  Public Function GetTopBYID() As OBJ.MessageData
    Dim md As OBJ.MessageData = New OBJ.MessageData
    With md.SqlData
      .Top(1)
      .OrderAscending(prop.PrimaryKey)
    End With

    Return GetOne(md.SqlData)
  End Function

  ''' <summary>
  ''' Returns the row with the earliest Time_Received.
  ''' </summary>
  Public Function GetTopBYDate() As OBJ.MessageData
    Dim md As OBJ.MessageData = New OBJ.MessageData
    With md.SqlData
      .Top(1)
      .OrderAscending(prop.Time_Received)
    End With

    Return GetOne(md.SqlData)
  End Function
End Class
End Namespace
