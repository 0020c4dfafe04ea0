' Query services for activity logs, alerts and application events, each a singleton reached
' through Inst because its constructor is private. Every query method creates a new entity, adds
' filters, joins and ordering to the query from its SqlData(), then passes SqlData() to
' GetListFromQuery, GetOne or PerformActionQuery from the NMService base. Alert queries join each
' alert to its notify event and to that event's escalation and notify groups. Inner joins drop
' alerts that lack these, and outer joins keep them. Saving an alert writes its parent notify
' event first.
Imports DAL.OBJ

Imports SQLLib
Imports SQLLib.ObjectBased
Imports NMApp

Imports System.Collections.Generic

Namespace Serv
Public Class ActivityLogSv
    Inherits NMService(Of ActivityLog)
    Dim prop As ActivityLog.XProp = ActivityLog.Prop
    Private Shared _inst As ActivityLogSv
    Public Shared ReadOnly Property Inst As ActivityLogSv
        Get
            If _inst Is Nothing Then _inst = New ActivityLogSv
            Return _inst
        End Get
    End Property
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Resumable read: the caller passes the largest key it has already seen. For example, lastpk
    ''' 120 returns logs at or after the start time with key 121 or more, lowest key first.
    ''' </summary>
    Public Function GetlogsfromDate(ByVal dtFirsttime As DateTime, ByVal lastpk As Long) As List(Of ActivityLog)

        Dim alg = New ActivityLog()
        Dim sqldata = alg.SqlData()
        sqldata.WhereGreaterorEqual(prop.Date_Time, dtFirsttime)
        sqldata.WhereGreater(prop.PrimaryKey, lastpk)
        sqldata.OrderAscending(prop.PrimaryKey)
        ' The filters set on sqldata reach this query only if SqlData() returns the same query
        ' held by alg on each call.
        Return GetListFromQuery(alg.SqlData())

    End Function
    Public Function GetlogsfromDate(ByVal dtFirsttime As DateTime) As List(Of ActivityLog)

        Dim alg = New ActivityLog()
        Dim sqldata = alg.SqlData()
        sqldata.WhereGreaterorEqual(prop.Date_Time, dtFirsttime)
        sqldata.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(alg.SqlData())

    End Function

    ''' <summary>
    ''' Both ends of the range are inclusive, so a log stamped exactly at lastTime is returned.
    ''' </summary>
    Public Function GetlogsfromDate(ByVal dtFirsttime As Date, lastTime As Date) As System.Collections.Generic.List(Of DAL.OBJ.ActivityLog)
        Dim sobj = New ActivityLog()
        Dim sqldata = sobj.SqlData()

        sqldata.WhereGreaterorEqual(prop.Date_Time, dtFirsttime)
        sqldata.WhereLessorEqual(prop.Date_Time, lastTime)
        sqldata.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(sobj.SqlData())

    End Function

    Public Function GetLasttenlogs() As System.Collections.Generic.List(Of DAL.OBJ.ActivityLog)
        Dim sobj = New ActivityLog()
        Dim sqldata = sobj.SqlData()

        ' Top 10 with descending keys gives the ten highest-keyed logs, highest first; fewer come
        ' back if fewer exist.
        sqldata.Top(10)
        sqldata.OrderDescending(prop.PrimaryKey)
        Return GetListFromQuery(sobj.SqlData())

    End Function

    ''' <summary>
    ''' Deletes every log stamped at or before dt, including rows exactly at dt.
    ''' </summary>
    Public Sub DeleteOldFrom(dt As Date)
        Dim sobj = New ActivityLog()
        Dim sqldata = sobj.SqlData()
        sqldata.QueryType = SqlObject.JoinInfo.queryTypes.Delete
        sqldata.WhereLessorEqual(prop.Date_Time, dt)
        ' This only drops the local reference; the delete runs from sobj.SqlData() below.
        sqldata = Nothing
        PerformActionQuery(sobj.SqlData(), SqlObject.JoinInfo.queryTypes.Delete)

    End Sub

End Class


Public Class AlertSv
    Inherits NMService(Of Alert)
    Private Shared _inst As AlertSv
    Public Shared ReadOnly Property Inst As AlertSv
        Get
            If _inst Is Nothing Then _inst = New AlertSv
            Return _inst
        End Get
    End Property
    Dim prop As Alert.XProp = Alert.Prop
    Private Sub New()
    End Sub

    Public Function GetPollmeAlert() As Alert
        Dim sobj = New Alert()
        Dim sqldata = sobj.SqlData()
        sqldata.Where(prop.AlertType, AlertTypes.Pollme)
        Return GetOne(sobj.SqlData)

    End Function

    'Gets only alerts that are not of the given type
    Public Overloads Function GetAlertsExceptFor(at As AlertTypes) As List(Of Alert)

        Dim sobj = New Alert()
        Dim sqldata = sobj.SqlData()
        ' No joins are added, so these alerts are read without their notify event rows.
        sqldata.WhereNotEqual(prop.AlertType, at)

        Return GetListFromQuery(sobj.SqlData)

    End Function


    Public Function GetBaseUnitAlert() As Alert
        Dim sobj = New Alert()
        Dim sqldata = sobj.SqlData()
        With sqldata
            ' Inner joins drop a base-unit alert that has no notify event, or whose event lacks an
            ' escalation group or a notify group.
            Dim sqldData2 = .InnerJoin(prop.NotifyEvent_Parent)
            sqldData2.InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
            sqldData2.InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
            .Where(prop.AlertType, AlertTypes.BaseUnitAssignment_NotifyEvent)
        End With
        Return GetOne(sobj.SqlData)

    End Function
    ''' <summary>
    ''' this gets the alerts for the sensor values.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSensorAlerts() As List(Of Alert)
        Dim lst As New List(Of AlertTypes)
        lst.Add(AlertTypes.SmokeSensorStatus_NotifyEvent)
        lst.Add(AlertTypes.SensorValueStatus_NotifyEvent)
        lst.Add(AlertTypes.PIRSensor_NotifyEvent)

        Dim sobj = New Alert()
        Dim sqldata = sobj.SqlData()
        With sqldata
            ' WhereIn matches any of the three sensor types; the inner joins then keep only alerts
            ' whose notify event has both groups.
            .WhereIn(prop.AlertType, lst)
            Dim sqldData2 = .InnerJoin(prop.NotifyEvent_Parent)
            sqldData2.InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
            sqldData2.InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
        End With
        Return GetListFromQuery(sobj.SqlData())

    End Function
    Public Function GetAllFromType(at As AlertTypes) As List(Of Alert)
        Dim sobj = New Alert()
        Dim sqldata = sobj.SqlData()
        With sqldata
            .Where(prop.AlertType, at)
            Dim sqldData2 = .InnerJoin(prop.NotifyEvent_Parent)
            sqldData2.InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
            sqldData2.InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
        End With
        Return GetListFromQuery(sobj.SqlData)

    End Function

    ''' <summary>
    ''' Adds the same three inner joins to the base get-all query, so alerts loaded that way come
    ''' with their event and groups, and alerts missing them are left out.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        With sqldata
            Dim sqldData2 = .InnerJoin(prop.NotifyEvent_Parent)
            sqldData2.InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
            sqldData2.InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
        End With
    End Sub

    Public Function GetAlertswithReverse() As List(Of Alert)
        Dim sobj = New Alert()
        Dim sqldata = sobj.SqlData()
        ' Outer joins keep alerts that have no notify event or groups, and also bring in the
        ' event's reverse notify type.
        Dim sqldData2 = sqldata.OuterJoin(prop.NotifyEvent_Parent)
        sqldData2.OuterJoin(NotifyEvent.Prop.EscalationGroup_Parent)
        sqldData2.OuterJoin(NotifyEvent.Prop.NotifyGroup_Parent)
        sqldData2.OuterJoin(NotifyEvent.Prop.ReverseNotType)

        Return GetListFromQuery(sobj.SqlData())

    End Function

    Public Function GetOneAlert(al As Alert) As Alert
        Dim sobj = New Alert()
        Dim sqldata = sobj.SqlData()
        ' Only al.PrimaryKey is used; the alert is read again together with its related rows.
        sqldata.Where(prop.PrimaryKey, al.PrimaryKey)
        Dim sqldData2 = sqldata.OuterJoin(prop.NotifyEvent_Parent)
        sqldData2.OuterJoin(NotifyEvent.Prop.EscalationGroup_Parent)
        sqldData2.OuterJoin(NotifyEvent.Prop.NotifyGroup_Parent)
        sqldData2.OuterJoin(NotifyEvent.Prop.ReverseNotType)

        Return GetOne(sobj.SqlData())

    End Function
    Public Overrides Function SaveObject(ByVal obj As Alert) As Boolean
        ' The parent notify event is saved before the alert, and any result of that save is
        ' ignored; only the alert's own save result is returned.
        NotifyEvent.DB.SaveObject(obj.NotifyEvent_Parent)
        Return MyBase.SaveObject(obj)

    End Function
End Class

Public Class ApplicationEventSv
    Inherits NMService(Of ApplicationEvent)
    Private Shared _inst As ApplicationEventSv
    Public Shared ReadOnly Property Inst As ApplicationEventSv
        Get
            If _inst Is Nothing Then _inst = New ApplicationEventSv
            Return _inst
        End Get
    End Property
    Dim prop As ApplicationEvent.XProp = ApplicationEvent.Prop
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Left empty, so get-all queries for application events add no joins.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)

    End Sub

    Public Function GetEventsForReport(ri As ReportInfo, mdr As MDReportFilter) As List(Of ApplicationEvent)
        Dim ape = New ApplicationEvent()
        Dim sqldata = ape.SqlData()
        ' The outer join keeps events with no user attached.
        sqldata.OuterJoin(prop.NMUser_Parent)
        ' The date range comes from the report filter and is inclusive at both ends; EventType
        ' must also be in the report's AppEventList.
        sqldata.WhereGreaterorEqual(prop.Date_Time, mdr.se.ReportStart)
        sqldata.WhereLessorEqual(prop.Date_Time, mdr.se.ReportEnd)
        sqldata.WhereIn(prop.EventType, ri.AppEventList)

        Return GetListFromQuery(ape.SqlData())

    End Function


End Class

End Namespace
