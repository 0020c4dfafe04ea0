' Loads products with their category and, depending on the method, the category's printer,
' connection or escalation group, through a single instance created on first use.
Namespace Serv
Public Class ProductServices
    Inherits NMService(Of OBJ.Product)
    Private Shared _inst As ProductServices
    Private prop As DAL.OBJ.Product.lProp
    Public Shared ReadOnly Property Inst As ProductServices
        Get
            If _inst Is Nothing Then _inst = New ProductServices
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = OBJ.Product.Prop
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        ' Outer joins keep products that have no category, or whose category has no printer.
        sqldata.OuterJoin(prop.ProdCategory_Parent).OuterJoin(DAL.OBJ.ProdCategory.Prop.ProdPrinter_Parent)
    End Sub
    Public Function GetCategory() As List(Of OBJ.Product)
        Dim prd = New OBJ.Product
        ' Outer join, so products without a category are included.
        prd.SqlData.OuterJoin(prop.ProdCategory_Parent)
        Return GetListFromQuery(prd.SqlData)
    End Function
    Public Function GetFromCategory(cat As OBJ.ProdCategory) As List(Of OBJ.Product)
        Dim prd = New OBJ.Product
        With prd.SqlData
            .InnerJoin(prop.ProdCategory_Parent)
            ' The inner join plus the Where on the category parent return only the products in
            ' cat.
            .Where(prop.ProdCategory_Parent, cat)
        End With
        Return GetListFromQuery(prd.SqlData)
    End Function

    Public Function GetCatandPrinter() As List(Of OBJ.Product)
        Dim prd As New OBJ.Product
        With prd.SqlData()
            ' The nested joins hang off the category, loading its connection and escalation group.
            With .OuterJoin(prop.ProdCategory_Parent)
                .OuterJoin(OBJ.ProdCategory.Prop.NMConnection_Parent)
                .OuterJoin(OBJ.ProdCategory.Prop.EscalationGroup_Parent)
            End With
        End With

        Return GetListFromQuery(prd.SqlData)

    End Function
End Class
End Namespace
