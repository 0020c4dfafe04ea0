' Asks the user to confirm removal of a call and records that removal. The constructor binds the
' given message to the form's binding source. The remove handler reads that message back as the
' parent of a new removal record and saves it. Exit closes with a Cancel result.
Imports NMApp.Misc
Imports NMLogic.DataBaseSaver
Imports AldaZa
Imports NMLogic

Public Class frmConfirmRemove

    Public Sub New(ByVal cm As DAL.OBJ.CurrentMessage)
        InitializeComponent()
        Me.CurrentMessageBindingSource.DataSource = cm
        Me.Text = cm.DebugName
    End Sub


    Private Sub barRemoveCall_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRemoveCall.ItemClick
        ' No removal record is built or saved when the connection check fails, and the form stays
        ' open.
        If CalviLio.ConnectionCheck.IsConnectionOK = False Then MsgBox("No Connection") : Exit Sub
        Dim cancel As New DAL.OBJ.CMRemove
        cancel.CancelSource = CancelSources.Link
        ' The binding source's DataSource is the message passed to the constructor, so the removal
        ' record points at the message shown in the title.
        cancel.CurrentMessage_Parent = CType(CurrentMessageBindingSource.DataSource, DAL.OBJ.CurrentMessage)
        DAL.OBJ.CMRemove.DB.SaveObject(cancel)
        Me.Close()
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
