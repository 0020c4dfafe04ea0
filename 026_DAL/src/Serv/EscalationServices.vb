Imports DAL.OBJ

Namespace Serv
Public Class EscalationServices
  Inherits NMService(Of Escalation)


  Private Shared _inst As EscalationServices
  Public Shared ReadOnly Property Inst() As EscalationServices
    Get
      If _inst Is Nothing Then _inst = New EscalationServices
      Return _inst
    End Get
  End Property

  Private prop As Escalation.lProp

  Private Sub New()
    prop = Escalation.Prop
  End Sub

  ''' <summary>
  ''' The outer join keeps escalations that have no UserGroup parent in GetAll.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    sqldata.OuterJoin(prop.UserGroup_Parent)
  End Sub

  ''' <summary>
  ''' Returns the group's escalations in ascending level order.
  ''' </summary>
  Public Function GetEscalations(ByVal escg As EscalationGroup) As List(Of Escalation)
    Dim esc As New Escalation()
    Dim qu As SQLLib.SqlObject.JoinInfo = esc.SqlData
    qu.Where(prop.EscalationGroup_Parent, escg)
    qu.OrderAscending(prop.EscalationLevel)
    Return GetListFromQuery(esc.SqlData)

  End Function

  ''' <summary>
  ''' Saves only the escalation, without the cascade to its group that SaveObject performs.
  ''' </summary>
  Public Function SaveObjectSimple(obj As Escalation) As Boolean
    Return MyBase.SaveObject(obj)
  End Function

  ''' <summary>
  ''' The parent group is then saved again, which re-runs its level-0 check. The base save result is
  ''' ignored, and this always returns True.
  ''' </summary>
  Public Overrides Function SaveObject(obj As Escalation) As Boolean
    MyBase.SaveObject(obj)
    If obj.EscalationGroup_Parent IsNot Nothing Then EscalationGroupServices.Inst.SaveObject(obj.EscalationGroup_Parent)
    Return True
  End Function

End Class
End Namespace
