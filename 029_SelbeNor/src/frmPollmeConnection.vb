''' <summary>
''' Edits one NMConnection as a PollMe UDP connection. On load the form sets the target, fills in a
''' default listening port and binds the object to the form's fields. Save writes the bound object
''' to the database only if it is valid and closes with OK. Exit closes with Cancel, and nothing is
''' saved.
''' </summary>
Public Class frmPollmeConnection

    Private _nmcon As DAL.OBJ.NMConnection
    Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)

        _nmcon = nmcon

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub frmPollmeConnection_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The target is overwritten on every load, so a connection passed in with another target
        ' becomes a PollMe UDP one once saved.
        _nmcon.Target = NMApp.ConnectionTargets.PollmeUDP

        Me.Text = "Edit PollMe Connection"

        ' A port of zero counts as unset, so a saved port survives reopening.
        If _nmcon.ListeningPort = 0 Then
            _nmcon.ListeningPort = 2347
        End If
        NMConnectionBindingSource.DataSource = _nmcon

    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick

        Dim nmcon As DAL.OBJ.NMConnection = CType(NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection)

        ' If the connection is invalid, the dialog stays open and nothing is saved.
        If nmcon.IsValid = False Then Exit Sub

        DAL.OBJ.NMConnection.DB.SaveObject(nmcon)
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub BarNotifications_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarNotifications.ItemClick
        Dim frm As New frmCashTraxNotifications
        frm.ShowDialog()
    End Sub
End Class
