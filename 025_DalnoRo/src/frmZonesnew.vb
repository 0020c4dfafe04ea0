' Shows the zones returned by Zone.DB.GetVenueParentOrderby in a checked list, and pre-checks
' those whose primary keys were passed to the constructor. Save stores the keys of the checked
' zones in LSTPK and closes with OK. Exit closes with Cancel and leaves LSTPK as given.
Imports DAL.OBJ
Imports AldaZa
Imports GPI

Public Class frmZonesnew
    Private _lstpk As List(Of Integer)
    Private _clb As ClbController(Of Zone)
    Public Sub New(lst As List(Of Integer))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _lstpk = lst
        _clb = New ClbController(Of Zone)(clbZones)
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        ' On Cancel, _lstpk is still the list given to the constructor, so LSTPK returns that
        ' selection.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmZonesnew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim lst = Zone.DB.GetVenueParentOrderby
        Me.ZoneBindingSource.DataSource = lst

        ' This runs after the data source is set, so the rows the checks apply to are already
        ' loaded.
        _clb.SetSelectedFromLists(_lstpk, lst)

    End Sub
    Public Sub SetSelectedFromLists(Of t As IPK)(ByVal clb As DevExpress.XtraEditors.CheckedListBoxControl, _
                                                 ByVal lstpk As List(Of Integer), _
                                                 ByVal lstT As List(Of t))

        Dim pk_temp As Integer
        '   Check Items in list
        Dim icount As Integer = clb.ItemCount - 1
        ' This assumes row i of the control shows lstT(i), so lstT must be in the same order and
        ' hold at least ItemCount entries.
        For i As Integer = 0 To icount
            pk_temp = lstT(i).PrimaryKey
            If (lstpk.Contains(pk_temp)) Then
                clb.SetItemCheckState(i, CheckState.Checked)
            End If
        Next
    End Sub
    Private Function GetListfromSelected(Of t As IPK)(ByVal clb As DevExpress.XtraEditors.CheckedListBoxControl, _
                                                      ByVal lstT As List(Of t)) As List(Of Integer)
        Dim lstIds As New List(Of Integer)
        lstIds.Clear()
        ' Each checked item is cast to t, so the control must be bound to items of that type.
        For Each iT As t In clb.CheckedItems
            lstIds.Add(iT.PrimaryKey)
        Next
        Return lstIds
    End Function

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        _lstpk = _clb.GetPKListfromSelected(ZoneBindingSource.DataSource)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public ReadOnly Property LSTPK() As List(Of Integer)
        Get
            Return _lstpk
        End Get
    End Property
End Class
