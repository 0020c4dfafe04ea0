' Maintains customers in a grid bound to a list loaded on startup, with member settings applied to
' each customer before binding. Add, edit and delete open dialogs or run database checks, then
' change that same bound list and refresh the grid rather than rebinding. Find filters the grid by
' member id. Focus, selection and filter changes all call SetEditcaption, which keeps the toolbar
' captions and enabled state matched to the focused row.
Imports NMApp
Imports CalviLio.Customer
Imports DevExpress.XtraGrid.Views.Base
Imports System.Linq
Public Class frmCustomers
    ''' <summary>
    ''' Holds the find box's newest text, captured while it is still changing, so pressing Enter
    ''' filters on what was typed even before the editor commits its value.
    ''' </summary>
    Dim refindtext As String = ""

    Private Sub frmCustomers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        refind.ValidateOnEnterKey = True
        AldaZa.GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.Customer)(Me.GridView1, False)
        Dim lookupBuilder As New AldaZa.EditorBuilder
        lookupBuilder.BuildgridLookups(Of DAL.OBJ.Customer)(Me.GridView1, DAL.OBJ.Customer.DB)
        ' Settings are read once and applied to every customer, so each row shows them as soon as
        ' the list is bound.
        Dim list = DAL.OBJ.Customer.DB.Getall
        Dim settings = DAL.OBJ.MemberSetting.DB.GetSettings
        For Each cust In list
            cust.SetMemsettings(settings)
        Next
        CustomerBindingSource.DataSource = list

        DAL.OBJ.Customer.DB.UpdateAllNullCustomers()
        ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Close()
    End Sub

    Private Sub barAdd_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        Dim fm As New frmCustomerEdit(Nothing)
        If fm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' GetList is the bound list itself, so adding the dialog's customer and refreshing is
            ' enough to show the new row.
            GetList.Add(fm.GetCustEnc)
            Me.GridView1.RefreshData()
        End If
    End Sub

    Private Sub GridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged

    End Sub

    Private Sub barDelete_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If CalviLio.NMConfirm.Delete Then
            ' The focused row is the delete target. AllowDelete decides whether it may go, and if
            ' not, its message is shown and nothing changes.
            Dim item = DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.Customer)
            Dim del = DAL.OBJ.Customer.DB.AllowDelete(item)

            If del.Allow Then
                ' The database delete comes first; only then is the item dropped from the bound
                ' list.
                DAL.OBJ.Customer.DB.Delete(item)
                GetList.Remove(item)
                Me.GridView1.RefreshData()

            Else
                MsgBox(del.Serror)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Casts the binding source back to the list set in Load. DirectCast throws if the data source
    ''' was ever replaced with another type.
    ''' </summary>
    Private Function GetList() As List(Of DAL.OBJ.Customer)
        Return DirectCast(CustomerBindingSource.DataSource, List(Of DAL.OBJ.Customer))
    End Function

    Private Sub GridView1_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged

        SetEditcaption()
    End Sub
    ''' <summary>
    ''' Delete and Edit are enabled only when a row is focused. For example, a member id of A12
    ''' gives the captions A12 and "Edit A12".
    ''' </summary>
    Private Sub SetEditcaption()
        Dim item = DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.Customer)
        Me.BarDelete.Enabled = item IsNot Nothing
        Me.barEdit.Enabled = item IsNot Nothing
        If item IsNot Nothing Then
            Me.barName.Caption = item.MemberId
            Me.barEdit.Caption = "Edit " & item.MemberId
        Else
            Me.barName.Caption = "Delete"
            Me.barEdit.Caption = "Edit "
        End If
    End Sub

    Private Sub barEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Dim user As DAL.OBJ.NMUser
        ' Editing goes ahead only if the login check for AccessLevels.Busines passes.
        If CalviLio.UserStatController.Inst.CheckUserLogin(AccessLevels.Busines, user) Then
            Dim item = DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.Customer)
            Dim frm As New frmCustomerEdit(item)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' CopyMe is called with the focused item, so the grid keeps the same row object.
                ' Captions are then redone in case the member id changed.
                frm.GetCustEnc.CopyMe(item)
                GridView1.RefreshData()
                SetEditcaption()
            End If
        End If
    End Sub

    Private Sub BarFind_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarFind.ItemClick
        OnFind()
    End Sub

    Private Sub refind_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles refind.KeyDown
        If e.KeyValue = Keys.Enter Then
            Me.GridControl1.Select()

            OnFind()
        End If
    End Sub
    Private Sub OnFind()

        If refindtext <> "" Then
            ' Single quotes are doubled to fit the filter literal, so O'Neil becomes 'O''Neil'.
            ' Empty text clears the filter instead.
            Me.GridView1.ActiveFilterString = "Contains([Memberid],'" & Me.refindtext.Replace("'", "''") & "')"
        Else
            Me.GridView1.ActiveFilterString = ""
        End If
        SetEditcaption()
    End Sub

    Private Sub refind_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles refind.EditValueChanging
        refindtext = CStr(e.NewValue)
    End Sub

    Private Sub GridView1_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        SetEditcaption()
    End Sub
End Class
