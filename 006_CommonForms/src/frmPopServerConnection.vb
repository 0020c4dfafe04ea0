''' <summary>
''' Shows a dialog for editing POP3 server settings. The constructor binds the form to either the
''' result of Cloneme on the given settings or a new Settings object. Saving validates that bound
''' object, sets its connection target, calls CopyMe with the original if one was given, stores the
''' connection, and closes with OK. Exit closes with Cancel.
''' </summary>
Public Class frmPopServerConnection
    Dim _oldcon As NMLogic.Emails.Pop3.Settings
    Sub New(Optional ByVal con As NMLogic.Emails.Pop3.Settings = Nothing)

        ' This call is required by the designer.
        InitializeComponent()
        ' Kept for the save step, because the form edits the object returned by Cloneme rather
        ' than con itself.
        _oldcon = con
        ' Add any initialization after the InitializeComponent() call.
        If con IsNot Nothing Then
            Me.SettingsBindingSource.DataSource = con.Cloneme
        Else
            Me.SettingsBindingSource.DataSource = New NMLogic.Emails.Pop3.Settings
        End If

    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

 
    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

    End Sub

    Private Sub frmPopServerConnection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ControlBox = False
    End Sub
    Public ReadOnly Property Pop3Connection As NMLogic.Emails.Pop3.Settings
        Get
            ' This is the object set in the constructor, and edits made through the bound controls
            ' land on it.
            Return Me.SettingsBindingSource.DataSource
        End Get
    End Property

    Private Sub barSaveme_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSaveme.ItemClick
        Dim r As NMLogic.Emails.Pop3.Settings = Me.Pop3Connection
        If r.IsValid = True Then
            r.NMConnection.Target = NMApp.ConnectionTargets.EmailFil
            ' This runs before SaveObject, so any effect CopyMe has is in place before the
            ' connection is stored.
            If _oldcon IsNot Nothing Then r.CopyMe(_oldcon)
            DAL.OBJ.NMConnection.DB.SaveObject(r.NMConnection)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' On invalid input the dialog stays open, so the user can correct the fields and save
            ' again.
            MsgBox(r.sError)
        End If
    End Sub
End Class
