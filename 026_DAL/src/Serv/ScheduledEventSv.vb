' Service for scheduled events. Most reads start from a fresh ScheduledEvent JoinInfo, add a
' filter on Cycle, and call AddToGetAll to outer-join the schedule cycle, zone and venue, and the
' notify event with its image, notify group and escalation group. Saving and deleting also touch
' the related ScheduleCycle and NotifyEvent rows through their own DB services. The ScheduleCycle
' step is skipped when there is none. History checks are passed on to NotifyEventSv.
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject
Imports NMApp.service
Imports DORMERIX.Utilities

Namespace Serv

Public Class ScheduledEventSv : Inherits NMService(Of ScheduledEvent)
    Private Shared [_inst] As ScheduledEventSv
    Dim prop As ScheduledEvent.XProp = DAL.OBJ.ScheduledEvent.Prop
    Dim neprop As NotifyEvent.XProp = DAL.OBJ.NotifyEvent.Prop

    Public Shared ReadOnly Property [Inst]() As ScheduledEventSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New ScheduledEventSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    ''' <summary>
    ''' Returns events whose Cycle is OneOff and IsCompleted is False, with all the AddToGetAll
    ''' relations loaded.
    ''' </summary>
    Public Function GetIncompleteOneOffevents() As List(Of ScheduledEvent)
        Dim sc As New OBJ.ScheduledEvent
        Dim sqld As JoinInfo = sc.SqlData
        sqld.Where(prop.Cycle, EventCycle.OneOff)
        sqld.Where(prop.IsCompleted, False)
        AddToGetAll(sqld.GetMe)
        Return Me.GetListFromQuery(sc.SqlData)
    End Function
    ''' <summary>
    ''' Here AddToGetAll runs before the Cycle filter is added, the reverse of the other readers.
    ''' Any event not marked Calender is returned.
    ''' </summary>
    Public Function GetNonCalendarEvents() As List(Of ScheduledEvent)
        Dim sc As New OBJ.ScheduledEvent
        Dim sqld As JoinInfo = sc.SqlData
        AddToGetAll(sqld.GetMe)
        sqld.WhereNotEqual(prop.Cycle, EventCycle.Calender)
        Return Me.GetListFromQuery(sc.SqlData)
    End Function
    Public Function GetCalendarEvents() As List(Of ScheduledEvent)
        Dim sc As New OBJ.ScheduledEvent
        Dim sqld As JoinInfo = sc.SqlData
        sqld.Where(prop.Cycle, EventCycle.Calender)
        AddToGetAll(sqld.GetMe)
        Return Me.GetListFromQuery(sc.SqlData)
    End Function
    Function GetTest()
        Dim sc As New OBJ.ScheduledEvent
        Dim sqld As JoinInfo = sc.SqlData
        AddToGetAll(sqld.GetMe)
        Return Me.GetListFromQuery(sc.SqlData)
    End Function
    ''' <summary>
    ''' All of these joins are outer joins. Events keep appearing even when they lack a schedule
    ''' cycle, zone, venue or notify event, and the related objects are simply absent.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo) ' derived services can override this to autmatically have additional tables like parents childs. etc

        With sqldata
            .OuterJoin(prop.ScheduleCycle_Parent)
            With .OuterJoin(prop.Zone_Parent)
                .OuterJoin(OBJ.Zone.Prop.Venue_Parent)
            End With
            With .OuterJoin(prop.NotifyEvent_Parent)
                .OuterJoin(neprop.NEImage_Child)
                .OuterJoin(neprop.NotifyGroup_Parent)
                .OuterJoin(neprop.EscalationGroup_Parent)
            End With
        End With
    End Sub
    Function HasHistory(obj As OBJ.ScheduledEvent) As AllowDBDelete
        Return NotifyEventSv.Inst.HasHistory(obj.NotifyEvent_Parent)
    End Function

    Overrides Function SaveObject(obj As OBJ.ScheduledEvent) As Boolean
        MyBase.SaveObject(obj)

        Return True
    End Function
    ''' <summary>
    ''' The schedule cycle, if present, and the notify event are saved before the event itself. The
    ''' NEImage child is saved last and only when one is attached. This keeps parent rows stored
    ''' ahead of the event that refers to them.
    ''' </summary>
    Sub SaveParentsandEvent(obj As OBJ.ScheduledEvent)
        If Not obj.ScheduleCycle_Parent Is Nothing Then
            DAL.OBJ.ScheduleCycle.DB.SaveObject(obj.ScheduleCycle_Parent)
        End If
        DAL.OBJ.NotifyEvent.DB.SaveObject(obj.NotifyEvent_Parent)
        MyBase.SaveObject(obj)
        If Not obj.NEImage_Child Is Nothing Then
            DAL.OBJ.NEImage.DB.SaveObject(obj.NEImage_Child)
        End If
    End Sub
    ''' <summary>
    ''' The event row is removed first, then its schedule cycle if present, then its notify event.
    ''' The child is gone before the parent rows it points to. True is returned without checking the
    ''' individual results.
    ''' </summary>
    Overrides Function Delete(obj As ScheduledEvent) As Boolean
        MyBase.Delete(obj)
        If obj.ScheduleCycle_Parent IsNot Nothing Then DAL.OBJ.ScheduleCycle.DB.Delete(obj.ScheduleCycle_Parent)
        DAL.OBJ.NotifyEvent.DB.Delete(obj.NotifyEvent_Parent)
        Return True

    End Function
End Class
End Namespace
