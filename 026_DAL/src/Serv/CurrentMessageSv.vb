' Service for CurrentMessage records that loads them with varying sets of parent joins and
' controls saving. Read methods build joins on a new CurrentMessage's SqlData and run them with
' GetListFromQuery. The save overrides send new or unready messages through SaveObject and its
' IsOkForSaving check. Existing messages go to the base partial-save methods.
Namespace Serv
Public Class CurrentMessageSv
  Inherits NMService(Of DAL.OBJ.CurrentMessage)

#Region "Singleton Code"
  Private Shared _inst As CurrentMessageSv
  Public Shared ReadOnly Property Inst As CurrentMessageSv
    Get
      If _inst Is Nothing Then
        _inst = New CurrentMessageSv
      End If
      Return _inst
    End Get
  End Property
#End Region
  Private prop As OBJ.CurrentMessage.XProp = OBJ.CurrentMessage.Prop
  ''' <summary>
  ''' Reloads the message with cm's key, reaching Zone both through ZoneSequence and through
  ''' NMMachine. Returns Nothing when no row matches.
  ''' </summary>
  Public Function GetMachineandzoneparents(cm As OBJ.CurrentMessage) As OBJ.CurrentMessage
    Dim note As OBJ.CurrentMessage = New OBJ.CurrentMessage
    With note.SqlData
      With .OuterJoin(prop.ZoneSequence_Parent)
        .OuterJoin(OBJ.ZoneSequence.Prop.Zone_Parent)

      End With
      With .OuterJoin(prop.NMMachine_Parent)
        .OuterJoin(OBJ.NMMachine.Prop.Zone_Parent)
      End With

      .Where(prop.PrimaryKey, cm.PrimaryKey)

      Dim lst As List(Of OBJ.CurrentMessage) = GetListFromQuery(note.SqlData)
      If lst.Count > 0 Then
        Return lst(0)
      Else
        Return Nothing
      End If
    End With
  End Function

  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    'This is used to add the parent(s) of the obj to the query
    With sqldata
      .OuterJoin(prop.MemberGroup_Parent)
      .OuterJoin(prop.UserAvailable_Parent)
      ' This is an inner join, so GetAll leaves out messages without a NotifyEvent parent, unlike
      ' the outer joins around it.
      .InnerJoin(prop.NotifyEvent_Parent)
      .OuterJoin(prop.ZoneSequence_Parent)


      .OuterJoin(prop.NMMachine_Parent)
    End With
  End Sub

  ''' <summary>
  ''' Ordered by primary key, with Zone loaded beneath ScheduledEvent, ZoneSequence and NMMachine.
  ''' NotifyEvent is an outer join here, so messages without one are kept.
  ''' </summary>
  Public Function GetcurrentMessagesforClientScreen() As List(Of DAL.OBJ.CurrentMessage)
    Dim cm As OBJ.CurrentMessage = New OBJ.CurrentMessage
    With cm.SqlData
      .OrderAscending(prop.PrimaryKey)
      With .OuterJoin(prop.ScheduledEvent_Parent)
        .OuterJoin(OBJ.ScheduledEvent.Prop.Zone_Parent)
      End With

      With .OuterJoin(prop.ZoneSequence_Parent)
        .OuterJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
      End With

      With .OuterJoin(prop.NMMachine_Parent)
        .OuterJoin(OBJ.NMMachine.Prop.Zone_Parent)
      End With

      With .OuterJoin(prop.UserAvailable_Parent)
        .OuterJoin(OBJ.UserAvailable.Prop.NMUser_Parent)
        .OuterJoin(OBJ.UserAvailable.Prop.ServiceDevice_Parent)
      End With

      .OuterJoin(prop.NotifyEvent_Parent)
      .OuterJoin(prop.MemberGroup_Parent)
      .OuterJoin(prop.Escalation_Parent)

    End With

    Return GetListFromQuery(cm.SqlData)

  End Function

  ''' <summary>
  ''' Differs from the method above by joining Zone directly on the message instead of beneath each
  ''' of its three parents.
  ''' </summary>
  Public Function NewcurrentMessagesforClientScreen() As List(Of DAL.OBJ.CurrentMessage)
    Dim cm As OBJ.CurrentMessage = New OBJ.CurrentMessage
    With cm.SqlData
      .OrderAscending(prop.PrimaryKey)
      .OuterJoin(prop.ScheduledEvent_Parent)
      .OuterJoin(prop.ZoneSequence_Parent)
      .OuterJoin(prop.NMMachine_Parent)
      .OuterJoin(prop.Zone_Parent)
      With .OuterJoin(prop.UserAvailable_Parent)
        .OuterJoin(OBJ.UserAvailable.Prop.NMUser_Parent)
        .OuterJoin(OBJ.UserAvailable.Prop.ServiceDevice_Parent)
      End With

      .OuterJoin(prop.NotifyEvent_Parent)
      .OuterJoin(prop.MemberGroup_Parent)
      .OuterJoin(prop.Escalation_Parent)

    End With

    Return GetListFromQuery(cm.SqlData)

  End Function

  ''' <summary>
  ''' A message that fails IsOkForSaving is not saved, and the call returns False.
  ''' </summary>
  Public Overrides Function SaveObject(obj As OBJ.CurrentMessage) As Boolean
    If obj.IsOkForSaving Then
      Return MyBase.SaveObject(obj)
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Accepts any GPI.IPK, and anything that is not a CurrentMessage returns False. A new message
  ''' gets a full SaveObject with its IsOkForSaving check. An existing one saves only the three
  ''' named properties, without that check.
  ''' </summary>
  Public Overrides Function SaveObjectThreeProperties(obj As GPI.IPK, sprop1 As String, sprop2 As String, sprop3 As String) As Boolean
    Dim cm As OBJ.CurrentMessage = TryCast(obj, OBJ.CurrentMessage)
    If cm IsNot Nothing Then
      If Not cm.IsNew Then
        Return MyBase.SaveObjectThreeProperties(obj, sprop1, sprop2, sprop3)
      Else
        Return SaveObject(cm)
      End If
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Routes calls the same way as the three-property save, and a Nothing message returns False.
  ''' </summary>
  Public Overrides Function SaveObjectTwoProperties(obj As OBJ.CurrentMessage, sprop1 As String, sprop2 As String) As Boolean
    Dim cm As OBJ.CurrentMessage = obj
    If cm IsNot Nothing Then
      If Not cm.IsNew Then
        Return MyBase.SaveObjectTwoProperties(obj, sprop1, sprop2)
      Else
        Return SaveObject(cm)
      End If
    Else
      Return False
    End If
  End Function

  Public Overrides Function SaveObjectOneProperty(obj As OBJ.CurrentMessage, sprop As String) As Boolean
    Dim cm As OBJ.CurrentMessage = obj
    If cm IsNot Nothing Then
      If Not cm.IsNew Then
        Return MyBase.SaveObjectOneProperty(obj, sprop)

      Else
        Return SaveObject(cm)
      End If
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Unlike the other partial saves, this tests IsOkForSaving rather than IsNew, so new messages
  ''' also take the base path.
  ''' </summary>
  Public Overrides Function SaveObjectExcludingOneProperty(obj As OBJ.CurrentMessage, sprop As String) As Boolean
    Dim cm As OBJ.CurrentMessage = obj
    If cm IsNot Nothing Then
      If cm.IsOkForSaving Then
        Return MyBase.SaveObjectExcludingOneProperty(obj, sprop)

      Else
        Return False
      End If
    Else
      Return False
    End If
  End Function

#Region "Reporting Functions"

#End Region

  ''' <summary>
  ''' Returns messages received at or after lasttime, with no parent joins.
  ''' </summary>
  Public Function GetCurrentMessages(lasttime As DateTime) As List(Of DAL.OBJ.CurrentMessage)
    Dim cm As OBJ.CurrentMessage = New OBJ.CurrentMessage
    With cm.SqlData
      .WhereGreaterorEqual(prop.Time_Received, lasttime)
    End With

    Return GetListFromQuery(cm.SqlData)
  End Function

End Class
End Namespace
