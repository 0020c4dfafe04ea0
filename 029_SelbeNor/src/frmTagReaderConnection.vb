' Lets the user edit a tag reader connection in a dialog and save it. The constructor binds either
' a new configuration-targeted tag reader connection or the result of DBCloneMe on the given one,
' and keeps the given one in _nmcon. Loading the form and changing the socket type both call
' setvis to show or hide the IP address field. Save validates the bound object, stores it, and
' copies its values onto _nmcon.
Imports DAL.OBJ
Public Class frmTagReaderConnection
    Private _nmcon As NMConnection

    Public Sub New(nmcon As NMConnection)
        _nmcon = nmcon

        ' This call is required by the designer.
        InitializeComponent()

        ' With no connection passed, _nmcon and the bound data source are the same new instance.
        If nmcon Is Nothing Then
            _nmcon = New NMConnection()
            _nmcon.Target = NMApp.ConnectionTargets.Configuration
            _nmcon.ConnectionType = NMApp.ConnectionType.Tag_Reader
            NMConnectionBindingSource.DataSource = _nmcon
        Else
            NMConnectionBindingSource.DataSource = _nmcon.DBCloneMe()
        End If

    End Sub

    Private Sub frmTagReaderConnection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        setvis()
        AldaZa.EnumLookupBuilder.UpdateLookup(Of NMApp.Devices.Tags.TagSocketType)(TagReaderSocketTypesImageComboBoxEdit)
        ' Hides the title-bar buttons, so the dialog closes through Exit or Save, which set
        ' DialogResult.
        Me.ControlBox = False
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        Dim nmcon As NMConnection = NMConnectionBindingSource.DataSource
        ' Invalid input leaves the dialog open, with nothing saved and no DialogResult set.
        If nmcon.IsValid Then
            nmcon.Target = NMApp.ConnectionTargets.Configuration
            ' Target is reset to Configuration before saving. For an object that is not new,
            ' DBCopymeToTarget then writes the edits into _nmcon, the caller's object.
            NMConnection.DB.SaveObject(nmcon)
            'now save back into the original...
            If Not nmcon.IsNew Then nmcon.DBCopymeToTarget(_nmcon)

            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub setvis()
        ' The TCP server socket type hides IP address and shows listening port; every other type shows
        ' both.
        If CType(NMConnectionBindingSource.DataSource, NMConnection).TagReaderSocketTypes = NMApp.Devices.Tags.TagSocketType.TCPServer_e Then
            ItemForListeningPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForIPAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            ItemForListeningPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForIPAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If
    End Sub


    Private Sub TagReaderSocketTypesImageComboBoxEdit_EditValueChanged(sender As Object, e As EventArgs) Handles TagReaderSocketTypesImageComboBoxEdit.EditValueChanged

    End Sub

    Private Sub TagReaderSocketTypesImageComboBoxEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles TagReaderSocketTypesImageComboBoxEdit.EditValueChanging
        ' Writes the new value into the bound object first, because setvis reads the socket type
        ' from the data source.
        CType(NMConnectionBindingSource.DataSource, NMConnection).TagReaderSocketTypes = CInt(e.NewValue)
        setvis()
    End Sub

    Private Sub barTagReaderClients_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTagReaderClients.ItemClick
        Dim c As NMConnection = NMConnectionBindingSource.DataSource
        ' Gives the client dialog the bound, edited connection rather than _nmcon.
        Dim f As New frmTagReaders(c)
        f.ShowDialog()
        f.Dispose()
    End Sub
End Class
