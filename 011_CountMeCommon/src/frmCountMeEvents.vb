' Shows notification events in a grid, with zone lookup data loaded once when the form opens. Load
' fills the zone list, then the notification list; adding a record opens the edit dialog empty and
' then reloads the whole list. Deleting removes the focused record from the database and from the
' bound list in place. The delete and edit button captions follow the focused row.
Imports DAL
Imports DevExpress.Data
Imports DevExpress.Utils.Menu
Imports SQLLib

Public Class frmCountMeEvents

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCountMeEvents_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ZoneBindingSource.DataSource = OBJ.Zone.DB.GetByname
        setDatasource()
        ' With the window buttons hidden, the exit bar item is the way to close the form.
        Me.ControlBox = False
    End Sub

    Private Sub setDatasource()
        Dim lst As List(Of OBJ.CMENotification) = OBJ.CMENotification.DB.GetwithParents()
        Me.CMENotificationBindingSource.DataSource = lst
    End Sub

    Private Sub BarAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        Dim frm As New frmCountMeEventEdit(Nothing)
        frm.ShowDialog(Me)
        ' Reloads whatever the dialog's result, since a new record may have been saved.
        setDatasource()
    End Sub

    Private Sub barDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        Dim devt As OBJ.CMENotification = Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle)
        If Not devt Is Nothing Then
            ' This cast relies on the data source being the list assigned in setDatasource.
            Dim lst As List(Of OBJ.CMENotification) = Me.CMENotificationBindingSource.DataSource
            OBJ.CMENotification.DB.Delete(devt)
            lst.Remove(devt)
            ' A plain list raises no change events, so the grid must be told to redraw.
            Me.GridView1.RefreshData()
            updatecaptions()
        End If
    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        updatecaptions()
    End Sub

    Private Sub updatecaptions()
        Dim devt As OBJ.CMENotification = Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle)
        ' With no focused row, both captions keep their previous text.
        If Not devt Is Nothing Then
            Me.barDelete.Caption = "Delete " & devt.NotName
            Me.barEdit.Caption = "Edit " & devt.NotName
        End If
    End Sub

    Private Sub barEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Dim devc As OBJ.CMENotification = Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle)
        If Not devc Is Nothing Then
            Dim frm As New frmCountMeEventEdit(devc)
            frm.ShowDialog(Me)
        End If
    End Sub
End Class
