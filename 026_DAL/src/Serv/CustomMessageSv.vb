' Service for CustomMessage records. Its GetAll hook adds no joins or ordering, and
' GetUnfinishedMessages loads incomplete messages together with their user and connection.
Namespace Serv
Public Class CustomMessageSv
  Inherits NMService(Of DAL.OBJ.CustomMessage)

#Region "Singleton Code"
  Private Shared _inst As CustomMessageSv

  Public Shared ReadOnly Property Inst As CustomMessageSv
    Get
      If _inst Is Nothing Then
        _inst = New CustomMessageSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region

  Private prop As OBJ.CustomMessage.XProp = OBJ.CustomMessage.Prop

  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
  End Sub

  ''' <summary>
  ''' Returns only rows whose MessageCompleted is False. The outer joins keep messages that have no
  ''' NMUser or NMConnection parent.
  ''' </summary>
  Public Function GetUnfinishedMessages() As List(Of DAL.OBJ.CustomMessage)
    Dim cm As OBJ.CustomMessage = New OBJ.CustomMessage()
    With cm.SqlData
      .Where(prop.MessageCompleted, False)
      .OuterJoin(prop.NMUser_Parent)
      .OuterJoin(prop.NMConnection_Parent)
    End With
    Return GetListFromQuery(cm.SqlData())
  End Function

End Class
End Namespace
