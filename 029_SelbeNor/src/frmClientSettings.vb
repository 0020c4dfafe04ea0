' Edits the client setting record: the constructor binds the object from GetSetting, Load builds
' enum lookups and spin editors for it, and the save button writes it back only if it is valid.
' The log-off permission level field is shown only while log-off authorisation is checked.
Imports CR.Serv
Imports DevReports
Imports DevReportSettings
Imports DORMERIX
Imports NMApp
Imports AldaZa
Imports SQLLib

Public Class frmClientSettings
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ClientSettingBindingSource.DataSource = DAL.OBJ.ClientSetting.DB.GetSetting()

    End Sub

    Private Sub frmCountMeEventEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ControlBox = False

        Dim eb As New EditorBuilder
        eb.SetService(DAL.OBJ.ClientSetting.DB)

        eb.BuildEnumLookupandSpins(Of DAL.OBJ.ClientSetting)(Me.LayoutControlGroup2)
        ' Matches the field's visibility to the checkbox's loaded value.
        setvis()
    End Sub
    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Close()
    End Sub


    Private Sub barEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick

        ' Commits any pending control edit to the bound object before validation and save.
        Me.ClientSettingBindingSource.EndEdit()

        ' The cast assumes the data source is still the ClientSetting set in the constructor.
        Dim t = DirectCast(Me.ClientSettingBindingSource.DataSource, DAL.OBJ.ClientSetting)
        If t.IsValid Then
            DAL.OBJ.ClientSetting.DB.SaveObject(t)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' An invalid object keeps the form open and is shown in a message box.
            MsgBox(t)
        End If

    End Sub

    Private Sub RequireLogOffAuthorisationCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles RequireLogOffAuthorisationCheckEdit.CheckedChanged
        setvis()
    End Sub
    Private Sub setvis()
        If RequireLogOffAuthorisationCheckEdit.Checked Then
            ItemForLogOffPemissionLevel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            ItemForLogOffPemissionLevel.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
    End Sub
End Class
