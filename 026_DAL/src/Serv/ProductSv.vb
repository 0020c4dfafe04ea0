' Singleton data service for Product rows and their optional category links. The join hook and two
' list methods use outer joins, so products without a category are kept. The per-category lookup
' instead uses an inner join and filters on the given category.
Imports DAL.OBJ
Imports SQLLib
Namespace Serv
Public Class ProductSv
  Inherits NMService(Of Product)


#Region "singleton"

  Private Shared _inst As ProductSv
  Public Shared ReadOnly Property Inst() As ProductSv
    Get
      If _inst Is Nothing Then _inst = New ProductSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As Product.XProp = Product.Prop

#End Region


  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    With sqldata
      ' Also reaches the category's ProdPrinter parent, again by outer join, so a missing category
      ' or printer still leaves the product in the result.
      With .OuterJoin(prop.ProdCategory_Parent)
        .OuterJoin(ProdCategory.Prop.ProdPrinter_Parent)
      End With
    End With
  End Sub

  Public Function GetCategory() As List(Of Product)

    Dim prodEx As New Product
    With prodEx.SqlData
      .OuterJoin(prop.ProdCategory_Parent)
      Return GetListFromQuery(prodEx.SqlData)
    End With
  End Function
  Public Function GetFromCategory(cat As ProdCategory) As List(Of Product)

    Dim prodEx As New Product
    With prodEx.SqlData
      .InnerJoin(prop.ProdCategory_Parent)
      ' The inner join plus this filter returns only products whose category is cat.
      .Where(prop.ProdCategory_Parent, cat)
      Return GetListFromQuery(prodEx.SqlData)
    End With
  End Function
  ''' <summary>
  ''' Joins the category's NMConnection and EscalationGroup parents, not its ProdPrinter, each as an
  ''' outer join.
  ''' </summary>
  Public Function GetCatandPrinter() As List(Of Product)
    Dim prodEx As New Product
    With prodEx.SqlData
      With .OuterJoin(prop.ProdCategory_Parent)
        .OuterJoin(ProdCategory.Prop.NMConnection_Parent)
        .OuterJoin(ProdCategory.Prop.EscalationGroup_Parent)
      End With
      Return GetListFromQuery(prodEx.SqlData)
    End With
  End Function
End Class
End Namespace
