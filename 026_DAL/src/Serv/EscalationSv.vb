' Provides data access for escalations, the individual levels within a group. Default reads
' outer-join each escalation's user group. Saving an escalation also saves its parent group when
' one is set.
Imports DAL.OBJ

Namespace Serv
Public Class EscalationSv
  Inherits NMService(Of Escalation)

#Region " Singleton "
  Private Shared _inst As EscalationSv
  Public Shared ReadOnly Property Inst() As EscalationSv
    Get
      If _inst Is Nothing Then _inst = New EscalationSv
      Return _inst
    End Get
  End Property
#End Region

  Private Sub New() : End Sub

  Private prop As Escalation.XProp = Escalation.Prop

  ''' <summary>
  ''' Copies UserGroup_ID into UserGroupPKs only on rows where UserGroupPKs is null or empty and
  ''' UserGroup_ID is set. Rows already filled are left alone, so running it again changes only rows
  ''' that are still empty.
  ''' </summary>
  Public Sub SetUserGroupPKs()
    Dim sql As String
    sql = "UPDATE        Escalations"
    sql &= " Set  UserGroupPKs = UserGroup_ID"
    sql &= " WHERE      (UserGroupPKs IS NULL or len(UserGroupPKs) = 0) and   UserGroup_ID is not  null"
    PerformsqlNonquery(sql)
  End Sub

  ''' <summary>
  ''' All three joins are inner, so only escalations whose group has at least one notify event with
  ''' a notify group are returned.
  ''' </summary>
  Public Function GetNotgroupparents() As List(Of Escalation)
    Dim jinfo = GetNewJoin()
    With jinfo
      With .InnerJoin(prop.EscalationGroup_Parent)
        With .InnerJoin(EscalationGroup.Prop.NotifyEvent_List)
          .InnerJoin(NotifyEvent.Prop.NotifyGroup_Parent)
        End With
      End With
    End With

    Return GetListFromQuery(jinfo.GetMe)
  End Function

  Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
    With sqldata
      .OuterJoin(prop.UserGroup_Parent)
    End With
  End Sub

  ''' <summary>
  ''' Returns the group's escalations in ascending level order; this is the fallback read used when
  ''' a group's list was never loaded.
  ''' </summary>
  Public Function GetEscalations(ByVal escg As EscalationGroup) As List(Of Escalation)
    Dim esc As New Escalation
    With esc.SqlData
      .Where(prop.EscalationGroup_Parent, escg)
      .OrderAscending(prop.EscalationLevel)
    End With

    Return GetListFromQuery(esc.SqlData)
  End Function

  ''' <summary>
  ''' Writes only this row and does not save the parent group.
  ''' </summary>
  Public Function SaveObjectSimple(ByVal obj As Escalation) As Boolean
    Return MyBase.SaveObject(obj)

  End Function
  Public Overrides Function SaveObject(ByVal obj As Escalation) As Boolean
    MyBase.SaveObject(obj)
    If Not obj.EscalationGroup_Parent Is Nothing Then
      EscalationGroup.DB.SaveObject(obj.EscalationGroup_Parent)
    End If
    Return True

  End Function

End Class
End Namespace
