' Edits a NeoGate SMS setting and its parent connection in a dialog. The constructor loads the
' setting for the given connection, or creates one, sets its parent from a clone of that
' connection, and binds it. Save validates, copies the parent back into the given connection,
' saves connection then setting, and closes with OK.
Imports DAL
Imports DAL.OBJ


Public Class frmNeogateSMSSettings

    Private _nmcon As NMConnection
    Sub New(ByVal nmcon As NMConnection)

        ' This call is required by the designer.
        InitializeComponent()

        _nmcon = nmcon
        Dim nmsettings As NeoGateSetting
        ' Without a connection, a new setting gets a new parent connection so that save still has
        ' one to store.
        If nmcon Is Nothing Then
            nmsettings = New NeoGateSetting
            nmsettings.NMConnection_Parent = New NMConnection
        Else
            nmsettings = NeoGateSetting.DB.GetNeoGate(nmcon)
            ' If no stored setting is found, a new one is still tied to the given connection.
            If nmsettings Is Nothing Then
                nmsettings = New NeoGateSetting
            End If
            nmsettings.NMConnection_Parent = nmcon.DBCloneMe
        End If

        NeoGateSettingBindingSource.DataSource = nmsettings
    End Sub
    Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        ' EndEdit pushes pending control edits into the object before validation.
        NeoGateSettingBindingSource.EndEdit()
        Dim nmsettings As NeoGateSetting = DirectCast(NeoGateSettingBindingSource.DataSource, NeoGateSetting)
        If CType(nmsettings, DORMERIX.Objects.ValidityObject).IsValid Then
            If _nmcon IsNot Nothing Then
                nmsettings.NMConnection_Parent.DBCopymeToTarget(_nmcon)
            End If
            NMConnection.DB.SaveObject(nmsettings.NMConnection_Parent)
            NeoGateSetting.DB.SaveObject(nmsettings)
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' On invalid input the form stays open and shows the validation error text.
            MsgBox(CType(nmsettings, DORMERIX.Objects.ValidityObject).sError)
        End If

    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmNeogateSMSSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim eb As New AldaZa.EditorBuilder
        eb.BuildEnumLookupandSpins(Of NeoGateSetting)(Me.LayoutControlGroup2)
        ' Hiding the control box leaves the Save and Exit bar items as the ways to close.
        Me.ControlBox = False
    End Sub
End Class
