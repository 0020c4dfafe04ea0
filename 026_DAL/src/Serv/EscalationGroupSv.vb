' Provides data access for escalation groups (schedules) and keeps each group's escalation list
' consistent with its database rows. The two read methods outer-join each group's escalations,
' ordered by level, and each escalation's user group. A group with no escalations is still
' returned. Saving writes the group and then makes sure a level-zero escalation exists, creating
' and saving one when it is missing. Deleting is refused while any escalation above level zero
' remains. An allowed delete removes every remaining escalation before the group row.
Imports DAL.OBJ

Namespace Serv
Public Class EscalationGroupSv
  Inherits NMService(Of EscalationGroup)

#Region " Singleton "
  Private Shared _inst As EscalationGroupSv
  ''' <summary>
  ''' Lazily created on first access and then shared by all callers; the constructor is private so
  ''' this property is the only way to get an instance.
  ''' </summary>
  Public Shared ReadOnly Property Inst() As EscalationGroupSv
    Get
      If _inst Is Nothing Then _inst = New EscalationGroupSv
      Return _inst
    End Get
  End Property
#End Region

  Private Sub New() : End Sub

  Private prop As EscalationGroup.XProp = EscalationGroup.Prop

  Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
    With sqldata
      .OrderAscending(prop.GroupName)
    End With
  End Sub

  ''' <summary>
  ''' Filters on the primary key, so at most one group is expected; returns Nothing when no group
  ''' has that key.
  ''' </summary>
  Public Function GetEscalationGroupandChildren(ByVal egpk As Integer) As EscalationGroup
    Dim esg As New EscalationGroup
    Dim ji = esg.SqlData
    ji.Where(prop.PrimaryKey, egpk)
    ji.OrderAscending(prop.GroupName)
    With ji.OuterJoin(prop.Escalation_List)
      .OrderAscending(Escalation.Prop.EscalationLevel)
      .OuterJoin(Escalation.Prop.UserGroup_Parent)
    End With

    Dim lst = GetListFromQuery(esg.SqlData)
    If lst.Count > 0 Then
      Return lst(0)
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Same joins and ordering as the single-group read but with no filter. The result is declared As
  ''' Object although it comes from GetListFromQuery.
  ''' </summary>
  Public Function GetAllandChildren() As Object
    Dim esg As New EscalationGroup
    Dim ji = esg.SqlData
    ji.OrderAscending(prop.GroupName)
    With ji.OuterJoin(prop.Escalation_List)
      .OrderAscending(Escalation.Prop.EscalationLevel)
      .OuterJoin(Escalation.Prop.UserGroup_Parent)
    End With

    Return GetListFromQuery(esg.SqlData)
  End Function

  ''' <summary>
  ''' Example: levels {0, 2} block the delete because 2 &gt; 0, while a list holding only level 0
  ''' allows it; the level-zero row is then removed in Delete.
  ''' </summary>
  Public Overrides Function AllowDelete(ByVal obj As EscalationGroup) As DORMERIX.Utilities.AllowDBDelete
    Dim lst As List(Of Escalation) = obj.Escalation_List
    If lst Is Nothing Then lst = Escalation.DB.GetEscalations(obj)

    If ContainsNonzero(lst) Then
      Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete Schedule. You must delete non zero level Escalations first")
    End If

    Return New DORMERIX.Utilities.AllowDBDelete
  End Function

  Private Function ContainsNonzero(ByVal lst As List(Of Escalation)) As Boolean
    For Each esc In lst
      If esc.EscalationLevel > 0 Then Return True
    Next
    Return False
  End Function

  ''' <summary>
  ''' Saves only the group row, skipping the level-zero escalation check that the overriding
  ''' SaveObject performs.
  ''' </summary>
  Public Function SaveObjectSimple(ByVal obj As EscalationGroup) As Boolean
    MyBase.SaveObject(obj)

    Return True
  End Function
  Public Overrides Function SaveObject(ByVal obj As EscalationGroup) As Boolean
    MyBase.SaveObject(obj)

    Dim esc As Escalation, lstE As List(Of Escalation)
    If obj.Escalation_List Is Nothing Then
      'We should not do this here, we should do a colllection property 
      lstE = Escalation.DB.GetEscalations(obj)
      obj.Escalation_List = lstE
    Else
      lstE = obj.Escalation_List
      ' A schedule read without its steps (GetAll) has an empty list: its saved steps are read in.
      If lstE.Count = 0 Then lstE.AddRange(Escalation.DB.GetEscalations(obj))
    End If

    ' Sorting puts the list in the order that the level check on its first element relies on.
    lstE.Sort()

    ' Example: a saved list {1, 2} gets a newly built level-zero escalation inserted at index 0
    ' and saved; an empty list gets one added.
    If lstE.Count > 0 Then
      If lstE(0).EscalationLevel <> 0 Then 'ima ta eskalacjies
        esc = obj.BuildFirstEscalation
        ' lstE and obj.Escalation_List are the same list in both branches above, so this insert
        ' also updates lstE.
        obj.Escalation_List.Insert(0, esc)
        Escalation.DB.SaveObject(esc)
      End If
    Else
      esc = obj.BuildFirstEscalation
      lstE.Add(esc)
      Escalation.DB.SaveObject(esc)
    End If

    Return True
  End Function

  Public Overrides Function Delete(ByVal obj As EscalationGroup) As Boolean
    Dim ok As Boolean

    Dim lst As List(Of Escalation) = obj.Escalation_List
    ' Escalations are loaded when the list was never read, so rows are still removed for a group
    ' fetched without children.
    If lst Is Nothing Then lst = Escalation.DB.GetEscalations(obj)
    For Each ec In lst
      Escalation.DB.Delete(ec)
    Next

    ok = MyBase.Delete(obj)
    Return ok
  End Function
End Class
End Namespace
