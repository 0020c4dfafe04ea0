' Singleton data service for PrintItem rows that seeds the table when it is empty. It reads all
' items; if there are none, it builds a default list with one PrintItem per PrintItemVals value,
' saves each one and returns that list.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Imports NMApp.Product.Printing
Namespace Serv
Public Class PrintItemSv
  Inherits NMService(Of PrintItem)


#Region "singleton"

  Private Shared _inst As PrintItemSv
  Public Shared ReadOnly Property Inst() As PrintItemSv
    Get
      If _inst Is Nothing Then _inst = New PrintItemSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As PrintItem.XProp = PrintItem.Prop

#End Region


  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    'this may be used to add joins and other things
    With sqldata
      ' Sorting by ItemIndex gives the stored items a stable display order.
      .OrderAscending(prop.ItemIndex)
    End With

  End Sub

  Public Function GetPrintItems() As List(Of PrintItem)
    ' When the table is empty, the defaults are saved one by one and the list built in memory is
    ' returned, not a fresh read from the database.
    Dim lst As List(Of PrintItem) = Getall
    If lst.Count = 0 Then
      lst = GetDefaultList()
      For Each pi As PrintItem In lst
        SaveObject(pi)
      Next
    End If
    Return lst
  End Function

  Public Function GetDefaultList() As List(Of PrintItem)
    Dim lst As New List(Of PrintItem)
    Dim pd As PrintItem
    ' Enum.GetValues yields members in ascending order of their underlying values, so the defaults
    ' follow that order; an enum with five members gives five items.
    For Each vl As PrintItemVals In [Enum].GetValues(GetType(PrintItemVals))
      pd = New PrintItem(vl)
      lst.Add(pd)
    Next
    Return (lst)
  End Function
  Public Function SampleFunction() As List(Of PrintItem)
    'meant to be an exmample for calling 
    Dim XC As New PrintItem
    Dim joinme As SqlObject.JoinInfo = XC.SqlData

    Return GetListFromQuery(XC.SqlData)
  End Function
End Class
End Namespace
