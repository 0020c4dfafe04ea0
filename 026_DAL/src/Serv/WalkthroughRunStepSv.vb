' Data-access service for run step records, reached through one lazily created instance. Each
' query builds filters on a fresh WalkthroughRunStep's SqlData and passes it to the base class's
' list or single-row fetch. Steps are scoped to a run and ordered by StepOrder, and a step with a
' Blank StepOutcome counts as still open.
Namespace Serv

Public Class WalkthroughRunStepSv
    Inherits NMService(Of DAL.OBJ.WalkthroughRunStep)

    Private Shared _inst As WalkthroughRunStepSv
    Public Shared ReadOnly Property Inst As WalkthroughRunStepSv
        Get
            ' The instance is created on first access, and the private constructor makes this
            ' property the only way one is made.
            If _inst Is Nothing Then _inst = New WalkthroughRunStepSv
            Return _inst
        End Get
    End Property

    Private prop As DAL.OBJ.WalkthroughRunStep.XProp = DAL.OBJ.WalkthroughRunStep.Prop
    Private Sub New()
        MyBase.New
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OrderAscending(prop.StepOrder)
        End With
        MyBase.AddToGetAll(sqldata)
    End Sub


    Public Function GetStepsForRun(ByVal run As DAL.OBJ.WalkthroughRun) As List(Of DAL.OBJ.WalkthroughRunStep)
        Dim obj As New DAL.OBJ.WalkthroughRunStep
        With obj.SqlData
            .Where(prop.WalkthroughRun_Parent, run)
            .OuterJoin(prop.NMUser_Parent)
            .OrderAscending(prop.StepOrder)
        End With
        Return GetListFromQuery(obj.SqlData)
    End Function

    ''' <summary>
    ''' Open steps of the run are those with a Blank outcome, and ascending StepOrder puts the
    ''' earliest of them first in the query.
    ''' </summary>
    Public Function GetPendingStep(ByVal run As DAL.OBJ.WalkthroughRun) As DAL.OBJ.WalkthroughRunStep
        Dim obj As New DAL.OBJ.WalkthroughRunStep
        With obj.SqlData
            .Where(prop.WalkthroughRun_Parent, run)
            .Where(prop.StepOutcome, NMApp.Misc.WalkthroughStepOutcome.Blank)
            .OrderAscending(prop.StepOrder)
        End With
        Return GetOne(obj.SqlData)
    End Function

    Public Function GetByCurrentMessage(ByVal cmPk As Long) As DAL.OBJ.WalkthroughRunStep
        ' Zero or negative keys return Nothing without querying.
        If (cmPk <= 0) Then Return Nothing
        Dim obj As New DAL.OBJ.WalkthroughRunStep
        With obj.SqlData
            .Where(prop.CurrentMessage_ID, cmPk)
            .Where(prop.StepOutcome, NMApp.Misc.WalkthroughStepOutcome.Blank)
        End With
        Return GetOne(obj.SqlData)
    End Function

    ''' <summary>
    ''' Deletes one record at a time from the list GetStepsForRun returns, so a run with no steps
    ''' deletes nothing.
    ''' </summary>
    Public Sub DeleteAllForRun(ByVal run As DAL.OBJ.WalkthroughRun)
        For Each ch In GetStepsForRun(run)
            MyBase.Delete(ch)
        Next
    End Sub

End Class

End Namespace
