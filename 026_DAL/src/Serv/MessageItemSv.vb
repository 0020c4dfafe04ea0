' Service for MessageItem records. GetAll sorts by PartIndex, and the two loaders return either
' items with their NotifyEvent parent or items that have none.
Namespace Serv
Public Class MessageItemSv
  Inherits NMService(Of DAL.OBJ.MessageItem)

#Region "Singleton Code"
  Private Shared _inst As MessageItemSv

  Public Shared ReadOnly Property Inst As MessageItemSv
    Get
      If _inst Is Nothing Then
        _inst = New MessageItemSv
      End If
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.new()
  End Sub
#End Region
  Private prop As OBJ.MessageItem.XProp = OBJ.MessageItem.Prop

  Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    With sqldata
      .OrderAscending(prop.PartIndex)
    End With
  End Sub

  Public Function GetMessageItemswithParents() As List(Of DAL.OBJ.MessageItem)
    Dim m As OBJ.MessageItem = New OBJ.MessageItem
    With m.SqlData
      ' Inner join, so only items that have a NotifyEvent parent are returned.
      With .InnerJoin(prop.NotifyEvent_Parent)
        .OrderAscending(OBJ.NotifyEvent.Prop.NotName)
      End With
      .OrderAscending(prop.PartIndex)
    End With
    ' The query orders by PartIndex before the joined event name; MessageItem sorts by event, then part.
    Dim lst As List(Of OBJ.MessageItem) = GetListFromQuery(m.SqlData)
    ' Sorting in memory after the query fixes the final order, whatever order the database
    ' returned.
    lst.Sort()
    Return lst
  End Function

  Public Function GetMessageItemsNoParents() As List(Of DAL.OBJ.MessageItem)
    Dim m As OBJ.MessageItem = New OBJ.MessageItem
    With m.SqlData
      ' Matches items whose NotifyEvent parent is unset, ordered by PartIndex.
      .Where(prop.NotifyEvent_Parent, CObj(Nothing))
      .OrderAscending(prop.PartIndex)
    End With
    Return GetListFromQuery(m.SqlData)
  End Function

End Class
End Namespace
