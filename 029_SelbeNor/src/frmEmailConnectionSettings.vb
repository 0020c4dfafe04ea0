Public Class frmEmailConnectionSettings
    Dim _nmcon As DAL.OBJ.NMConnection
    Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)

        ' This call is required by the designer.
        InitializeComponent()
        ' The caller's connection is changed here, so it carries the CountMe type and target even
        ' if the form is cancelled.
        nmcon.ConnectionType = NMApp.ConnectionType.CountMe
        nmcon.Target = NMApp.ConnectionTargets.CountMe
        _nmcon = nmcon
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub BarSave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        Dim emailsetting As DAL.OBJ.EmailSetting = Me.EmailSettingBindingSource.DataSource


        If emailsetting.IsValid Then

            'we must set the nm connection in it's middle.
            emailsetting.NMConnection_Parent = _nmcon


            DAL.OBJ.EmailSetting.DB.SaveObject(emailsetting)
            ' The connection is saved after the setting, taken from the parent just assigned to
            ' it.
            DAL.OBJ.NMConnection.DB.SaveObject(emailsetting.NMConnection_Parent)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' The form stays open so the entries can be corrected.
            MsgBox(emailsetting.sError)
        End If
    End Sub

    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub frmPrinterConnection_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Nothing means no setting is saved for this connection yet, so the report mail settings
        ' (blank ones if none are saved) become the starting values.
        Dim printerconn As DAL.OBJ.EmailSetting = DAL.OBJ.EmailSetting.DB.GetOneAndConParent(_nmcon.PrimaryKey)

        If printerconn Is Nothing Then

            printerconn = If(DAL.OBJ.EmailSetting.DB.GetEmailReportsettings, New DAL.OBJ.EmailSetting).GetMessageTypeSettingsFromMe
            printerconn.NMConnection_Parent = _nmcon
            EmailSettingBindingSource.DataSource = printerconn.GetMessageTypeSettingsFromMe  ' we must change the pk to nothing

        Else
            EmailSettingBindingSource.DataSource = printerconn
        End If

        Dim bd As New AldaZa.EditorBuilder
        bd.BuildEnumLookupandSpins(Of DAL.OBJ.EmailSetting)(LayoutControlGroup2)
    End Sub
End Class
