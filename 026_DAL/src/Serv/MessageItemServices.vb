' One shared service for message items; AddToGetAll orders by PartIndex, and two queries split
' items by whether they have a notify event parent.
Imports SQLLib

Namespace Serv
Public Class MessageItemServices
    Inherits NMService(Of OBJ.MessageItem)
    'implement singleton
    Private Shared _inst As MessageItemServices
    Private prop As OBJ.MessageItem.lProp = OBJ.MessageItem.Prop

    Public Shared ReadOnly Property Inst() As MessageItemServices
        Get
            If _inst Is Nothing Then
                _inst = New MessageItemServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        sqldata.OrderAscending(prop.PartIndex)
    End Sub

    ''' <summary>
    ''' The inner join drops items with no notify event; ordering is added on the event's NotName
    ''' and then on PartIndex.
    ''' </summary>
    Public Function GetMessageItemswithParents() As List(Of OBJ.MessageItem)
        Dim tmpmi As New OBJ.MessageItem
        Dim sqlmi = tmpmi.SqlData
        sqlmi.InnerJoin(prop.NotifyEvent_Parent).OrderAscending(OBJ.NotifyEvent.Prop.NotName)
        sqlmi.OrderAscending(OBJ.MessageItem.Prop.PartIndex)
        Return GetListFromQuery(tmpmi.SqlData)
    End Function

    ''' <summary>
    ''' Selects items whose NotifyEvent parent is Nothing, ordered by PartIndex.
    ''' </summary>
    Public Function GetMessageItemsNoParents() As List(Of OBJ.MessageItem)
        Dim tmpmi As New OBJ.MessageItem
        Dim sqlmi = tmpmi.SqlData
        sqlmi.Where(prop.NotifyEvent_Parent, Nothing)
        sqlmi.OrderAscending(OBJ.MessageItem.Prop.PartIndex)
        Return GetListFromQuery(tmpmi.SqlData)
    End Function



End Class
End Namespace
