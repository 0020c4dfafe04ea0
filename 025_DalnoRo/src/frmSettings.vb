' Settings dialog that binds a new NMApp.Registry to its controls; on save it applies the
' registry's server name to the ServerIP given to the constructor, passes that to
' NMLogic.ServerChooser.Inst, saves the registry and closes with OK.
Imports CodeEx.Reg
Public Class frmSettings
    Dim _sip As NMLogic.ServerChooser.ServerIP
    Public Sub New(sip As NMLogic.ServerChooser.ServerIP)
        MyBase.New()
        InitializeComponent()
        _sip = sip
    End Sub
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim reg As New NMApp.Registry
        RegistryBindingSource.DataSource = reg
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        Dim reg As NMApp.Registry = RegistryBindingSource.DataSource
        ' EndEdit commits pending control edits so ServerName holds the typed value.
        RegistryBindingSource.EndEdit()
        Dim err As String = ""
        _sip.SetServerandAddress(reg.ServerName, err)
        If err = "" Then
            NMLogic.ServerChooser.Inst.UpdateSIP(_sip, err)
            ' An UpdateSIP error is only shown; settings are still saved and OK returned.
            If err <> "" Then MsgBox(err)
            reg.SaveAll()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(err)
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        ' Exit also returns OK, so callers cannot tell it from Save by DialogResult.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
