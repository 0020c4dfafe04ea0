' Queries, averages and deletes message data records through one shared service. Each query starts
' from a fresh MessageData's SqlData, gains filters on receive time, zone, alert, user or
' finalised time, and runs through the inherited GetListFromQuery, GetOne or PerformActionQuery.
' GetAverageTimes is built on the three-argument GetCurrentMessages, so it uses that overload's
' window and filters.
Imports SQLLib
Imports GPI.ReportDates
Imports GPI.Dates

Namespace Serv

Public Class MessageDataServices
    Inherits NMService(Of OBJ.MessageData)
    'implement singleton
    Private Shared _inst As MessageDataServices
    Public prop As OBJ.MessageData.lProp = OBJ.MessageData.Prop

    Public Shared ReadOnly Property Inst() As MessageDataServices
        Get
            If _inst Is Nothing Then
                _inst = New MessageDataServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)

    End Sub

#Region " Current Messages "

    ''' <summary>
    ''' The zone filter applies only when lstpk holds at least one id; rows must be received at or
    ''' after lasttime and have a nonzero NMUser_ID.
    ''' </summary>
    Public Function GetCurrentMessages(ByVal lasttime As Date, ByVal lstpk As List(Of Integer)) As List(Of OBJ.MessageData)
        Dim tmpmd As New OBJ.MessageData
        Dim sqlmd = tmpmd.SqlData
        If lstpk IsNot Nothing AndAlso lstpk.Count > 0 Then
            sqlmd.WhereIn(prop.Zone_ID, lstpk)
        End If

        sqlmd.WhereGreaterorEqual(prop.Time_Received, lasttime)
        sqlmd.WhereNotEqual(prop.NMUser_ID, 0)


        Return GetListFromQuery(tmpmd.SqlData)
    End Function
    ''' <summary>
    ''' Here the zone filter applies whenever lstpk is not Nothing, and rows must also have
    ''' TimeFinalised equal to EMPTYDATE and match the alert clause.
    ''' </summary>
    Public Function GetCurrentMessages(ByVal lasttime As Date, ByVal lstpk As List(Of Integer), ByVal lstalertid As List(Of Integer)) As List(Of OBJ.MessageData)
        Dim tmpmd As New OBJ.MessageData
        Dim sqlmd = tmpmd.SqlData
        If lstpk IsNot Nothing Then
            sqlmd.WhereIn(prop.Zone_ID, lstpk)
        End If

        sqlmd.WhereGreaterorEqual(prop.Time_Received, lasttime)
        sqlmd.Where(prop.TimeFinalised, EMPTYDATE)
        sqlmd.Where(BuildAllAlertidwhere(lstalertid))

        Return GetListFromQuery(tmpmd.SqlData)
    End Function
    ''' <summary>
    ''' Builds raw SQL text; the leading 0 keeps the IN list valid when lstalertId is empty, and
    ''' Alert_ID 0 or NULL always matches. Example: ids 3 and 7 give " (Alert_ID is NULL or Alert_ID
    ''' in (0,3,7)) ".
    ''' </summary>
    Private Function BuildAllAlertidwhere(ByVal lstalertId As List(Of Integer)) As String
        Dim wh As String = " (Alert_ID is NULL or Alert_ID in (0"
        For Each ai As Integer In lstalertId
            wh &= "," & ai
        Next
        wh &= ")) "
        Return wh
    End Function
#End Region

#Region " Average Report "

    ''' <summary>
    ''' Averages CurrentTimespan over unfinalised messages received within totalminutes before dtnow
    ''' and sets lastmd to the last message in query order; with no messages it returns zero and
    ''' leaves lastmd as it was. Example: 30 minutes before 10:00 gives a 09:30 cutoff, and spans of
    ''' 60, 90 and 120 seconds average to 90 seconds.
    ''' </summary>
    Public Function GetAverageTimes(ByVal lstzoneid As List(Of Integer), ByVal totalminutes As Integer, ByVal dtnow As Date, ByVal lstalertId As List(Of Integer), ByRef lastmd As OBJ.MessageData) As TimeSpan

        'we want to build a query for totalminutes ago
        Dim timeusetime As Date = DateAdd(DateInterval.Minute, -totalminutes, dtnow)
        Dim lstmd = GetCurrentMessages(timeusetime, lstzoneid, lstalertId)
        Dim alltime As Long
        Dim rettime As Long
        If lstmd.Count > 0 Then
            For Each md In lstmd
                alltime += md.CurrentTimespan.Ticks
                lastmd = md
            Next

            ' The / operator divides as Double, and assigning the result to Long rounds to the
            ' nearest tick.
            rettime = alltime / lstmd.Count

        Else
            rettime = 0

        End If

        Return New TimeSpan(rettime)
    End Function


#End Region

#Region "Get Messages between start and end times"

    ''' <summary>
    ''' Uses an inclusive Time_Received range between the report start and end. TableDataBuilder is
    ''' handed GetMe before the ManualRemove filter for the active alerts report is added.
    ''' </summary>
    Public Function GetMessageDataByDateReceived(ByVal mdr As MDReportFilter) As List(Of OBJ.MessageData)
        Dim tmpcm As New OBJ.MessageData
        Dim sqlcm = tmpcm.SqlData

        sqlcm.WhereGreaterorEqual(prop.Time_Received, mdr.se.ReportStart)
        sqlcm.WhereLessorEqual(prop.Time_Received, mdr.se.ReportEnd)
        ' Greater than EMPTYDATE means the time has been set, so only messages both notified and
        ' finalised remain.
        If mdr.OnlyFinalisedandNotifiedCalls Then
            sqlcm.WhereGreater(prop.Time_Notified, EMPTYDATE)
            sqlcm.WhereGreater(prop.TimeFinalised, EMPTYDATE)
        End If
        If mdr.TableDataBuilder IsNot Nothing Then mdr.TableDataBuilder.AddToTable(sqlcm.GetMe)

        If mdr.ReportType = NMApp.Reports.ReportTypes.ActiveAlertsReportMessageItem Then
            sqlcm.Where(prop.ManualRemove, True)
        End If
        sqlcm = Nothing
        Return GetListFromQuery(tmpcm.SqlData)
    End Function

#End Region

    ''' <summary>
    ''' sprop is a column name; True when any row has that column equal to pkValue.
    ''' </summary>
    Public Function HasMessageData(ByVal sprop As String, ByVal pkValue As Integer) As Boolean
        Dim cp As New OBJ.MessageData
        cp.SqlData.Where(sprop, pkValue)

        Return GetListFromQuery(cp.SqlData).Count > 0
    End Function
    ''' <summary>
    ''' Each element of lst is cast to SqlObject in the loop, so any other element type throws
    ''' InvalidCastException; their primary keys feed one IN filter on sprop.
    ''' </summary>
    Public Function ListHasMessageData(ByVal sprop As String, ByVal lst As IList) As Boolean
        Dim lstint As New List(Of Integer)
        For Each sql As SqlObject In lst
            lstint.Add(sql.PrimaryKey)
        Next

        Dim cp As New OBJ.MessageData
        cp.SqlData.WhereIn(sprop, lstint)

        Return GetListFromQuery(cp.SqlData).Count > 0
    End Function

    ''' <summary>
    ''' Deletes every message data row whose NotifyEvent_ID equals ne's primary key; the delete type
    ''' is set both on the query and in the PerformActionQuery call.
    ''' </summary>
    Public Sub DeletebyNotEvent(ByVal ne As OBJ.NotifyEvent)
        Dim sqlcm = New OBJ.MessageData().SqlData
        sqlcm.QueryType = SqlObject.JoinInfo.queryTypes.DeleteType
        sqlcm.Where(prop.NotifyEvent_ID, ne.PrimaryKey)

        PerformActionQuery(sqlcm.GetMe(), SqlObject.JoinInfo.queryTypes.DeleteType)
        sqlcm = Nothing
    End Sub

    Public Sub DeleteFromNe(ByVal ne As OBJ.NotifyEvent)
        Dim sqlcm = New OBJ.MessageData().SqlData
        sqlcm.QueryType = SqlObject.JoinInfo.queryTypes.DeleteType
        sqlcm.Where(prop.NotifyEvent_ID, ne.PrimaryKey)

        PerformActionQuery(sqlcm.GetMe(), SqlObject.JoinInfo.queryTypes.DeleteType)
        sqlcm = Nothing
    End Sub
    ''' <summary>
    ''' Top 1 with an ascending primary key returns the row with the lowest key.
    ''' </summary>
    Public Function GetTopBYID() As OBJ.MessageData
        Dim cp As New OBJ.MessageData
        Dim sqlcp = cp.SqlData
        sqlcp.Top(1)
        sqlcp.OrderAscending(prop.PrimaryKey)
        Return GetOne(cp.SqlData)
    End Function
    ''' <summary>
    ''' Top 1 with an ascending Time_Received returns the earliest received row.
    ''' </summary>
    Public Function GetTopBYDate() As OBJ.MessageData
        Dim cp As New OBJ.MessageData
        Dim sqlcp = cp.SqlData
        sqlcp.Top(1)
        sqlcp.OrderAscending(prop.Time_Received)
        Return GetOne(cp.SqlData)
    End Function
End Class
End Namespace
