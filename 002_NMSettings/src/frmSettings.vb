' Loads application settings, archive settings, the server address list and site information into
' a settings dialog, lets the user edit them, browse for folders, delete or test a server entry,
' and saves everything back. Load creates one registry object and makes it the DataSource of
' RegistryBindingSource. Every later handler gets that same object back by casting the DataSource,
' so Load must run first. Saving copies control values onto the objects explicitly, then writes
' the servers, the registry, the archive data and the site name, in that order.
Imports NMLogic
Imports DAL.OBJ

Public Class frmSettings

    ''' <summary>
    ''' Adapter handed to the connection tester. Its getters read the form's text boxes and the
    ''' chosen server entry at call time, so a test uses whatever the user has typed, not the stored
    ''' values. The setters do nothing and Index always reports 0.
    ''' </summary>
    Private Class Conn
        Implements ALTEVIA.Connections.IDBConIndex
        Dim _frm As frmSettings, _sip As ServerChooser.ServerIP
        Sub New(ByVal frm As frmSettings, ByVal sip As ServerChooser.ServerIP)
            _frm = frm
            _sip = sip
        End Sub
        Public Property Database As String Implements ALTEVIA.Connections.IDBConnect.Database
            Get
                Return _frm.DatabaseTextBox.Text
            End Get
            Set(value As String)

            End Set
        End Property

        Public Property Password As String Implements ALTEVIA.Connections.IDBConnect.Password
            Get
                Return _frm.PasswordTextBox.Text
            End Get
            Set(value As String)

            End Set
        End Property

        Public Property ServerName As String Implements ALTEVIA.Connections.IDBConnect.ServerName
            Get
                ' The server comes from the entry's ConnectString, not from a text box, so the
                ' server under test is the one passed in, which is the focused grid row.
                Return _sip.ConnectString
            End Get
            Set(value As String)

            End Set
        End Property

        Public Property User_Id As String Implements ALTEVIA.Connections.IDBConnect.User_Id
            Get
                Return _frm.User_IdTextBox.Text
            End Get
            Set(value As String)

            End Set
        End Property

        Public Property Index As Integer Implements ALTEVIA.Connections.IDBConIndex.Index
            Get
                Return 0
            End Get
            Set(value As Integer)

            End Set
        End Property
    End Class


    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This is the only place the registry object is created. Later handlers get it back
        ' through RegistryBindingSource.DataSource.
        Dim reg As New NMApp.Registry
        RegistryBindingSource.DataSource = reg
        reg.ReadAll()
        reg.ArchiveData.ReadAll()
        ArchiveDataBindingSource.DataSource = reg.ArchiveData
        Dim sErr As String = ""
        ' sip is handed to GetServerList but is not read again in this method.
        Dim sip As ServerChooser.ServerIP
        ' A failed server list read that leaves no server is reported to the user through sErr.
        Dim servers = ServerChooser.Inst.GetServerList(sErr, sip)
        ServerChooser_ServerIPBindingSource.DataSource = servers
        If sErr <> "" AndAlso servers.Count = 0 Then
            MsgBox(sErr)
        End If


        ' Site info comes from the database rather than the registry. Later handlers cast this
        ' DataSource to SiteInfo, so GetSiteInfo has to return a single SiteInfo object.
        SiteInfoBindingSource.DataSource = DAL.OBJ.SiteInfo.DB.GetSiteInfo

    End Sub

    ''' <summary>
    ''' Copies each edited control onto the registry, its ArchiveData and the site info directly, so
    ''' values reach the objects without relying on data binding. The two paths are taken from
    ''' labels, which the folder-browse handlers keep up to date. NumericUpDown values are Decimal
    ''' and are converted implicitly to the property types.
    ''' </summary>
    Private Sub SetObjectsFromControls(reg As NMApp.Registry)
        reg.Database = DatabaseTextBox.Text
        reg.User_Id = User_IdTextBox.Text
        reg.PasswordV8 = PasswordTextBox.Text
        reg.VenueCount = VenueCountTextBox.Text
        reg.IsMainAppClient = IsMainAppClientCheckBox.Checked
        reg.LogFilePath = LogFilePathLabel1.Text
        reg.ApplicationPath = ApplicationPathLabel1.Text

        reg.DebugServer = DebugServerCheckBox.Checked
        reg.DebugClient = DebugClientCheckBox.Checked
        reg.DebugService = DebugServiceCheckBox.Checked
        reg.ArchiveData.ArchivePeriodMonths = ArchivePeriodMonthsNumericUpDown.Value
        reg.ArchiveData.ArchivingDatabase = ArchivingDatabaseTextBox.Text
        reg.ArchiveData.LastArchivedPK = LastArchivedPKNumericUpDown.Value
        reg.ArchiveData.MaxSensorDataSize = MaXSensorDataSizeNumericUpDown.Value
        reg.SQLServiceName = SQLServiceNameTextBox.Text
        reg.SupendSvcStartIfNoSQL = SupendSvcStartIfNoSQLCheckBox.Checked
        reg.SoftwareRegistrationEmail = SoftwareRegistrationEmailTextBox.Text

        ' This is the same SiteInfo instance that barSave checks and later writes.
        Dim si As SiteInfo = CType(SiteInfoBindingSource.DataSource, SiteInfo)
        si.SiteName = SiteNameTextEdit.Text
    End Sub


    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' EndEdit comes first so a name typed into the bound editor is committed before the empty
        ' check.
        SiteInfoBindingSource.EndEdit()
        Dim info As SiteInfo = CType(SiteInfoBindingSource.DataSource, SiteInfo)
        ' An empty site name stops the save before anything is written.
        If info.SiteName = "" Then
            MsgBox("Please enter as Site Name")
            Exit Sub
        End If

        Dim reg As NMApp.Registry = CType(RegistryBindingSource.DataSource, NMApp.Registry)
        SetObjectsFromControls(reg)


        ' Commits any pending grid edits to the server list before that list is saved.
        RegistryBindingSource.EndEdit()
        ServerChooser_ServerIPBindingSource.EndEdit()

        Dim sErr As String = ""
        ' SaveServers receives the registry along with the list. Its error text is shown only
        ' after the registry and archive data have also been saved, so a server error does not
        ' stop the other writes.
        ServerChooser.Inst.SaveServers(getServerIPlist, reg, sErr)
        reg.SaveAll()
        reg.ArchiveData.SaveAll()
        If sErr <> "" Then
            MsgBox(sErr)
        End If

        ' Only the SiteName property of the site record is written here.
        DAL.OBJ.SiteInfo.DB.SaveObjectOneProperty(info, SiteInfo.Prop.SiteName)

        ' When the form is shown modally, setting DialogResult closes it once this handler
        ' returns, which happens after the confirmation message.
        DialogResult = System.Windows.Forms.DialogResult.OK
        MsgBox("Settings Saved")

    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        ' Exit also reports OK, so a caller gets OK whether or not Save was clicked.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub IsMainAppClientCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IsMainAppClientCheckBox.CheckedChanged

    End Sub

    ''' <summary>
    ''' The browser starts at the stored log path when one is set. On OK the path goes to both the
    ''' registry and the label, because SetObjectsFromControls copies the label back onto the
    ''' registry at save time.
    ''' </summary>
    Private Sub barLogfile_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogfile.ItemClick
        Dim reg As NMApp.Registry = CType(RegistryBindingSource.DataSource, NMApp.Registry)
        Dim sPath As String = reg.LogFilePath
        If sPath <> "" Then
            FolderBrowserDialog1.SelectedPath = sPath
        End If

        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            sPath = FolderBrowserDialog1.SelectedPath

            reg.LogFilePath = sPath
            LogFilePathLabel1.Text = sPath

        End If

    End Sub


    Private Sub barDeleteServer_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDeleteServer.ItemClick
        ' With no focused row, for example in an empty grid, GetRow gives Nothing and the handler
        ' ends.
        Dim sip As ServerChooser.ServerIP = CType(GridView1.GetRow(GridView1.FocusedRowHandle), ServerChooser.ServerIP)
        If sip Is Nothing Then
            Exit Sub
        End If
        Dim servlist As List(Of ServerChooser.ServerIP) = getServerIPlist
        ' The removal changes the list behind the binding source, and RefreshData makes the grid
        ' show it.
        servlist.Remove(sip)
        GridView1.RefreshData()
        Dim reg As NMApp.Registry = CType(RegistryBindingSource.DataSource, NMApp.Registry)

        ' Delete receives the already shortened list, and the string it returns is shown in the
        ' server name label.
        ServerNameLabel2.Text = ServerChooser.Inst.Delete(servlist, sip, reg)
    End Sub

    ''' <summary>
    ''' Delete and Save both work on this same list instance, the one GetServerList returned in
    ''' Load.
    ''' </summary>
    Private ReadOnly Property getServerIPlist As List(Of ServerChooser.ServerIP)
        Get
            Return CType(ServerChooser_ServerIPBindingSource.DataSource, List(Of ServerChooser.ServerIP))
        End Get
    End Property

    ''' <summary>
    ''' Keeps the delete and test buttons in step with the focused row. With no row they are
    ''' disabled and show generic captions; otherwise they are enabled and labelled with the entry's
    ''' alias.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged

        Dim sip As ServerChooser.ServerIP = CType(GridView1.GetRow(GridView1.FocusedRowHandle), ServerChooser.ServerIP)
        If sip Is Nothing Then
            barDeleteServer.Enabled = False
            barDeleteServer.Caption = "Delete Server Name"
            barTestConn.Caption = " Test Connection "
            barTestConn.Enabled = False
            Exit Sub
        Else
            barDeleteServer.Enabled = True
            barDeleteServer.Caption = "Delete " & sip.sAlias
            barTestConn.Caption = " Test " & sip.sAlias & " Connection"
            barTestConn.Enabled = True

            Exit Sub
        End If
    End Sub

    Private Sub BarApplication_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarApplication.ItemClick
        Dim reg As NMApp.Registry = CType(RegistryBindingSource.DataSource, NMApp.Registry)
        Dim sPath As String = reg.ApplicationPath
        If sPath <> "" Then
            FolderBrowserDialog1.SelectedPath = sPath
        End If

        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            sPath = FolderBrowserDialog1.SelectedPath

            reg.ApplicationPath = sPath
            ApplicationPathLabel1.Text = sPath

        End If
    End Sub

    Private Sub ApplicationPathLabel1_Click(sender As Object, e As EventArgs) Handles ApplicationPathLabel1.Click

    End Sub

    Private Sub SupendSvcStartIfNoSQLLabel_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub barTestConn_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTestConn.ItemClick
        Dim sip As ServerChooser.ServerIP = CType(GridView1.GetRow(GridView1.FocusedRowHandle), ServerChooser.ServerIP)

        If sip Is Nothing Then
            MsgBox("Please choose an item in the server address list")
            Exit Sub
        End If
        ' Runs the test with the form's unsaved credentials and the focused entry. On failure,
        ' sErr carries the message that is shown.
        Dim svctrl As New SQLLib.Serv.ServiceConTester
        Dim sErr As String = ""
        If svctrl.TestConnection(New Conn(Me, sip), sErr) Then
            MsgBox("Connected Ok")
        Else
            MsgBox(sErr)

        End If
    End Sub

    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click

    End Sub

    Private Sub barclientFileUpdate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barclientFileUpdate.ItemClick
        Dim reg As NMApp.Registry = CType(RegistryBindingSource.DataSource, NMApp.Registry)
        Dim sPath As String = reg.SelbeNorRootPath
        ' Falls back to the application path when the stored client-update folder does not exist
        ' on disk, for example when it was never set.
        If Not IO.Directory.Exists(sPath) Then
            sPath = reg.ApplicationPath
        End If

        If sPath <> "" Then
            FolderBrowserDialog1.SelectedPath = sPath
        End If

        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            sPath = FolderBrowserDialog1.SelectedPath

            ' This path goes to the registry right away, since SetObjectsFromControls does not
            ' copy ClientUpdateFilePathLabel1.
            reg.SelbeNorRootPath = sPath
            ClientUpdateFilePathLabel1.Text = sPath

        End If
    End Sub

End Class
