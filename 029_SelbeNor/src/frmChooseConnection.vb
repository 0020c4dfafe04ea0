''' <summary>
''' Shows a pick-list of connections for one target, leaving out one connection type, and returns
''' the one the user chooses. The constructor stores the target and the excluded type, which the
''' Load handler uses to fill the binding source. Clicking a row, or pressing save on the focused
''' row, stores that row for the Nmconnection property and closes with OK. Exit closes with Cancel.
''' </summary>
Public Class frmChooseConnection

    Private _contarget As NMApp.ConnectionTargets
    Private _extype As NMApp.ConnectionType

    Private _nmcon As DAL.OBJ.NMConnection

    Public Sub New(contarget As NMApp.ConnectionTargets, extype As NMApp.ConnectionType)
        InitializeComponent()
        _contarget = contarget
        _extype = extype
    End Sub

    Private Sub barExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmChooseConnection_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim connols = DAL.OBJ.NMConnection.DB.GetTargetExcludingType(_contarget, _extype)
        NMConnectionBindingSource.DataSource = connols
    End Sub

    Public ReadOnly Property Nmconnection As DAL.OBJ.NMConnection
        Get
            Return _nmcon
        End Get
    End Property

    Private Sub GridView1_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridView1.RowClick
        _nmcon = CType(GridView1.GetRow(e.RowHandle), DAL.OBJ.NMConnection)
        ' When GetRow gives no connection, the field is left as Nothing and the form stays open.
        If _nmcon Is Nothing Then Exit Sub

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub BarSave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        ' Save reads the focused row rather than a clicked one, so a row selected with the
        ' keyboard can also be confirmed.
        _nmcon = CType(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.NMConnection)
        If _nmcon Is Nothing Then Exit Sub

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
