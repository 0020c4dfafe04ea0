''' <summary>
''' Edits the front-office client's settings: database, user and password, log, application and
''' client-update folders, a debug flag and a grid of server entries. The form hands loading,
''' saving, folder choice, server deletion and connection tests to the nested SF loader, which
''' receives this form as its ISettingsForm. That interface is how the form exposes its binding
''' sources, control-to-registry copying, edit commits and the save button. For a connection test
''' the form supplies a Conn that reads the typed credentials live from the editors and the server
''' from the focused grid row.
''' </summary>
Public Class frmFrontOfficeSettings
    Implements NMLogic.Settings.ISettingsForm
#Region "private code"
    'these private variables are reused in various events
    Private Class SF
        Inherits NMSettings.Logic.SettingsLoader
        ''' <summary>
        ''' The form is passed up to the base loader as the ISettingsForm it works against.
        ''' </summary>
        Public Sub New(ByVal frm As NMLogic.Settings.ISettingsForm)
            MyBase.New(frm)
        End Sub
        '
        Public Overrides Function GetNewSettings() As NMApp.Registry
            ' Supplies a ClientRegistry as the concrete registry object for this front-office
            ' form.
            Return New NMApp.ClientRegistry
        End Function
    End Class
    '
    Private Class Conn
        Implements GPI.Connections.IDBConIndex
        ''' <summary>
        ''' Connection details backed by the form's editors, so a test uses whatever is currently
        ''' typed, even if unsaved.
        ''' </summary>
        Private _frm As frmFrontOfficeSettings
        Private _sip As NMLogic.ServerChooser.ServerIP
        Public Sub New(ByVal frm As frmFrontOfficeSettings, ByVal sip As NMLogic.ServerChooser.ServerIP)
            _frm = frm
            _sip = sip
        End Sub


        ''' <summary>
        ''' Setters throughout this class ignore the assigned value; every getter reads from the
        ''' form or the chosen server entry instead.
        ''' </summary>
        Public Property Database As String Implements GPI.Connections.IDBConIndex.Database
            Get
                Return _frm.DatabaseTextEdit.Text
            End Get
            Set(value As String)
            End Set
        End Property

        Public Property Password As String Implements GPI.Connections.IDBConIndex.Password
            Get
                Return _frm.PasswordTextEdit.Text
            End Get
            Set(value As String)
            End Set
        End Property

        Public Property ServerName As String Implements GPI.Connections.IDBConIndex.ServerName
            Get
                ' The server comes from the grid entry passed in, not from a text editor.
                Return _sip.ConnectString
            End Get
            Set(value As String)
            End Set
        End Property

        Public Property User_Id As String Implements GPI.Connections.IDBConIndex.User_Id
            Get
                Return _frm.User_IdTextEdit.Text
            End Get
            Set(value As String)
            End Set
        End Property

        Public Property Index As Integer Implements GPI.Connections.IDBConIndex.Index
            Get
                ' Always reports index 0 whatever is assigned.
                Return 0
            End Get
            Set(value As Integer)

            End Set
        End Property
    End Class

    ''' <summary>
    ''' Created as the form is constructed, with Me, so it exists before Load runs.
    ''' </summary>
    Private _SettingsForm As New SF(Me)

    Private Sub frmFrontOfficeSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _SettingsForm.Load()
        ' Without the title-bar buttons, the toolbar's Exit item is the way to close the form.
        ControlBox = False
        ' The password starts masked; the Shift key combination handled in KeyDown can unmask it.
        PasswordTextEdit.Properties.UseSystemPasswordChar = True
    End Sub

    Private Sub SetObjectsFromControls(reg As NMApp.Registry) Implements NMLogic.Settings.ISettingsForm.SetObjectsFromControls

        reg.Database = DatabaseTextEdit.Text
        reg.User_Id = User_IdTextEdit.Text
        ' The password text is stored in the registry's PasswordV8 member.
        reg.PasswordV8 = PasswordTextEdit.Text


        reg.LogFilePath = LogFilePathLabel1.Text
        reg.ApplicationPath = ApplicationPathLabel1.Text

        reg.DebugClient = DebugClientCheckEdit.Checked

    End Sub

    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        _SettingsForm.Save()
        ' Save and Exit both set DialogResult to OK, so the caller gets the same result either
        ' way.
        DialogResult = System.Windows.Forms.DialogResult.OK
        MsgBox("Settings Saved")
    End Sub
    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub barLogfile_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogfile.ItemClick
        ' Both folder choices share FolderBrowserDialog1; the chosen path lands in the given
        ' label, which SetObjectsFromControls later reads.
        _SettingsForm.ChooseLogFolder(FolderBrowserDialog1, LogFilePathLabel1)
    End Sub
    Private Sub barDeleteServer_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDeleteServer.ItemClick
        _SettingsForm.DeleteFocusedServer(GridView1, ServerNameTextEdit)
    End Sub
    Private Sub GridView1_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' Lets the loader enable or disable Test and Delete to match the newly focused server row.
        _SettingsForm.ShowFocusedServerOnButtons(barTestConn, barDeleteServer)
    End Sub
    Private Sub BarApplication_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarApplication.ItemClick
        _SettingsForm.ChooseApplicationFolder(FolderBrowserDialog1, ApplicationPathLabel1)
    End Sub
    Private Sub barTestConn_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTestConn.ItemClick

        Dim s As String = ""
        ' s starts empty and is filled by Testcon; on failure its text is shown in place of a
        ' success message.
        If _SettingsForm.Testcon(s, GetServeripRow()) Then
            MsgBox("Connected Ok")
        Else
            MsgBox(s)
        End If
    End Sub

    Private Sub barclientFileUpdate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barclientFileUpdate.ItemClick
        _SettingsForm.ChooseClientUpdateFolder(FolderBrowserDialog1, ClientUpdateFilePathLabel1)
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' Any grid cell edit re-syncs the server name editor through the loader.
        _SettingsForm.setservername(ServerNameTextEdit)

    End Sub
#End Region
    Public Property ServerIPlist As System.Collections.Generic.List(Of NMLogic.ServerChooser.ServerIP) Implements NMLogic.Settings.ISettingsForm.ServerIPlist
        Get
            ' DataSource is returned without a cast, so it relies on the list set earlier through
            ' this property.
            Return ServerChooser_ServerIPBindingSource.DataSource
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of NMLogic.ServerChooser.ServerIP))
            ServerChooser_ServerIPBindingSource.DataSource = value
        End Set
    End Property

    Public Property RegistryData As NMApp.Registry Implements NMLogic.Settings.ISettingsForm.RegistryData
        Get
            Return RegistryBindingSource.DataSource
        End Get
        Set(ByVal value As NMApp.Registry)
            RegistryBindingSource.DataSource = value

        End Set
    End Property

    Public Function GetServeripRow() As NMLogic.ServerChooser.ServerIP Implements NMLogic.Settings.ISettingsForm.GetServeripRow
        ' The server entry under the grid's focused row; tests and GetNewcon operate on this row.
        Return GridView1.GetRow(GridView1.FocusedRowHandle)
    End Function
    '
    Public Function GetNewcon(ByVal sip As NMLogic.ServerChooser.ServerIP) As GPI.Connections.IDBConIndex Implements NMLogic.Settings.ISettingsForm.GetNewcon
        Return New Conn(Me, sip)
    End Function
    Public Sub endedit() Implements NMLogic.Settings.ISettingsForm.endedit
        ' Commits pending edits in both binding sources so values still inside an editor reach the
        ' registry and server list before they are read.
        RegistryBindingSource.EndEdit()
        ServerChooser_ServerIPBindingSource.EndEdit()
    End Sub

    Public Sub Enablesave(benable As Boolean) Implements NMLogic.Settings.ISettingsForm.Enablesave
        barSave.Enabled = benable
    End Sub


    Private Sub frmFrontOfficeSettings_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Like with a plain numeric string matches only the exact code, here 112 for the mask case
        ' and 116 for the unmask case. ModifierKeys must equal Shift alone, so Ctrl+Shift or
        ' Alt+Shift does nothing.
        If CInt(e.KeyCode) Like 112 Then
            If Control.ModifierKeys = Keys.Shift Then
                PasswordTextEdit.Properties.UseSystemPasswordChar = True
            End If
        ElseIf CInt(e.KeyCode) Like 116 Then
            If Control.ModifierKeys = Keys.Shift Then
                PasswordTextEdit.Properties.UseSystemPasswordChar = False
            End If
        End If
    End Sub
End Class
