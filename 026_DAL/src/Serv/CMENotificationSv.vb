' Reads CMENotification records, optionally with their NotifyEvent parent and that event's notify
' and escalation groups. Inst creates the single service instance on first use. The prop
' descriptor, cached in the constructor, names the columns and relations each query uses.
Imports DAL.OBJ
Namespace Serv
Public Class CMENotificationSv
    Inherits NMService(Of CMENotification)
    Private Shared _inst As CMENotificationSv
    Private prop As CMENotification.XProp
    Public Shared ReadOnly Property Inst() As CMENotificationSv
        Get
            If _inst Is Nothing Then _inst = New CMENotificationSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CMENotification.Prop
    End Sub


    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    Public Function SampleFunction() As List(Of CMENotification)
        Dim od As New CMENotification
        With od.SqlData

            Return GetListFromQuery(od.SqlData)


        End With
    End Function

    Public Function GetwithParents() As List(Of CMENotification)
        Dim dev As New CMENotification
        With dev.SqlData
            ' The two group joins are nested under the NotifyEvent join because they belong to the
            ' event, not to the notification. Outer joins keep notifications whose event or groups
            ' are missing.
            With .OuterJoin(prop.NotifyEvent_Parent)
                .OuterJoin(NotifyEvent.Prop.NotifyGroup_Parent)
                .OuterJoin(NotifyEvent.Prop.EscalationGroup_Parent)
            End With

            Return GetListFromQuery(dev.SqlData)

        End With
    End Function

    Public Function GetonlynotswithParents() As List(Of CMENotification)
        Dim dev As New CMENotification
        With dev.SqlData
            ' Inner joins drop any notification that lacks an event, a notify group or an
            ' escalation group, so this returns a subset of what GetwithParents returns.
            With .InnerJoin(prop.NotifyEvent_Parent)
                .InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
                .InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
            End With

            Return GetListFromQuery(dev.SqlData)

        End With
    End Function
End Class

End Namespace
