' Loads and saves Alert records through a single shared service instance. Most reads inner-join
' each alert's NotifyEvent and that event's escalation and notify groups, so an alert missing any
' of them is left out. GetAlertswithReverse and GetOneAlert use outer joins instead and also bring
' in ReverseNotType, so they keep alerts whose children are missing. Saving an alert first saves
' its NotifyEvent through NotifyEventServices.
Imports DAL.OBJ
Imports NMApp
Imports SQLLib.SqlObject

Namespace Serv
Public Class AlertServices
    Inherits NMService(Of Alert)


    Private Shared _inst As AlertServices
    Private prop As Alert.lProp = Alert.Prop

    Public Shared ReadOnly Property Inst() As AlertServices
        Get
            If _inst Is Nothing Then
                _inst = New AlertServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Has no joins, so the returned alert comes without its notify event children loaded.
    ''' </summary>
    Public Function GetPollmeAlert() As Alert
        Dim al As New Alert
        With al.SqlData()
            .Where(prop.AlertType, AlertTypes.PollMe)
            Return GetOne(al.SqlData())
        End With

    End Function
    ''' <summary>
    ''' Returns every alert whose type differs from at, with no joins.
    ''' </summary>
    Public Function GetAlertsExceptFor(at As NMApp.AlertTypes) As List(Of Alert)
        Dim al As New Alert
        With al.SqlData()
            .WhereNotEqual(prop.AlertType, at)
            Return GetListFromQuery(al.SqlData())
        End With

    End Function
    ''' <summary>
    ''' Returns the BaseUnitAlert alert together with its notify event and both groups. If any of
    ''' those is missing, the inner joins exclude the alert.
    ''' </summary>
    Public Function GetBaseUnitAlert() As Alert
        Dim al As New Alert
        With al.SqlData()
            With .InnerJoin(prop.NotifyEvent_Parent)
                .InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
                .InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
            End With

            .Where(prop.AlertType, AlertTypes.BaseUnitAlert)
            Return GetOne(al.SqlData())
        End With

    End Function
    ''' <summary>
    ''' Collects the two analog-sensor types and LowBattery into one list for a single WhereIn
    ''' filter.
    ''' </summary>
    Function GetSensorAlerts() As List(Of Alert)
        Dim lsttype As New List(Of NMApp.AlertTypes)
        lsttype.Add(AlertTypes.AnalogSensorHi)
        lsttype.Add(AlertTypes.AnalogSensorLo)
        lsttype.Add(AlertTypes.LowBattery)
        Dim Al As New Alert
        With Al.SqlData()
            .WhereIn(prop.AlertType, lsttype)
            With .InnerJoin(prop.NotifyEvent_Parent)
                .InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
                .InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
            End With
            Return GetListFromQuery(Al.SqlData())
        End With

    End Function
    Function GetAllFromType(at As NMApp.AlertTypes) As List(Of Alert)
        Dim Al As New Alert
        With Al.SqlData()
            .Where(prop.AlertType, at)
            With .InnerJoin(prop.NotifyEvent_Parent)
                .InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
                .InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
            End With
            Return GetListFromQuery(Al.SqlData())
        End With

    End Function

    ''' <summary>
    ''' Adds the same three inner joins to the query the base class passes in, so a get-all also
    ''' drops alerts that lack a notify event or its groups.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)
        With sqldata.InnerJoin(prop.NotifyEvent_Parent)
            .InnerJoin(NotifyEvent.Prop.EscalationGroup_Parent)
            .InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
        End With

    End Sub
    ''' <summary>
    ''' The outer joins return every alert, with child objects filled in only where they exist.
    ''' </summary>
    Function GetAlertswithReverse() As List(Of Alert)
        Dim al As New Alert
        With al.SqlData()
            With .OuterJoin(prop.NotifyEvent_Parent)
                .OuterJoin(NotifyEvent.Prop.EscalationGroup_Parent)
                .OuterJoin(NotifyEvent.Prop.NotifyGroup_Parent)
                .OuterJoin(NotifyEvent.Prop.ReverseNotType)
            End With

            Return GetListFromQuery(al.SqlData())
        End With

    End Function
    'gets one alert with all it's childrens
    Function GetOneAlert(al As Alert) As Alert
        ' Only the key of the passed alert is used; the alert is read again from the database with
        ' all its children.
        Dim Alau As New Alert
        With Alau.SqlData()
            .Where(prop.PrimaryKey, al.PrimaryKey)
            With .OuterJoin(prop.NotifyEvent_Parent)
                .OuterJoin(NotifyEvent.Prop.EscalationGroup_Parent)
                .OuterJoin(NotifyEvent.Prop.NotifyGroup_Parent)
                .OuterJoin(NotifyEvent.Prop.ReverseNotType)
            End With

            Return GetOne(Alau.SqlData())

        End With

    End Function
    ''' <summary>
    ''' The notify event is saved before the alert, so the alert is stored after the parent it
    ''' points to.
    ''' </summary>
    Overrides Function SaveObject(obj As Alert) As Boolean
        NotifyEventServices.Inst.SaveObject(obj.NotifyEvent_Parent)

        Return MyBase.SaveObject(obj)
    End Function

End Class
End Namespace
