' Data-access service for walkthrough definitions, reached through one lazily created instance.
' Three queries load walkthroughs with a full child tree: the zone, the notify event with its
' escalation group, and the step list ordered by StepOrder, where each step carries its machine
' group and its notify event with escalation group. They differ only in filter: active only, none,
' or start requested. RequestStart sets the StartRequested flag, GetStartRequested reads it and
' ClearStartRequest clears it, and each setter writes just that one column. Deleting a walkthrough
' removes its steps first.
Namespace Serv

Public Class WalkthroughSv
    Inherits NMService(Of DAL.OBJ.Walkthrough)

    Private Shared _inst As WalkthroughSv
    Public Shared ReadOnly Property Inst As WalkthroughSv
        Get
            If _inst Is Nothing Then _inst = New WalkthroughSv
            Return _inst
        End Get
    End Property

    Private prop As DAL.OBJ.Walkthrough.XProp = DAL.OBJ.Walkthrough.Prop
    Private Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Plain listings sort by WalkName and join only the zone and the notify event, not the steps.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OuterJoin(prop.Zone_Parent)
            .OuterJoin(prop.NotifyEvent_Parent)
            .OrderAscending(prop.WalkName)
        End With
        MyBase.AddToGetAll(sqldata)
    End Sub

    Public Function GetActiveWithSteps() As List(Of DAL.OBJ.Walkthrough)
        Dim obj As New DAL.OBJ.Walkthrough
        With obj.SqlData
            .Where(prop.IsActive, True)
            .OrderAscending(prop.WalkName)
            .OuterJoin(prop.Zone_Parent)
            .OuterJoin(prop.NotifyEvent_Parent).OuterJoin(DAL.OBJ.NotifyEvent.Prop.EscalationGroup_Parent)
            ' The nested With works on the join returned for the step list, so the ordering and
            ' joins inside it apply to steps rather than to walkthroughs.
            With .OuterJoin(prop.WalkthroughStep_List)
                .OrderAscending(DAL.OBJ.WalkthroughStep.Prop.StepOrder)
                .OuterJoin(DAL.OBJ.WalkthroughStep.Prop.NotifyMachineGroup_Parent)
                .OuterJoin(DAL.OBJ.WalkthroughStep.Prop.NotifyEvent_Parent).OuterJoin(DAL.OBJ.NotifyEvent.Prop.EscalationGroup_Parent)
            End With
        End With
        Return GetListFromQuery(obj.SqlData)
    End Function

    Public Function GetAllAndChildren() As List(Of DAL.OBJ.Walkthrough)
        Dim obj As New DAL.OBJ.Walkthrough
        With obj.SqlData
            .OrderAscending(prop.WalkName)
            .OuterJoin(prop.Zone_Parent)
            .OuterJoin(prop.NotifyEvent_Parent).OuterJoin(DAL.OBJ.NotifyEvent.Prop.EscalationGroup_Parent)
            With .OuterJoin(prop.WalkthroughStep_List)
                .OrderAscending(DAL.OBJ.WalkthroughStep.Prop.StepOrder)
                .OuterJoin(DAL.OBJ.WalkthroughStep.Prop.NotifyMachineGroup_Parent)
                .OuterJoin(DAL.OBJ.WalkthroughStep.Prop.NotifyEvent_Parent).OuterJoin(DAL.OBJ.NotifyEvent.Prop.EscalationGroup_Parent)
            End With
        End With
        Return GetListFromQuery(obj.SqlData)
    End Function

    Public Sub StampRun(ByVal wt As DAL.OBJ.Walkthrough, ByVal dtnow As DateTime)
        ' Only the LastRunDate column is written, using the time the caller passes in rather than
        ' reading the clock here, and a Nothing walkthrough is ignored.
        If (wt Is Nothing) Then Exit Sub
        wt.LastRunDate = dtnow
        SaveObjectOneProperty(wt, prop.LastRunDate)
    End Sub

    Public Function GetStartRequested() As List(Of DAL.OBJ.Walkthrough)
        Dim obj As New DAL.OBJ.Walkthrough
        With obj.SqlData
            ' The flag stays True, and the walkthrough keeps appearing here, until
            ' ClearStartRequest resets it.
            .Where(prop.StartRequested, True)
            .OuterJoin(prop.Zone_Parent)
            .OuterJoin(prop.NotifyEvent_Parent).OuterJoin(DAL.OBJ.NotifyEvent.Prop.EscalationGroup_Parent)
            With .OuterJoin(prop.WalkthroughStep_List)
                .OrderAscending(DAL.OBJ.WalkthroughStep.Prop.StepOrder)
                .OuterJoin(DAL.OBJ.WalkthroughStep.Prop.NotifyMachineGroup_Parent)
                .OuterJoin(DAL.OBJ.WalkthroughStep.Prop.NotifyEvent_Parent).OuterJoin(DAL.OBJ.NotifyEvent.Prop.EscalationGroup_Parent)
            End With
        End With
        Return GetListFromQuery(obj.SqlData)
    End Function

    Public Sub RequestStart(ByVal wt As DAL.OBJ.Walkthrough)
        If (wt Is Nothing) Then Exit Sub
        wt.StartRequested = True
        SaveObjectOneProperty(wt, prop.StartRequested)
    End Sub

    Public Sub ClearStartRequest(ByVal wt As DAL.OBJ.Walkthrough)
        If (wt Is Nothing) Then Exit Sub
        wt.StartRequested = False
        SaveObjectOneProperty(wt, prop.StartRequested)
    End Sub

    Public Overrides Function Delete(ByVal obj As DAL.OBJ.Walkthrough) As Boolean
        ' Steps are deleted before the walkthrough itself; with Nothing the step cleanup is
        ' skipped and the base Delete is still called.
        If (obj IsNot Nothing) Then DAL.OBJ.WalkthroughStep.DB.DeleteAllForWalkthrough(obj)
        Return MyBase.Delete(obj)
    End Function

End Class

End Namespace
