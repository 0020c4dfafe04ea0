' Narrows a grid view to rows whose CategoryName is Produce or Seafood by adding that condition to
' the view's active column filter.
Imports DevExpress.Utils.Filtering
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Public Class Filters


    Public Sub New()

    End Sub
    Public Sub examplcode(ByVal view As ColumnView)

        Dim filterItem As New ViewColumnFilterInfo(view.Columns("CategoryName"), _
        New ColumnFilterInfo("[CategoryName] = 'Produce' OR [CategoryName] = 'Seafood'", ""))
        view.ActiveFilter.Add(filterItem)

    End Sub
End Class
