' Loads the archiving settings into a binding source on open and writes them back when Save is
' clicked, so the cast in the Save handler relies on the Load handler having run.
Imports CodeEx.Reg
Imports AldaZa

Public Class frmArchiveSettings

    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Commits any pending control edit to the data object, so SaveAll sees it.
        Me.Registry_ArchivingBindingSource.EndEdit()
        DirectCast(Me.Registry_ArchivingBindingSource.DataSource, NMApp.Registry.Archiving).SaveAll()

        Me.Close()
    End Sub

    Private Sub frmArchiveSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim vData As New NMApp.Registry.Archiving
        vData.ReadAll()
        Me.Registry_ArchivingBindingSource.DataSource = vData

        SpinBuilder.BuildDefaultSpin(ArchivePeriodMonthsSpinEdit, 360, 1)
        SpinBuilder.BuildDefaultSpin(LastArchivedPKSpinEdit, 999999999, 1)

        ' Hiding the window buttons leaves Save and Exit as the ways to close.
        Me.ControlBox = False
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
End Class
