Imports DAL.OBJ

Namespace Serv
Public Class EscalationGroupServices
  Inherits NMService(Of EscalationGroup)


  Private Shared _inst As EscalationGroupServices
  Public Shared ReadOnly Property Inst() As EscalationGroupServices
    Get
      If _inst Is Nothing Then _inst = New EscalationGroupServices
      Return _inst
    End Get
  End Property

  Private prop As EscalationGroup.lProp

    Private Sub New()
    prop = EscalationGroup.Prop
  End Sub

  ''' <summary>
  ''' GetAll results are sorted by GroupName.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    sqldata.OrderAscending(prop.GroupName)
  End Sub


  ''' <summary>
  ''' The outer join returns the group even when it has no escalations. Its escalations are ordered
  ''' by level, and each carries its UserGroup parent when one exists. The result is the first group
  ''' or Nothing.
  ''' </summary>
  Public Function GetEscalationGroupandChildren(ByVal egpk As Integer) As EscalationGroup
    Dim obj As New EscalationGroup()
    Dim qu As SQLLib.SqlObject.JoinInfo = obj.SqlData()
    qu.Where(prop.PrimaryKey, egpk)
    qu.OrderAscending(prop.GroupName)
    Dim escj As SQLLib.SqlObject.JoinInfo = qu.OuterJoin(prop.Escalation_List)
    escj.OrderAscending(Escalation.Prop.EscalationLevel)
    escj.OuterJoin(Escalation.Prop.UserGroup_Parent)
    Dim lst As List(Of EscalationGroup) = GetListFromQuery(obj.SqlData)
    If lst.Count > 0 Then Return lst(0)
    Return Nothing
  End Function

  ''' <summary>
  ''' Same joins and ordering as GetEscalationGroupandChildren, but for every group and without a
  ''' key filter.
  ''' </summary>
  Public Function GetAllandChildren()
    Dim obj As New EscalationGroup()
    Dim qu As SQLLib.SqlObject.JoinInfo = obj.SqlData()
    qu.OrderAscending(prop.GroupName)
    Dim escj As SQLLib.SqlObject.JoinInfo = qu.OuterJoin(prop.Escalation_List)
    escj.OrderAscending(Escalation.Prop.EscalationLevel)
    escj.OuterJoin(Escalation.Prop.UserGroup_Parent)
    Dim lst As List(Of EscalationGroup) = GetListFromQuery(obj.SqlData)
    Return lst
  End Function

  ''' <summary>
  ''' Escalations are loaded from the database when not already on obj. Delete is refused if any
  ''' escalation has a level above 0, while level-0 escalations do not block it and Delete removes
  ''' them.
  ''' </summary>
  Public Overrides Function AllowDelete(obj As EscalationGroup) As DORMERIX.Utilities.AllowDBDelete
    Dim elist As List(Of Escalation) = obj.Escalation_List
    If elist Is Nothing Then elist = EscalationServices.Inst.GetEscalations(obj)
    If ContainsNonzero(elist) Then
      Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete Schedule. You must delete non zero level Escalations first")
    End If
    Return New DORMERIX.Utilities.AllowDBDelete()
  End Function

  ''' <summary>
  ''' Example: levels [0, 2] give True, while [0] or an empty list give False.
  ''' </summary>
  Private Function ContainsNonzero(lst As List(Of Escalation)) As Boolean
    For Each el As Escalation In lst
      If el.EscalationLevel > 0 Then Return True
    Next
    Return False
  End Function

  ''' <summary>
  ''' The base save result is ignored, so this always returns True.
  ''' </summary>
  Public Function SaveObjectSimple(obj As EscalationGroup) As Boolean
    MyBase.SaveObject(obj)
    Return True
  End Function

  ''' <summary>
  ''' After the group is saved, this makes sure the group has a level-0 escalation first. Example:
  ''' levels [1, 2] get a new level-0 escalation inserted at index 0 and saved. An empty list gets
  ''' one added. The method returns True whatever the saves return.
  ''' </summary>
  Public Overrides Function SaveObject(obj As EscalationGroup) As Boolean
    MyBase.SaveObject(obj)
    Dim firstg As Escalation
    Dim elist As List(Of Escalation)

    If obj.Escalation_List Is Nothing Then
      elist = EscalationServices.Inst.GetEscalations(obj)
      obj.Escalation_List = elist
    Else
      elist = obj.Escalation_List
    End If


    ' Sort uses Escalation's default ordering. elist(0) is then read as the lowest level.
    elist.Sort()
    If elist.Count > 0 Then
      If elist(0).EscalationLevel <> 0 Then
        firstg = obj.BuildFirstEscalation
        obj.Escalation_List.Insert(0, firstg)
        ' EscalationServices.SaveObject saves firstg's EscalationGroup_Parent through this method
        ' when it is set. If that parent is obj, the list already starts at level 0, so no second
        ' entry is built.
        EscalationServices.Inst.SaveObject(firstg)
      End If
    Else
      firstg = obj.BuildFirstEscalation
      elist.Add(firstg)
      EscalationServices.Inst.SaveObject(firstg)

    End If

    Return True
  End Function

  ''' <summary>
  ''' Each escalation is deleted before the group itself, loading them from the database first when
  ''' obj has none. The result is the base delete's.
  ''' </summary>
  Public Overrides Function Delete(obj As EscalationGroup) As Boolean
    Dim elist As List(Of Escalation) = obj.Escalation_List
    If elist Is Nothing Then elist = EscalationServices.Inst.GetEscalations(obj)
    For Each esc As Escalation In elist
      EscalationServices.Inst.Delete(esc)
    Next

    Return MyBase.Delete(obj)
  End Function

End Class
End Namespace
