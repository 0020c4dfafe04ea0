' Data-access service for walkthrough run records, reached through one lazily created instance.
' Queries select runs by StartedAt range, by InProgress status or by walkthrough key, and join the
' walkthrough, user and zone parents as each caller needs. Deleting a run first clears its step
' records through DeleteAllForRun, so the steps are removed before their run.
Namespace Serv

Public Class WalkthroughRunSv
    Inherits NMService(Of DAL.OBJ.WalkthroughRun)

    Private Shared _inst As WalkthroughRunSv
    Public Shared ReadOnly Property Inst As WalkthroughRunSv
        Get
            If _inst Is Nothing Then _inst = New WalkthroughRunSv
            Return _inst
        End Get
    End Property

    Private prop As DAL.OBJ.WalkthroughRun.XProp = DAL.OBJ.WalkthroughRun.Prop
    Private Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Default listings show the newest runs first.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OrderDescending(prop.StartedAt)
        End With
        MyBase.AddToGetAll(sqldata)
    End Sub


    Public Function GetRunsAndStepsForPeriod(ByVal dtFrom As DateTime, ByVal dtTo As DateTime) As List(Of DAL.OBJ.WalkthroughRun)
        Dim obj As New DAL.OBJ.WalkthroughRun
        With obj.SqlData
            ' Both bounds are inclusive, and each run's joined step list comes back ordered by
            ' StepOrder.
            .WhereGreaterorEqual(prop.StartedAt, dtFrom)
            .WhereLessorEqual(prop.StartedAt, dtTo)
            .OrderAscending(prop.StartedAt)
            .OuterJoin(prop.Walkthrough_Parent)
            .OuterJoin(prop.NMUser_Parent)
            .OuterJoin(prop.Zone_Parent)
            .OuterJoin(prop.WalkthroughRunStep_List).OrderAscending(DAL.OBJ.WalkthroughRunStep.Prop.StepOrder)
        End With
        Return GetListFromQuery(obj.SqlData)
    End Function

    Public Function GetInProgress() As List(Of DAL.OBJ.WalkthroughRun)
        Dim obj As New DAL.OBJ.WalkthroughRun
        With obj.SqlData
            .Where(prop.RunStatus, NMApp.Misc.WalkthroughRunStatus.InProgress)
            .OuterJoin(prop.Walkthrough_Parent)
            .OuterJoin(prop.NMUser_Parent)
            .OrderAscending(prop.StartedAt)
        End With
        Return GetListFromQuery(obj.SqlData)
    End Function

    Public Function HasRunSince(ByVal walkPk As Integer, ByVal dtSince As DateTime) As Boolean
        Dim obj As New DAL.OBJ.WalkthroughRun
        With obj.SqlData
            .Where(prop.Walkthrough_Parent, walkPk)
            .WhereGreaterorEqual(prop.StartedAt, dtSince)
        End With
        ' The matching rows are loaded only to be counted, and a Nothing result counts as no run.
        Dim lst = GetListFromQuery(obj.SqlData)
        If (lst Is Nothing) Then Return False
        Return lst.Count > 0
    End Function

    Public Overrides Function Delete(ByVal obj As DAL.OBJ.WalkthroughRun) As Boolean
        ' Child steps go first; a Nothing run skips that step and still reaches the base Delete.
        If (obj IsNot Nothing) Then DAL.OBJ.WalkthroughRunStep.DB.DeleteAllForRun(obj)
        Return MyBase.Delete(obj)
    End Function

End Class

End Namespace
