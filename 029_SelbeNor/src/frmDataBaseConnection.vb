' Edits the data source connection that belongs to the connection handed to the constructor. On
' load it builds enum lookups and spin editors, then fetches the stored connection record or
' creates one linked to that parent, binds it, and sets which editors show. Save pushes pending
' edits into the bound object, validates it, stores it through its DB service and closes with OK.
' Otherwise it shows the validation error. The DSN button lets the user pick a file and writes the
' path to both the editor and the bound object.
Imports DAL.OBJ

Public Class frmDataBaseConnection
    Private _nmcon As NMConnection
    Public Sub New(nmcon As NMConnection)

        ' This call is required by the designer.
        InitializeComponent()
        _nmcon = nmcon
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Commits values still held in the editors to the bound object, so validation and saving
        ' see the latest edit.
        DBSourceConnectionBindingSource.EndEdit()
        With DBSourceConnection
            If .IsValid Then
                DBSourceConnection.DB.SaveObject(DBSourceConnection)
                DialogResult = DialogResult.OK
                Close()
            Else
                MsgBox(DBSourceConnection.sError)
            End If
        End With
    End Sub

    Public ReadOnly Property DBSourceConnection As DAL.OBJ.DBSourceConnection
        Get
            ' Returns whatever object the binding source currently holds, which Load sets to the
            ' fetched or newly created record.
            Return DBSourceConnectionBindingSource.DataSource
        End Get
    End Property

    Private Sub setivisbles()
        Select Case DBSourceConnection.DBConnectionType
            ' A Konami Oracle connection uses no server or database, so those editors are hidden
            ' while their items keep their place.
            Case NMApp.DBConnectionTypes.Konami_Oracle
                Me.ItemForDBName.ContentVisible = False
                Me.ItemForServerName.ContentVisible = False
            Case Else
                Me.ItemForDBName.ContentVisible = True
                Me.ItemForServerName.ContentVisible = True
        End Select
    End Sub

    Private Sub DBConnectionTypeLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles DBConnectionTypeLookUpEdit.EditValueChanged
        setivisbles()
    End Sub

    Private Sub frmDataBaseConnection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim eb As New AldaZa.EditorBuilder
        eb.SetService(DBSourceConnection.DB)
        eb.BuildEnumLookupandSpins(Of DBSourceConnection)(Me.LayoutControlGroup2)
        Dim dcs = DBSourceConnection.DB.GetDBSourceConnection(_nmcon)
        ' A new record is linked to the parent connection, so saving it stores it under that
        ' connection.
        If dcs Is Nothing Then
            dcs = New DBSourceConnection
            dcs.NMConnection_Parent = _nmcon
        End If
        DBSourceConnectionBindingSource.DataSource = dcs
        ' Runs after binding so that editor visibility matches the loaded connection type.
        setivisbles()
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        ' Closes without saving anything.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub barSetFileDSN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSetFileDSN.ItemClick
        With OpenFileDialog1
            Dim currentdsn = DSNTextEdit.Text
            If currentdsn <> "" Then
                Dim fi As New System.IO.FileInfo(currentdsn)
                ' The trailing backslash lets Replace strip the folder, leaving the bare name; for
                ' C:\dsn\a.dsn the folder is C:\dsn\ and the name is a.dsn.
                .InitialDirectory = fi.DirectoryName + "\"
                .FileName = currentdsn.Replace(.InitialDirectory, "")
                .DefaultExt = ".dsn"
            End If

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                DSNTextEdit.Text = .FileName
                Dim dcs = DirectCast(DBSourceConnectionBindingSource.DataSource, DBSourceConnection)
                ' Sets the path and flag on the bound object directly, and mirrors the flag in the
                ' check editor.
                dcs.DSN = .FileName
                dcs.IsFileDSN = True
                Me.IsFileDSNCheckEdit.Checked = True
            End If
        End With
    End Sub
End Class
