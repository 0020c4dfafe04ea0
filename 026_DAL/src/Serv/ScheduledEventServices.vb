' Loads scheduled events filtered by cycle kind, each list carrying the related rows added by
' AddToGetAll. It saves or deletes an event together with its schedule cycle, notify event and
' image. History checks go to the notify event service, since history is tied to the notify event.
' The import lets OBJ types be named without the DAL prefix.
Imports DAL.OBJ

Namespace Serv
Public Class ScheduledEventServices : Inherits NMService(Of OBJ.ScheduledEvent)


    Private Shared _inst As ScheduledEventServices
    Private prop As DAL.OBJ.ScheduledEvent.lProp
    Private neprop As DAL.OBJ.NotifyEvent.lProp

    Public Shared ReadOnly Property Inst As ScheduledEventServices
        Get
            If _inst Is Nothing Then _inst = New ScheduledEventServices
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = OBJ.ScheduledEvent.Prop
        neprop = OBJ.NotifyEvent.Prop
    End Sub

    Public Function GetIncompleteOneOffevents() As List(Of OBJ.ScheduledEvent)


        Dim se As New OBJ.ScheduledEvent
        With se.SqlData
            .Where(prop.Cycle, NMApp.service.EventCycle.OneOff)
            .Where(prop.IsCompleted, False)
            ' AddToGetAll is called directly so these filtered lists carry the same joins as the
            ' full list.
            AddToGetAll(.GetMe)

        End With
        Return GetListFromQuery(se.SqlData)

    End Function

    Public Function GetNonCalendarEvents() As List(Of OBJ.ScheduledEvent)
        Dim se As New OBJ.ScheduledEvent
        With se.SqlData
            AddToGetAll(.GetMe)
            ' Excludes calendar events, leaving one-off events and any other cycle kinds.
            .WhereNotEqual(prop.Cycle, NMApp.service.EventCycle.Calendar)
        End With

        Return GetListFromQuery(se.SqlData)

    End Function

    Public Function GetCalendarEvents() As List(Of OBJ.ScheduledEvent)
        Dim se As New OBJ.ScheduledEvent
        With se.SqlData
            .Where(prop.Cycle, NMApp.service.EventCycle.Calendar)
            AddToGetAll(.GetMe)
        End With
        Return GetListFromQuery(se.SqlData)


    End Function


    Public Function GetTest()
        Dim se As New OBJ.ScheduledEvent
        With se.SqlData
            AddToGetAll(.GetMe)
        End With
        Return GetListFromQuery(se.SqlData)
    End Function

    ''' <summary>
    ''' Outer joins let events load even without a cycle, zone, venue or notify event; the notify
    ''' event's image, group and escalation group hang off the notify event join.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OuterJoin(prop.ScheduleCycle_Parent)
            .OuterJoin(prop.Zone_Parent).OuterJoin(OBJ.Zone.Prop.Venue_Parent)
            With .OuterJoin(prop.NotifyEvent_Parent)
                .OuterJoin(neprop.NEImage_Child)
                .OuterJoin(neprop.NotifyGroup_Parent)
                .OuterJoin(neprop.EscalationGroup_Parent)
            End With
        End With
    End Sub

    Public Function HasHistory(obj As OBJ.ScheduledEvent) As DORMERIX.Utilities.AllowDBDelete
        'History is associated with the notify event.
        Return NotifyEventServices.Inst.HasHistory(obj.NotifyEvent_Parent)
    End Function

    Public Overrides Function SaveObject(obj As OBJ.ScheduledEvent) As Boolean
        MyBase.SaveObject(obj)
        Return True
    End Function

    ''' <summary>
    ''' Saves in this order: the schedule cycle if present, then the notify event, then the event
    ''' itself, then its image if present.
    ''' </summary>
    Public Sub SaveParentsandEvent(obj As OBJ.ScheduledEvent)
        If obj.ScheduleCycle_Parent IsNot Nothing Then
            ScheduleCycleServices.Inst.SaveObject(obj.ScheduleCycle_Parent)
        End If
        NotifyEventServices.Inst.SaveObject(obj.NotifyEvent_Parent)
        MyBase.SaveObject(obj)
        If obj.NEImage_Child IsNot Nothing Then
            NEImageServices.Inst.SaveObject(obj.NEImage_Child)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the event row first, then its schedule cycle and notify event; the value returned is
    ''' only the result of the notify event delete.
    ''' </summary>
    Public Overrides Function Delete(obj As OBJ.ScheduledEvent) As Boolean

        MyBase.Delete(obj)

        ScheduleCycleServices.Inst.Delete(obj.ScheduleCycle_Parent)
        Return NotifyEventServices.Inst.Delete(obj.NotifyEvent_Parent)

    End Function

End Class
End Namespace
