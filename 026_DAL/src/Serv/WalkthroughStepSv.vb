' Data-access service for the steps defined on a walkthrough, kept in a StepOrder sequence.
' Lookups by walkthrough object or by key join the notify machine group and notify event parents
' and order by StepOrder. ReindexSteps and InsertStep edit the caller's in-memory list and save
' only the StepOrder of the steps they shift, and both leave that list sorted.
Namespace Serv

Public Class WalkthroughStepSv
    Inherits NMService(Of DAL.OBJ.WalkthroughStep)

    Private Shared _inst As WalkthroughStepSv
    Public Shared ReadOnly Property Inst As WalkthroughStepSv
        Get
            If _inst Is Nothing Then _inst = New WalkthroughStepSv
            Return _inst
        End Get
    End Property

    Private prop As DAL.OBJ.WalkthroughStep.XProp = DAL.OBJ.WalkthroughStep.Prop
    Private Sub New()
        MyBase.New
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OuterJoin(prop.NotifyMachineGroup_Parent)
            .OuterJoin(prop.NotifyEvent_Parent)
            .OrderAscending(prop.StepOrder)
        End With
        MyBase.AddToGetAll(sqldata)
    End Sub


    Public Function GetSteps(ByVal wt As DAL.OBJ.Walkthrough) As List(Of DAL.OBJ.WalkthroughStep)
        Dim step_obj As New DAL.OBJ.WalkthroughStep
        With step_obj.SqlData
            .Where(prop.Walkthrough_Parent, wt)
            .OuterJoin(prop.NotifyMachineGroup_Parent)
            .OuterJoin(prop.NotifyEvent_Parent)
            .OrderAscending(prop.StepOrder)
        End With
        Return GetListFromQuery(step_obj.SqlData)
    End Function

    Public Function GetStepsByWalkthroughPk(ByVal walkPk As Integer) As List(Of DAL.OBJ.WalkthroughStep)
        Dim step_obj As New DAL.OBJ.WalkthroughStep
        With step_obj.SqlData
            .Where(prop.Walkthrough_Parent, walkPk)
            .OuterJoin(prop.NotifyMachineGroup_Parent)
            .OuterJoin(prop.NotifyEvent_Parent)
            .OrderAscending(prop.StepOrder)
        End With
        Return GetListFromQuery(step_obj.SqlData)
    End Function

    ' Re-sequences StepOrder values starting at 0 after an insert/remove
    Public Sub ReindexSteps(ByVal lst As List(Of DAL.OBJ.WalkthroughStep))
        If (lst Is Nothing) Then Exit Sub
        ' Sorting uses the step type's own comparison, and positions are then renumbered from
        ' zero. For example, orders 0, 2, 5 become 0, 1, 2, and only the second and third steps
        ' are saved.
        lst.Sort()
        Dim newOrder As Short = 0
        For Each ch In lst
            If (ch.StepOrder <> newOrder) Then
                ch.StepOrder = newOrder
                SaveObjectOneProperty(ch, prop.StepOrder)
            End If
            newOrder = newOrder + 1
        Next
    End Sub

    ' Insert a new step at position 'at' (or at end if null), reindexing all that follow
    Public Sub InsertStep(ByVal lst As List(Of DAL.OBJ.WalkthroughStep), ByVal newstep As DAL.OBJ.WalkthroughStep, ByVal at As DAL.OBJ.WalkthroughStep)
        If (lst Is Nothing Or newstep Is Nothing) Then Exit Sub
        ' With no anchor the new step goes after the last position. For example, three steps
        ' numbered 0 to 2 give pos 3, so nothing shifts.
        Dim pos As Short = lst.Count
        If (at IsNot Nothing) Then pos = at.StepOrder
        ' Every step at or after pos moves back one place. Inserting before the step at order 1 in
        ' 0, 1, 2 turns them into 0, 2, 3, and the new step takes order 1.
        For Each ch In lst
            If (ch.StepOrder >= pos) Then
                ch.StepOrder = ch.StepOrder + 1
                SaveObjectOneProperty(ch, prop.StepOrder)
            End If
        Next
        newstep.StepOrder = pos
        SaveObject(newstep)
        lst.Add(newstep)
        lst.Sort()
    End Sub

    Public Sub DeleteAllForWalkthrough(ByVal wt As DAL.OBJ.Walkthrough)
        ' Each step is removed one record at a time through the base Delete.
        For Each ch In GetSteps(wt)
            MyBase.Delete(ch)
        Next
    End Sub

End Class

End Namespace
