''' <summary>
''' Shows CustomMapping records in an editable grid and saves or deletes them through
''' CustomMapping.DB. Load sets up the grid and binds a list from Getall, and that list is the state
''' GetList casts back and the delete handler shrinks. Each cell edit saves the focused row once it
''' passes IsValid. Focus changes decide whether delete is enabled and what barName shows.
''' </summary>
Public Class frmCustomMapping
    Private Sub frmCustomMappings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AldaZa.GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.CustomMapping)(Me.GridView1, False)
        Dim part_builder As New AldaZa.EditorBuilder
        part_builder.BuildgridLookups(Of DAL.OBJ.CustomMapping)(GridView1, DAL.OBJ.CustomMapping.DB)
        ' GetList casts this data source back to List(Of CustomMapping), so binding any other type
        ' here makes that cast throw during delete.
        CustomMappingBindingSource.DataSource = DAL.OBJ.CustomMapping.DB.Getall()
        Me.ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barAdd_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        Me.GridView1.AddNewRow()
    End Sub

    Private Sub GridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' The focused row is saved, not e.RowHandle; a row failing IsValid stays unsaved in memory
        ' until a later edit makes it valid.
        Dim custom As DAL.OBJ.CustomMapping = CType(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.CustomMapping)
        If custom.IsValid = True Then
            DAL.OBJ.CustomMapping.DB.SaveObject(custom)
        End If
    End Sub

    Private Sub barDelete_ItemClick_1(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If CalviLio.NMConfirm.Delete Then
            Dim custom As DAL.OBJ.CustomMapping = CType(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.CustomMapping)
            ' The data layer decides after the user confirms; on refusal its Serror text is shown
            ' and the row stays.
            Dim allow As DORMERIX.Utilities.AllowDBDelete = DAL.OBJ.CustomMapping.DB.AllowDelete(custom)
            If allow.Allow = True Then
                DAL.OBJ.CustomMapping.DB.Delete(custom)
                ' Removing from the bound list and refreshing keeps the grid matching the database
                ' without calling Getall again.
                GetList.Remove(custom)
                GridView1.RefreshData()
            Else
                MsgBox(allow.Serror)
            End If
        End If
    End Sub

    Private Function GetList() As List(Of DAL.OBJ.CustomMapping)
        Return CType(Me.CustomMappingBindingSource.DataSource, List(Of DAL.OBJ.CustomMapping))
    End Function
    Private Sub GridView1_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim row As DAL.OBJ.CustomMapping = CType(GridView1.GetRow(e.FocusedRowHandle), DAL.OBJ.CustomMapping)
        ' When the new focus yields no row, GetRow returns Nothing, so delete is disabled and the
        ' caption keeps its old text.
        Me.BarDelete.Enabled = (row IsNot Nothing)
        If row IsNot Nothing Then
            Me.barName.Caption = row.CustomIdentifier
        End If
    End Sub
End Class
