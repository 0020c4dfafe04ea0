' Edits the custom column name records in a grid. On load it configures the grid, builds lookup
' editors and binds the full list from the data layer. Cell edits are saved when the row is valid,
' additions are capped at three rows, and deletes are checked by the data layer before the item
' leaves the bound list.
Imports AldaZa
Imports AldaZa.EditorBuilder
Public Class frmCustomColNames
    Private Sub frmCustomColNames_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AldaZa.GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.CustomColName)(GridView1, False)
        Call New EditorBuilder().BuildgridLookups(Of DAL.OBJ.CustomColName)(GridView1, DAL.OBJ.CustomColName.DB)
        CustomColNameBindingSource.DataSource = DAL.OBJ.CustomColName.DB.Getall
        Me.ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        ' The count is taken from the bound list, so rows already added to the grid but not saved
        ' still count toward the cap of three.
        If GetList.Count < 3 Then
            GridView1.AddNewRow()
        Else
            MsgBox("Only three custom fields allowed")
        End If
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        Dim ccn = DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.CustomColName)
        ' Invalid rows are not saved and stay only in the grid until a later edit makes them
        ' valid.
        If ccn.IsValid Then DAL.OBJ.CustomColName.DB.SaveObject(ccn)
    End Sub

    Private Sub barDelete_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If CalviLio.NMConfirm.Delete Then
            Dim ccn = DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.CustomColName)
            Dim allow = DAL.OBJ.CustomColName.DB.AllowDelete(ccn)
            If allow.Allow Then
                DAL.OBJ.CustomColName.DB.Delete(ccn)
                ' Removing the item from the bound list keeps the count used by the add cap in
                ' step with the store.
                GetList.Remove(ccn)
                GridView1.RefreshData()
            Else
                MsgBox(allow.Serror)
            End If
        End If
    End Sub
    Private Function GetList() As List(Of DAL.OBJ.CustomColName)
        ' Casts the data source that was set on load back to a list, so it depends on Getall
        ' returning a List.
        Return CustomColNameBindingSource.DataSource
    End Function

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim ccn = DirectCast(GridView1.GetRow(e.FocusedRowHandle), DAL.OBJ.CustomColName)
        ' Delete is enabled only when the focused handle maps to a record; otherwise the caption
        ' keeps its previous name.
        BarDelete.Enabled = Not ccn Is Nothing
        If Not ccn Is Nothing Then
            barName.Caption = ccn.ColumnName
        End If
    End Sub
End Class
