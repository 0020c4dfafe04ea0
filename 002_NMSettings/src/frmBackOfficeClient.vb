' Edits the back-office client settings: a registry object and a list of server addresses, each
' bound to the form through a binding source. Loading, saving, folder choice, server deletion and
' connection tests are all passed to a SettingsLoader built with this form. The form implements
' ISettingsForm so the loader can read the bound data, get the focused grid row, commit pending
' edits and enable or disable Save. Conn combines the typed credentials with one chosen server
' into a connection descriptor for testing. Shift+F5 shows the password and Shift+F1 hides it
' again.
Imports NMLogic.Settings
Imports NMDAL2
Imports CodeEx
Imports DevExpress.XtraGrid.Views.Base
Imports NMApp

Public Class frmBackOfficeClient
    Implements ISettingsForm
    ''' <summary>
    ''' Database, user and password are read from the text boxes at each get, so a connection test
    ''' uses whatever is typed now rather than saved values. The server name comes from the given
    ''' ServerIP, and Index is always 0.
    ''' </summary>
    Private Class Conn : Implements GPI.Connections.IDBConIndex

        Private _frm As frmBackOfficeClient

        Private _sip As NMLogic.ServerChooser.ServerIP
        Public Sub New(ByVal frm As frmBackOfficeClient, ByVal sip As NMLogic.ServerChooser.ServerIP)
            _frm = frm
            _sip = sip
        End Sub

        Public Property Database As String Implements GPI.Connections.IDBConIndex.Database
            Get
                Return _frm.DatabaseTextEdit.Text
            End Get
            Set(ByVal value As String)

            End Set
        End Property

        Public Property Password As String Implements GPI.Connections.IDBConIndex.Password
            Get
                Return _frm.PasswordTextEdit.Text
            End Get
            Set(ByVal value As String)

            End Set
        End Property

        Public Property ServerName As String Implements GPI.Connections.IDBConIndex.ServerName
            Get
                Return _sip.ConnectString

            End Get
            Set(ByVal value As String)

            End Set
        End Property

        Public Property User_Id As String Implements GPI.Connections.IDBConIndex.User_Id
            Get
                Return _frm.User_IdTextEdit.Text
            End Get
            Set(ByVal value As String)

            End Set
        End Property

        Public Property Index As Integer Implements GPI.Connections.IDBConIndex.Index
            Get
                Return 0

            End Get
            Set(ByVal value As Integer)

            End Set
        End Property
    End Class
#Region "properties and variables"
    ''' <summary>
    ''' Field initializers run before the constructor body, so the loader receives this form before
    ''' InitializeComponent has created its controls. Controls can only be used from Load onward.
    ''' </summary>
    Private _SettingsForm As New NMSettings.Logic.SettingsLoader(Me)
#End Region
#Region "c'tor"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
    Private Sub frmBackOfficeClient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The loader runs first. RegistryData reads RegistryBindingSource.DataSource, so a
        ' registry must already be bound when the next line sets the flag.
        _SettingsForm.Load()
        RegistryData.IsMainAppClient = True
        ' With no control box, the form closes only through the Exit bar item or a dialog result.
        Me.ControlBox = False
        Me.PasswordTextEdit.Properties.UseSystemPasswordChar = True
        ' KeyPreview lets the form's KeyDown handler see the keys even while a text box has focus,
        ' which the password toggle below depends on.
        KeyPreview = True
    End Sub

#Region "Save save"


    ''' <summary>
    ''' The password is stored in PasswordV8. The labels hold folder paths chosen through the folder
    ''' dialogs, not typed text.
    ''' </summary>
    Private Sub SetObjectsFromControls(ByVal reg As NMApp.Registry) Implements ISettingsForm.SetObjectsFromControls
        reg.Database = DatabaseTextEdit.Text
        reg.User_Id = User_IdTextEdit.Text
        reg.PasswordV8 = PasswordTextEdit.Text
        reg.LogFilePath = LogFilePathLabel1.Text
        reg.ApplicationPath = ApplicationPathLabel1.Text
        reg.DebugServer = DebugServerCheckEdit.Checked
    End Sub

    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        _SettingsForm.Save()
        ' Setting DialogResult on a modally shown form closes it once this handler returns, so the
        ' message box appears first.
        Me.DialogResult = DialogResult.OK
        MsgBox("Settings Saved")
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        ' Exit also returns OK, so the caller gets the same result whether or not anything was
        ' saved.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region

    Private Sub barLogfile_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogfile.ItemClick
        _SettingsForm.ChooseLogFolder(FolderBrowserDialog1, LogFilePathLabel1)
    End Sub

    Private Sub barDeleteServer_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDeleteServer.ItemClick
        _SettingsForm.DeleteFocusedServer(Me.GridView1, ServerNameTextEdit)
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        _SettingsForm.ShowFocusedServerOnButtons(Me.barTestConn, Me.barDeleteServer)
    End Sub

    Private Sub BarApplication_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarApplication.ItemClick
        _SettingsForm.ChooseApplicationFolder(FolderBrowserDialog1, ApplicationPathLabel1)
    End Sub

    Private Sub barTestConn_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTestConn.ItemClick
        ' sErr starts empty and is shown only when Testcon returns False. The test uses the server
        ' on the currently focused grid row.
        Dim sErr As String = ""
        If _SettingsForm.Testcon(sErr, GetServeripRow) Then
            MsgBox("Connected Ok")
        Else
            MsgBox(sErr)
        End If
    End Sub

    Private Sub barclientFileUpdate_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barclientFileUpdate.ItemClick
        _SettingsForm.ChooseClientUpdateFolder(FolderBrowserDialog1, ClientUpdateFilePathLabel1)
    End Sub
    Private Sub GridView1_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' Any edited cell refreshes the server name box, so it follows changes made in the grid.
        _SettingsForm.setservername(Me.ServerNameTextEdit)
    End Sub

    Property ServerIPlist() As List(Of NMLogic.ServerChooser.ServerIP) Implements ISettingsForm.ServerIPlist
        Get
            ' The binding source's DataSource is converted to the list type on return, so it must
            ' hold such a list.
            Return ServerChooser_ServerIPBindingSource.DataSource
        End Get
        Set(ByVal value As List(Of NMLogic.ServerChooser.ServerIP))
            ServerChooser_ServerIPBindingSource.DataSource = value

        End Set
    End Property

    Public Property RegistryData() As NMApp.Registry Implements ISettingsForm.RegistryData
        Get
            Return RegistryBindingSource.DataSource
        End Get
        Set(ByVal value As NMApp.Registry)
            Me.RegistryBindingSource.DataSource = value
        End Set
    End Property

    Function GetServeripRow() As NMLogic.ServerChooser.ServerIP Implements ISettingsForm.GetServeripRow
        ' Returns the object behind the focused grid row, converted to ServerIP. The result
        ' depends on which row has focus.
        Return Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle)
    End Function

    Function GetNewcon(sip As NMLogic.ServerChooser.ServerIP) As GPI.Connections.IDBConIndex Implements ISettingsForm.GetNewcon
        ' Each call makes a new Conn tied to this form's live text boxes.
        Return New Conn(Me, sip)

    End Function

    ''' <summary>
    ''' EndEdit pushes any edit still pending in a control into the bound objects, so they are
    ''' current before they are read or saved.
    ''' </summary>
    Public Sub endedit() Implements ISettingsForm.endedit
        Me.RegistryBindingSource.EndEdit()
        ServerChooser_ServerIPBindingSource.EndEdit()
    End Sub
    Public Sub Enablesave(benable As Boolean) Implements ISettingsForm.Enablesave
        Me.barSave.Enabled = benable
    End Sub
#Region "needed for clients password"

    Private Sub frmBackOfficeClient_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Like compares the string forms of the key values. Since those are digit strings, they
        ' match only when the keys are equal. ModifierKeys must be exactly Shift, so Ctrl+Shift+F1
        ' does nothing.
        If e.KeyCode Like Keys.F1 Then
            If ModifierKeys = Keys.Shift Then
                Me.PasswordTextEdit.Properties.UseSystemPasswordChar = True

            End If
        End If
        ' Shift+F5 shows the password as plain text. Shift+F1 masks it again.
        If e.KeyCode Like Keys.F5 Then
            If ModifierKeys = Keys.Shift Then
                Me.PasswordTextEdit.Properties.UseSystemPasswordChar = False

            End If
        End If
    End Sub

#End Region

   
End Class
