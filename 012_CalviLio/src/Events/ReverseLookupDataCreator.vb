' Supplies lookup-list data for choosing a reverse notify event. The list holds the notify events
' for ServiceONOFF.ReturnFromAlarmOff and is displayed by NotName. ReverseEventLookupBuilder hands
' this data to its base builder for a LookUpEdit.
Imports AldaZa
Imports DAL.OBJ
Imports DAL
Imports SQLLib
Imports SQLLib.Serv
Imports NMApp

Namespace Events
Public Class ReverseLookupDataCreator
	Public Sub New()

    End Sub

    ''' <summary>
    ''' Returns data only when the property name matches ReverseNotType; any other name gives
    ''' Nothing.
    ''' </summary>
    Public Function BuildListData(Of t)(sproperty As String) As EditorBuilder.ListData
        If sproperty = NotifyEvent.Prop.ReverseNotType.ToString() Then
            Return BuildData()
        Else
            Return Nothing
        End If
    End Function
    Public Function BuildData() As EditorBuilder.ListData
        Return New EditorBuilder.ListData() With {.DisplayMember = NotifyEvent.Prop.NotName.ToString(), .Lst = NotifyEvent.DB.GetNotifyEvents(MessageParts.ServiceONOFF.ReturnFromAlarmOff), .ValueMember = ""}
    End Function
End Class

Public Class ReverseEventLookupBuilder
    Inherits LookupBuilderBase
    Public Sub New(rel As DevExpress.XtraEditors.LookUpEdit)
        MyBase.New(rel)

    End Sub
    ''' <summary>
    ''' Always returns the reverse-event data, whatever property the edit is bound to.
    ''' </summary>
    Public Overrides Function getListData() As EditorBuilder.ListData
        Dim cr As New ReverseLookupDataCreator()
        Return cr.BuildData()
    End Function

End Class
End Namespace
