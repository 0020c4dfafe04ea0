' A two-level editor for product categories and the products in each one. On load, the category
' grid is bound to the list from ProdCategory.DB.GetProducts, and the product grid gets an empty
' list. Focusing a category rebinds the product grid to that category's own Product_List. An
' edited row is saved through its DB object once it reports IsValid. Deletes need confirmation and
' a passing AllowDelete check, and then remove the object from both the store and the bound list.
' New rows are found by taking the last item of the bound list, and leaving the form goes through
' CheckPrintTiming.
Imports DAL.OBJ
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DORMERIX.Objects
Imports DORMERIX.Utilities
Imports SQLLib
Imports AldaZa

Public Class frmProdCategorys

    ''' <summary>
    ''' Supplies lookup lists for the grid's lookup editors. For the ServiceDevice
    ''' NMConnection_Parent property it returns the result of GetNMConnectionsandPrinters, and every
    ''' other property falls back to the base builder.
    ''' </summary>
    Private Class EditBuilder
        Inherits EditorBuilder
        Public Overrides Function GetListofIname(ByVal sproperty As String) As IList
            If sproperty = DAL.OBJ.ServiceDevice.Prop.NMConnection_Parent.ToString Then
                Return DAL.OBJ.NMConnection.DB.GetNMConnectionsandPrinters()
            Else
                Return MyBase.GetListofIname(sproperty)
            End If
        End Function
    End Class

#Region "Form Load and Exit contronl"
    Private Sub frmProdCategorys_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Starting with an empty list lets GetProductList and GetNewProduct cast safely before any
        ' category is focused. On this empty list GetNewProduct returns Nothing.
        ProductBindingSource.DataSource = New List(Of DAL.OBJ.Product)
        ProdCategoryBindingSource.DataSource = ProdCategory.DB.GetProducts

        GridEditDefaults.Inst.SetDefaults(Of ProdCategory)(gvProdCategory, False)
        ' Builds the category grid's lookup editors through the override above, so a
        ' NMConnection_Parent column gets the connections-and-printers list.
        Call New EditBuilder().BuildgridLookups(gvProdCategory, ProdCategory.DB)
        ' Removes the title-bar close button, which leaves the exit bar item, with its
        ' print-timing check, as the visible way out.
        ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Dim sbadObjsprint As String
        '<Summary>
        ' Before exit the form for ensure all record has print timing field value ,the follwing function will check if would find any record not set print timing field
        ' if any record where found ,then program not allow the exit,untill user set the print timing value ,but also there is the second way to exit
        ' After the user press Ignore the program exit .
        '</Summary>
        If Not DAL.OBJ.ProdCategory.DB.CheckPrintTiming(sbadObjsprint) Then
            ' Abort and Retry both leave the form open. Only Ignore closes it while records still
            ' lack a print timing value.
            If MsgBox(sbadObjsprint, MsgBoxStyle.AbortRetryIgnore) = MsgBoxResult.Ignore Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If

    End Sub

#End Region

#Region "Grid Events "

    Private Sub barAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        gvProdCategory.AddNewRow()

        ' AddNewRow appends to the bound list, so the last item is the new category. Giving it an
        ' empty Product_List means focusing it binds the product grid to a real list.
        GetNewProdCategoryt().Product_List = New List(Of DAL.OBJ.Product)
    End Sub


    Private Sub gvProdCategory_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvProdCategory.CellValueChanged
        Dim category As ProdCategory = CType(gvProdCategory.GetRow(e.RowHandle), ProdCategory)
        ' Incomplete rows are not persisted. Each later edit saves the whole object again, so a
        ' row filled in over several columns is saved once per edit after it first becomes valid.
        If category.IsValid Then
            ProdCategory.DB.SaveObject(category)
        End If
    End Sub

    Private Sub barDelete_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If CalviLio.NMConfirm.Delete Then
            Dim oProdCategory As ProdCategory = CType(gvProdCategory.GetRow(gvProdCategory.FocusedRowHandle), ProdCategory)
            Dim deleteCheck As AllowDBDelete = ProdCategory.DB.AllowDelete(oProdCategory)
            If deleteCheck.Allow Then
                ProdCategory.DB.Delete(oProdCategory)
                ' The object is removed from the bound list and the view refreshed, so the grid
                ' matches the store without reloading categories.
                ProdCategoryGetList().Remove(oProdCategory)
                gvProdCategory.RefreshData()
            Else
                MsgBox(deleteCheck.Serror)
            End If
        End If

    End Sub

    Private Function ProdCategoryGetList() As List(Of ProdCategory)
        Return CType(ProdCategoryBindingSource.DataSource, List(Of ProdCategory))
    End Function

    Private Sub gvProdCategory_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvProdCategory.FocusedRowChanged
        Dim category As ProdCategory = CType(gvProdCategory.GetRow(e.FocusedRowHandle), ProdCategory)
        ' category is Nothing when the focused handle has no row, for example in an empty grid.
        ' The delete button is then disabled.
        BarDelete.Enabled = category IsNot Nothing

        If (category IsNot Nothing) Then
            barName.Caption = category.CategoryName
            Dim list = category.Product_List

            ' The product grid binds to the category's own list, so product adds and removes
            ' change category.Product_List in place. When no category is focused, the previous
            ' list stays bound.
            ProductBindingSource.DataSource = list
            gvProduct.RefreshData()
        End If
        ' Runs whether or not a category was found, so the product buttons reflect the grid's
        ' current row.
        SetProductButtons()

    End Sub

    Private Function GetProdCategoryFocusObject() As ProdCategory
        Return CType(gvProdCategory.GetRow(gvProdCategory.FocusedRowHandle), ProdCategory)
    End Function

    ''' <summary>
    ''' Assumes the row just added is the last item in the list. For example, with 3 categories
    ''' AddNewRow makes the count 4, and index 3 is returned. An empty list gives Nothing.
    ''' </summary>
    Private Function GetNewProdCategoryt() As ProdCategory
        Dim categories As List(Of ProdCategory) = CType(ProdCategoryBindingSource.DataSource, List(Of ProdCategory))
        Dim lastCategory As ProdCategory
        If categories.Count > 0 Then
            lastCategory = categories(categories.Count - 1)
        Else
            lastCategory = Nothing
        End If
        Return lastCategory
    End Function

    Private Function GetProductList() As List(Of Product)
        Return CType(ProductBindingSource.DataSource, List(Of Product))
    End Function
    ''' <summary>
    ''' Uses the same last-item rule as GetNewProdCategoryt, applied to the product list currently
    ''' bound.
    ''' </summary>
    Private Function GetNewProduct() As Product
        Dim products As List(Of Product) = CType(ProductBindingSource.DataSource, List(Of Product))
        Dim lastProduct As Product
        If products.Count > 0 Then
            lastProduct = products(products.Count - 1)
        Else
            lastProduct = Nothing
        End If
        Return lastProduct
    End Function
    Private Function GetProductFocusObject() As Product
        Return CType(gvProduct.GetRow(gvProduct.FocusedRowHandle), Product)
    End Function
    Private Sub BarDeleteProduct_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDeleteProduct.ItemClick
        If CalviLio.NMConfirm.Delete Then
            Dim oProduct As Product = GetProductFocusObject()
            Dim deleteCheck As AllowDBDelete = Product.DB.AllowDelete(oProduct)
            If deleteCheck.Allow Then
                Product.DB.Delete(oProduct)
                GetProductList().Remove(oProduct)
                gvProduct.RefreshData()
            Else
                MsgBox(deleteCheck.Serror)
            End If
        End If

    End Sub

    Private Sub BarAddProduct_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAddProduct.ItemClick
        gvProduct.AddNewRow()
        Dim newproduct As Product = GetNewProduct()
        If newproduct IsNot Nothing Then
            ' Links the new product to the focused category as its parent, so that category owns
            ' it when it is saved.
            newproduct.ProdCategory_Parent = GetProdCategoryFocusObject()
        End If
    End Sub
    Private Sub gvProduct_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvProduct.CellValueChanged
        Dim oProduct As Product = CType(gvProduct.GetRow(e.RowHandle), Product)
        If oProduct IsNot Nothing Then
            ' Uses the same validity gate as categories. Rows with no object behind the handle are
            ' skipped.
            If oProduct.IsValid Then
                Product.DB.SaveObject(oProduct)
            End If
        End If
    End Sub
    Private Sub gvProduct_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvProduct.FocusedRowChanged
        SetProductButtons()
    End Sub

    Private Sub SetProductButtons()
        Dim oObj As Object = gvProduct.GetRow(gvProduct.FocusedRowHandle)
        Dim oProduct As Product = TryCast(oObj, Product)

        ' TryCast gives Nothing when there is no focused row or the row is not a Product. Delete
        ' is then disabled and the name caption is cleared.
        If oProduct IsNot Nothing Then
            BarDeleteProduct.Enabled = True
            If oObj IsNot Nothing Then
                barProductName.Caption = oProduct.ProductName
            End If
        Else
            BarDeleteProduct.Enabled = False
            barProductName.Caption = ""
        End If
    End Sub


#End Region


End Class
