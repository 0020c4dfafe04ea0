' Single shared service for CMENotification records whose queries reach, through each
' notification's NotifyEvent parent, that event's notify and escalation groups.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class CMENotificationServices
    Inherits NMService(Of CMENotification)
    Private Shared _inst As CMENotificationServices
    Dim prop As CMENotification.lProp
    Public Shared ReadOnly Property Inst() As CMENotificationServices
        Get
            If _inst Is Nothing Then
                _inst = New CMENotificationServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = CMENotification.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)

    End Sub
    Public Function SampleFunction() As List(Of CMENotification)
        Dim obj As New CMENotification
        ' The call's result is discarded, so the query stays unfiltered.
        obj.SqlData()
        Return GetListFromQuery(obj.SqlData)
    End Function
    ''' <summary>
    ''' Outer joins keep notifications that lack an event or either group, so these are still
    ''' returned.
    ''' </summary>
    Public Function GetwithParents() As List(Of CMENotification)
        Dim obj As New CMENotification
        Dim jinfo As SqlObject.JoinInfo = obj.SqlData.OuterJoin(prop.NotifyEvent_Parent)
        ' Joined from the NotifyEvent join, not from the notification, so the groups are those of
        ' the event.
        jinfo.OuterJoin(OBJ.NotifyEvent.Prop.NotifyGroup_Parent)
        jinfo.OuterJoin(OBJ.NotifyEvent.Prop.EscalationGroup_Parent)
        Return GetListFromQuery(obj.SqlData)
    End Function
    ''' <summary>
    ''' Inner joins drop any notification whose event, notify group or escalation group is missing.
    ''' </summary>
    Public Function GetonlynotswithParents() As List(Of CMENotification)
        Dim obj As New CMENotification
        Dim jinfo As SqlObject.JoinInfo = obj.SqlData.InnerJoin(prop.NotifyEvent_Parent)
        jinfo.InnerJoin(OBJ.NotifyEvent.Prop.NotifyGroup_Parent)
        jinfo.InnerJoin(OBJ.NotifyEvent.Prop.EscalationGroup_Parent)
        Return GetListFromQuery(obj.SqlData)
    End Function
End Class

End Namespace
