' Lets the user browse, add, edit and delete Protocol records in a grid bound to a list loaded at
' startup. Each cell edit saves the focused row once it is valid. Deletion needs user confirmation
' and database permission, then removes the object from the bound list.
Imports DAL.OBJ
Imports DORMERIX.Objects
Imports SQLLib

Public Class frmProtocols

    Private Sub frmProtocols_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AldaZa.GridEditDefaults.Inst.SetDefaults(Of Protocol)(GridView1, False)
        Dim eb As New AldaZa.EditorBuilder
        eb.BuildgridLookups(Of Protocol)(GridView1, Protocol.DB)
        ' GetList later casts this DataSource back, so it must stay a List(Of Protocol).
        ProtocolBindingSource.DataSource = Protocol.DB.Getall
        Me.ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barAdd_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAdd.ItemClick
        GridView1.AddNewRow()
    End Sub

    Private Sub GridView1_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' An invalid row stays unsaved until a later edit makes it valid.
        Dim edited As Protocol = GridView1.GetRow(GridView1.FocusedRowHandle)
        If edited.IsValid Then
            Protocol.DB.SaveObject(edited)
        End If

    End Sub

    Private Sub barDelete_ItemClick_1(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        If CalviLio.NMConfirm.Delete Then
            Dim delete As Protocol = GridView1.GetRow(GridView1.FocusedRowHandle)

            Dim result As DORMERIX.Utilities.AllowDBDelete = Protocol.DB.AllowDelete(delete)
            If result.Allow Then
                Protocol.DB.Delete(delete)
                ' Removing the object from the bound list drops its grid row without reloading
                ' from the database.
                GetList.Remove(delete)
                GridView1.RefreshData()
            Else
                MsgBox(result.Serror)
            End If
        End If
    End Sub

    Private Function GetList() As List(Of Protocol)
        Return ProtocolBindingSource.DataSource
    End Function
End Class
