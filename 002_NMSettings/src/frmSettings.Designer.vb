<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DatabaseLabel As System.Windows.Forms.Label
        Dim DSNLabel As System.Windows.Forms.Label
        Dim PasswordLabel As System.Windows.Forms.Label
        Dim User_IdLabel As System.Windows.Forms.Label
        Dim VenueCountLabel As System.Windows.Forms.Label
        Dim IsMainAppClientLabel As System.Windows.Forms.Label
        Dim LogFilePathLabel As System.Windows.Forms.Label
        Dim DebugClientLabel As System.Windows.Forms.Label
        Dim DebugServerLabel As System.Windows.Forms.Label
        Dim DebugServiceLabel As System.Windows.Forms.Label
        Dim ArchivePeriodMonthsLabel As System.Windows.Forms.Label
        Dim ArchivingDatabaseLabel As System.Windows.Forms.Label
        Dim LastArchivedPKLabel As System.Windows.Forms.Label
        Dim ServerNameLabel1 As System.Windows.Forms.Label
        Dim ApplicationPathLabel As System.Windows.Forms.Label
        Dim SQLServiceNameLabel As System.Windows.Forms.Label
        Dim SupendSvcStartIfNoSQLLabel As System.Windows.Forms.Label
        Dim SiteNameLabel As System.Windows.Forms.Label
        Dim ClientUpdateFilePathLabel As System.Windows.Forms.Label
        Dim SoftwareRegistrationEmailLabel As System.Windows.Forms.Label
        Dim MaXSensorDataSizeLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox()
        Me.RegistryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ArchiveDataBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSNTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.User_IdTextBox = New System.Windows.Forms.TextBox()
        Me.VenueCountTextBox = New System.Windows.Forms.TextBox()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barLogfile = New DevExpress.XtraBars.BarButtonItem()
        Me.BarApplication = New DevExpress.XtraBars.BarButtonItem()
        Me.barDeleteServer = New DevExpress.XtraBars.BarButtonItem()
        Me.barTestConn = New DevExpress.XtraBars.BarButtonItem()
        Me.barclientFileUpdate = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.IsMainAppClientCheckBox = New System.Windows.Forms.CheckBox()
        Me.LogFilePathLabel1 = New System.Windows.Forms.Label()
        Me.DebugClientCheckBox = New System.Windows.Forms.CheckBox()
        Me.DebugServerCheckBox = New System.Windows.Forms.CheckBox()
        Me.DebugServiceCheckBox = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ArchivePeriodMonthsNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ArchivingDatabaseTextBox = New System.Windows.Forms.TextBox()
        Me.LastArchivedPKNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ServerChooser_ServerIPBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colsAlias = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colServer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsDefault = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AllServerNamesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ServerNameLabel2 = New System.Windows.Forms.Label()
        Me.ApplicationPathLabel1 = New System.Windows.Forms.Label()
        Me.SQLServiceNameTextBox = New System.Windows.Forms.TextBox()
        Me.SupendSvcStartIfNoSQLCheckBox = New System.Windows.Forms.CheckBox()
        Me.SiteInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SiteNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ClientUpdateFilePathLabel1 = New System.Windows.Forms.Label()
        Me.SoftwareRegistrationEmailTextBox = New System.Windows.Forms.TextBox()
        Me.MaXSensorDataSizeNumericUpDown = New System.Windows.Forms.NumericUpDown()
        DatabaseLabel = New System.Windows.Forms.Label()
        DSNLabel = New System.Windows.Forms.Label()
        PasswordLabel = New System.Windows.Forms.Label()
        User_IdLabel = New System.Windows.Forms.Label()
        VenueCountLabel = New System.Windows.Forms.Label()
        IsMainAppClientLabel = New System.Windows.Forms.Label()
        LogFilePathLabel = New System.Windows.Forms.Label()
        DebugClientLabel = New System.Windows.Forms.Label()
        DebugServerLabel = New System.Windows.Forms.Label()
        DebugServiceLabel = New System.Windows.Forms.Label()
        ArchivePeriodMonthsLabel = New System.Windows.Forms.Label()
        ArchivingDatabaseLabel = New System.Windows.Forms.Label()
        LastArchivedPKLabel = New System.Windows.Forms.Label()
        ServerNameLabel1 = New System.Windows.Forms.Label()
        ApplicationPathLabel = New System.Windows.Forms.Label()
        SQLServiceNameLabel = New System.Windows.Forms.Label()
        SupendSvcStartIfNoSQLLabel = New System.Windows.Forms.Label()
        SiteNameLabel = New System.Windows.Forms.Label()
        ClientUpdateFilePathLabel = New System.Windows.Forms.Label()
        SoftwareRegistrationEmailLabel = New System.Windows.Forms.Label()
        MaXSensorDataSizeLabel = New System.Windows.Forms.Label()
        CType(Me.RegistryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArchivePeriodMonthsNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastArchivedPKNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerChooser_ServerIPBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AllServerNamesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SiteInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SiteNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaXSensorDataSizeNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DatabaseLabel
        '
        DatabaseLabel.AutoSize = True
        DatabaseLabel.BackColor = System.Drawing.Color.Transparent
        DatabaseLabel.Location = New System.Drawing.Point(25, 79)
        DatabaseLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        DatabaseLabel.Name = "DatabaseLabel"
        DatabaseLabel.Size = New System.Drawing.Size(71, 16)
        DatabaseLabel.TabIndex = 1
        DatabaseLabel.Text = "Database:"
        '
        'DSNLabel
        '
        DSNLabel.AutoSize = True
        DSNLabel.BackColor = System.Drawing.Color.Transparent
        DSNLabel.Location = New System.Drawing.Point(25, 165)
        DSNLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        DSNLabel.Name = "DSNLabel"
        DSNLabel.Size = New System.Drawing.Size(40, 16)
        DSNLabel.TabIndex = 3
        DSNLabel.Text = "DSN:"
        '
        'PasswordLabel
        '
        PasswordLabel.AutoSize = True
        PasswordLabel.BackColor = System.Drawing.Color.Transparent
        PasswordLabel.Location = New System.Drawing.Point(25, 251)
        PasswordLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        PasswordLabel.Name = "PasswordLabel"
        PasswordLabel.Size = New System.Drawing.Size(71, 16)
        PasswordLabel.TabIndex = 5
        PasswordLabel.Text = "Password:"
        '
        'User_IdLabel
        '
        User_IdLabel.AutoSize = True
        User_IdLabel.BackColor = System.Drawing.Color.Transparent
        User_IdLabel.Location = New System.Drawing.Point(25, 208)
        User_IdLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        User_IdLabel.Name = "User_IdLabel"
        User_IdLabel.Size = New System.Drawing.Size(54, 16)
        User_IdLabel.TabIndex = 9
        User_IdLabel.Text = "User Id:"
        '
        'VenueCountLabel
        '
        VenueCountLabel.AutoSize = True
        VenueCountLabel.BackColor = System.Drawing.Color.Transparent
        VenueCountLabel.Location = New System.Drawing.Point(25, 337)
        VenueCountLabel.Name = "VenueCountLabel"
        VenueCountLabel.Size = New System.Drawing.Size(87, 16)
        VenueCountLabel.TabIndex = 14
        VenueCountLabel.Text = "Venue Count:"
        '
        'IsMainAppClientLabel
        '
        IsMainAppClientLabel.AutoSize = True
        IsMainAppClientLabel.BackColor = System.Drawing.Color.Transparent
        IsMainAppClientLabel.Location = New System.Drawing.Point(25, 380)
        IsMainAppClientLabel.Name = "IsMainAppClientLabel"
        IsMainAppClientLabel.Size = New System.Drawing.Size(173, 16)
        IsMainAppClientLabel.TabIndex = 19
        IsMainAppClientLabel.Text = "Is Main Application a  Client:"
        '
        'LogFilePathLabel
        '
        LogFilePathLabel.AutoSize = True
        LogFilePathLabel.BackColor = System.Drawing.Color.Transparent
        LogFilePathLabel.Location = New System.Drawing.Point(27, 423)
        LogFilePathLabel.Name = "LogFilePathLabel"
        LogFilePathLabel.Size = New System.Drawing.Size(89, 16)
        LogFilePathLabel.TabIndex = 24
        LogFilePathLabel.Text = "Log File Path:"
        '
        'DebugClientLabel
        '
        DebugClientLabel.AutoSize = True
        DebugClientLabel.BackColor = System.Drawing.Color.Transparent
        DebugClientLabel.Location = New System.Drawing.Point(509, 114)
        DebugClientLabel.Name = "DebugClientLabel"
        DebugClientLabel.Size = New System.Drawing.Size(91, 16)
        DebugClientLabel.TabIndex = 25
        DebugClientLabel.Text = "Debug Client :"
        '
        'DebugServerLabel
        '
        DebugServerLabel.AutoSize = True
        DebugServerLabel.BackColor = System.Drawing.Color.Transparent
        DebugServerLabel.Location = New System.Drawing.Point(509, 79)
        DebugServerLabel.Name = "DebugServerLabel"
        DebugServerLabel.Size = New System.Drawing.Size(98, 16)
        DebugServerLabel.TabIndex = 26
        DebugServerLabel.Text = "Debug Server :"
        '
        'DebugServiceLabel
        '
        DebugServiceLabel.AutoSize = True
        DebugServiceLabel.BackColor = System.Drawing.Color.Transparent
        DebugServiceLabel.Location = New System.Drawing.Point(509, 149)
        DebugServiceLabel.Name = "DebugServiceLabel"
        DebugServiceLabel.Size = New System.Drawing.Size(104, 16)
        DebugServiceLabel.TabIndex = 27
        DebugServiceLabel.Text = "Debug Service :"
        '
        'ArchivePeriodMonthsLabel
        '
        ArchivePeriodMonthsLabel.AutoSize = True
        ArchivePeriodMonthsLabel.BackColor = System.Drawing.Color.Transparent
        ArchivePeriodMonthsLabel.Location = New System.Drawing.Point(509, 184)
        ArchivePeriodMonthsLabel.Name = "ArchivePeriodMonthsLabel"
        ArchivePeriodMonthsLabel.Size = New System.Drawing.Size(148, 16)
        ArchivePeriodMonthsLabel.TabIndex = 37
        ArchivePeriodMonthsLabel.Text = "Archive Period Months :"
        '
        'ArchivingDatabaseLabel
        '
        ArchivingDatabaseLabel.AutoSize = True
        ArchivingDatabaseLabel.BackColor = System.Drawing.Color.Transparent
        ArchivingDatabaseLabel.Location = New System.Drawing.Point(509, 219)
        ArchivingDatabaseLabel.Name = "ArchivingDatabaseLabel"
        ArchivingDatabaseLabel.Size = New System.Drawing.Size(132, 16)
        ArchivingDatabaseLabel.TabIndex = 38
        ArchivingDatabaseLabel.Text = "Archiving Database :"
        '
        'LastArchivedPKLabel
        '
        LastArchivedPKLabel.AutoSize = True
        LastArchivedPKLabel.BackColor = System.Drawing.Color.Transparent
        LastArchivedPKLabel.Location = New System.Drawing.Point(509, 254)
        LastArchivedPKLabel.Name = "LastArchivedPKLabel"
        LastArchivedPKLabel.Size = New System.Drawing.Size(170, 16)
        LastArchivedPKLabel.TabIndex = 39
        LastArchivedPKLabel.Text = "Last Archived Primary Key :"
        '
        'ServerNameLabel1
        '
        ServerNameLabel1.AutoSize = True
        ServerNameLabel1.BackColor = System.Drawing.Color.Transparent
        ServerNameLabel1.Location = New System.Drawing.Point(27, 121)
        ServerNameLabel1.Name = "ServerNameLabel1"
        ServerNameLabel1.Size = New System.Drawing.Size(91, 16)
        ServerNameLabel1.TabIndex = 49
        ServerNameLabel1.Text = "Server Name:"
        '
        'ApplicationPathLabel
        '
        ApplicationPathLabel.AutoSize = True
        ApplicationPathLabel.BackColor = System.Drawing.Color.Transparent
        ApplicationPathLabel.Location = New System.Drawing.Point(25, 461)
        ApplicationPathLabel.Name = "ApplicationPathLabel"
        ApplicationPathLabel.Size = New System.Drawing.Size(108, 16)
        ApplicationPathLabel.TabIndex = 54
        ApplicationPathLabel.Text = "Application Path:"
        '
        'SQLServiceNameLabel
        '
        SQLServiceNameLabel.AutoSize = True
        SQLServiceNameLabel.BackColor = System.Drawing.Color.Transparent
        SQLServiceNameLabel.Location = New System.Drawing.Point(509, 331)
        SQLServiceNameLabel.Name = "SQLServiceNameLabel"
        SQLServiceNameLabel.Size = New System.Drawing.Size(126, 16)
        SQLServiceNameLabel.TabIndex = 59
        SQLServiceNameLabel.Text = "SQLService Name :"
        '
        'SupendSvcStartIfNoSQLLabel
        '
        SupendSvcStartIfNoSQLLabel.AutoSize = True
        SupendSvcStartIfNoSQLLabel.BackColor = System.Drawing.Color.Transparent
        SupendSvcStartIfNoSQLLabel.Location = New System.Drawing.Point(509, 368)
        SupendSvcStartIfNoSQLLabel.Name = "SupendSvcStartIfNoSQLLabel"
        SupendSvcStartIfNoSQLLabel.Size = New System.Drawing.Size(292, 16)
        SupendSvcStartIfNoSQLLabel.TabIndex = 64
        SupendSvcStartIfNoSQLLabel.Text = "Supend Service On Start Up If SQL Not Running:"
        AddHandler SupendSvcStartIfNoSQLLabel.Click, AddressOf Me.SupendSvcStartIfNoSQLLabel_Click
        '
        'SiteNameLabel
        '
        SiteNameLabel.AutoSize = True
        SiteNameLabel.BackColor = System.Drawing.Color.Transparent
        SiteNameLabel.Location = New System.Drawing.Point(538, 540)
        SiteNameLabel.Name = "SiteNameLabel"
        SiteNameLabel.Size = New System.Drawing.Size(74, 16)
        SiteNameLabel.TabIndex = 69
        SiteNameLabel.Text = "Site Name:"
        '
        'ClientUpdateFilePathLabel
        '
        ClientUpdateFilePathLabel.AutoSize = True
        ClientUpdateFilePathLabel.BackColor = System.Drawing.Color.Transparent
        ClientUpdateFilePathLabel.Location = New System.Drawing.Point(27, 500)
        ClientUpdateFilePathLabel.Name = "ClientUpdateFilePathLabel"
        ClientUpdateFilePathLabel.Size = New System.Drawing.Size(156, 16)
        ClientUpdateFilePathLabel.TabIndex = 74
        ClientUpdateFilePathLabel.Text = "SelbeNor Root  Directory:"
        '
        'SoftwareRegistrationEmailLabel
        '
        SoftwareRegistrationEmailLabel.AutoSize = True
        SoftwareRegistrationEmailLabel.BackColor = System.Drawing.Color.Transparent
        SoftwareRegistrationEmailLabel.Location = New System.Drawing.Point(538, 587)
        SoftwareRegistrationEmailLabel.Name = "SoftwareRegistrationEmailLabel"
        SoftwareRegistrationEmailLabel.Size = New System.Drawing.Size(175, 16)
        SoftwareRegistrationEmailLabel.TabIndex = 79
        SoftwareRegistrationEmailLabel.Text = "Software Registration Email:"
        '
        'MaXSensorDataSizeLabel
        '
        MaXSensorDataSizeLabel.AutoSize = True
        MaXSensorDataSizeLabel.BackColor = System.Drawing.Color.Transparent
        MaXSensorDataSizeLabel.Location = New System.Drawing.Point(509, 295)
        MaXSensorDataSizeLabel.Name = "MaXSensorDataSizeLabel"
        MaXSensorDataSizeLabel.Size = New System.Drawing.Size(185, 16)
        MaXSensorDataSizeLabel.TabIndex = 84
        MaXSensorDataSizeLabel.Text = "Max Sensor Data Table Size :"
        '
        'DatabaseTextBox
        '
        Me.DatabaseTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "Database", True))
        Me.DatabaseTextBox.Location = New System.Drawing.Point(239, 79)
        Me.DatabaseTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.DatabaseTextBox.Name = "DatabaseTextBox"
        Me.DatabaseTextBox.Size = New System.Drawing.Size(208, 22)
        Me.DatabaseTextBox.TabIndex = 2
        '
        'RegistryBindingSource
        '
        Me.RegistryBindingSource.DataSource = GetType(NMApp.Registry)
        '
        'ArchiveDataBindingSource
        '
        Me.ArchiveDataBindingSource.DataSource = GetType(NMApp.Registry.Archiving)
        '
        'DSNTextBox
        '
        Me.DSNTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "DSN", True))
        Me.DSNTextBox.Location = New System.Drawing.Point(239, 162)
        Me.DSNTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.DSNTextBox.Name = "DSNTextBox"
        Me.DSNTextBox.Size = New System.Drawing.Size(208, 22)
        Me.DSNTextBox.TabIndex = 4
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "Password", True))
        Me.PasswordTextBox.Location = New System.Drawing.Point(239, 245)
        Me.PasswordTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(208, 22)
        Me.PasswordTextBox.TabIndex = 6
        '
        'User_IdTextBox
        '
        Me.User_IdTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "User_Id", True))
        Me.User_IdTextBox.Location = New System.Drawing.Point(239, 202)
        Me.User_IdTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.User_IdTextBox.Name = "User_IdTextBox"
        Me.User_IdTextBox.Size = New System.Drawing.Size(208, 22)
        Me.User_IdTextBox.TabIndex = 10
        '
        'VenueCountTextBox
        '
        Me.VenueCountTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "VenueCount", True))
        Me.VenueCountTextBox.Location = New System.Drawing.Point(239, 331)
        Me.VenueCountTextBox.Name = "VenueCountTextBox"
        Me.VenueCountTextBox.Size = New System.Drawing.Size(208, 22)
        Me.VenueCountTextBox.TabIndex = 15
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.barExit, Me.barLogfile, Me.barDeleteServer, Me.BarApplication, Me.barTestConn, Me.barclientFileUpdate})
        Me.BarManager1.MaxItemId = 8
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barLogfile, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarApplication, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDeleteServer, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barTestConn, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barclientFileUpdate, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.Image = My.Resources.Resources.Sale_Save
        Me.barSave.Name = "barSave"
        '
        'barLogfile
        '
        Me.barLogfile.Caption = "Set Log File Path"
        Me.barLogfile.Id = 2
        Me.barLogfile.ImageOptions.Image = My.Resources.Resources.Folder_Share
        Me.barLogfile.Name = "barLogfile"
        '
        'BarApplication
        '
        Me.BarApplication.Caption = "Set Application Path"
        Me.BarApplication.Id = 5
        Me.BarApplication.ImageOptions.Image = My.Resources.Resources.Folder_Information
        Me.BarApplication.Name = "BarApplication"
        '
        'barDeleteServer
        '
        Me.barDeleteServer.Caption = "Delete Server Name"
        Me.barDeleteServer.Id = 4
        Me.barDeleteServer.ImageOptions.Image = My.Resources.Resources.Invoice_Delete
        Me.barDeleteServer.Name = "barDeleteServer"
        '
        'barTestConn
        '
        Me.barTestConn.Caption = "Test Connection"
        Me.barTestConn.Id = 6
        Me.barTestConn.ImageOptions.Image = My.Resources.Resources.Database_Open
        Me.barTestConn.Name = "barTestConn"
        '
        'barclientFileUpdate
        '
        Me.barclientFileUpdate.Caption = "Set Root Directory"
        Me.barclientFileUpdate.Id = 7
        Me.barclientFileUpdate.ImageOptions.Image = My.Resources.Resources.Folder_Drafts
        Me.barclientFileUpdate.Name = "barclientFileUpdate"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 1
        Me.barExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1195, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 678)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1195, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 631)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1195, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 631)
        '
        'IsMainAppClientCheckBox
        '
        Me.IsMainAppClientCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.IsMainAppClientCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.RegistryBindingSource, "IsMainAppClient", True))
        Me.IsMainAppClientCheckBox.Location = New System.Drawing.Point(239, 380)
        Me.IsMainAppClientCheckBox.Name = "IsMainAppClientCheckBox"
        Me.IsMainAppClientCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.IsMainAppClientCheckBox.TabIndex = 20
        Me.IsMainAppClientCheckBox.UseVisualStyleBackColor = False
        '
        'LogFilePathLabel1
        '
        Me.LogFilePathLabel1.AutoSize = True
        Me.LogFilePathLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LogFilePathLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "LogFilePath", True))
        Me.LogFilePathLabel1.Location = New System.Drawing.Point(236, 423)
        Me.LogFilePathLabel1.Name = "LogFilePathLabel1"
        Me.LogFilePathLabel1.Size = New System.Drawing.Size(49, 16)
        Me.LogFilePathLabel1.TabIndex = 25
        Me.LogFilePathLabel1.Text = "Label1"
        '
        'DebugClientCheckBox
        '
        Me.DebugClientCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.DebugClientCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.RegistryBindingSource, "DebugClient", True))
        Me.DebugClientCheckBox.Location = New System.Drawing.Point(813, 106)
        Me.DebugClientCheckBox.Name = "DebugClientCheckBox"
        Me.DebugClientCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.DebugClientCheckBox.TabIndex = 26
        Me.DebugClientCheckBox.UseVisualStyleBackColor = False
        '
        'DebugServerCheckBox
        '
        Me.DebugServerCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.DebugServerCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.RegistryBindingSource, "DebugServer", True))
        Me.DebugServerCheckBox.Location = New System.Drawing.Point(813, 71)
        Me.DebugServerCheckBox.Name = "DebugServerCheckBox"
        Me.DebugServerCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.DebugServerCheckBox.TabIndex = 27
        Me.DebugServerCheckBox.UseVisualStyleBackColor = False
        '
        'DebugServiceCheckBox
        '
        Me.DebugServiceCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.DebugServiceCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.RegistryBindingSource, "DebugService", True))
        Me.DebugServiceCheckBox.Location = New System.Drawing.Point(813, 146)
        Me.DebugServiceCheckBox.Name = "DebugServiceCheckBox"
        Me.DebugServiceCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.DebugServiceCheckBox.TabIndex = 28
        Me.DebugServiceCheckBox.UseVisualStyleBackColor = False
        '
        'ArchivePeriodMonthsNumericUpDown
        '
        Me.ArchivePeriodMonthsNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ArchiveDataBindingSource, "ArchivePeriodMonths", True))
        Me.ArchivePeriodMonthsNumericUpDown.Location = New System.Drawing.Point(813, 182)
        Me.ArchivePeriodMonthsNumericUpDown.Name = "ArchivePeriodMonthsNumericUpDown"
        Me.ArchivePeriodMonthsNumericUpDown.Size = New System.Drawing.Size(286, 22)
        Me.ArchivePeriodMonthsNumericUpDown.TabIndex = 38
        '
        'ArchivingDatabaseTextBox
        '
        Me.ArchivingDatabaseTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ArchiveDataBindingSource, "ArchivingDatabase", True))
        Me.ArchivingDatabaseTextBox.Location = New System.Drawing.Point(813, 216)
        Me.ArchivingDatabaseTextBox.Name = "ArchivingDatabaseTextBox"
        Me.ArchivingDatabaseTextBox.Size = New System.Drawing.Size(286, 22)
        Me.ArchivingDatabaseTextBox.TabIndex = 39
        '
        'LastArchivedPKNumericUpDown
        '
        Me.LastArchivedPKNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ArchiveDataBindingSource, "LastArchivedPK", True))
        Me.LastArchivedPKNumericUpDown.Location = New System.Drawing.Point(813, 252)
        Me.LastArchivedPKNumericUpDown.Maximum = New Decimal(New Integer() {1874919423, 2328306, 0, 0})
        Me.LastArchivedPKNumericUpDown.Name = "LastArchivedPKNumericUpDown"
        Me.LastArchivedPKNumericUpDown.Size = New System.Drawing.Size(286, 22)
        Me.LastArchivedPKNumericUpDown.TabIndex = 40
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.ServerChooser_ServerIPBindingSource
        Me.GridControl1.Location = New System.Drawing.Point(28, 542)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(501, 104)
        Me.GridControl1.TabIndex = 45
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ServerChooser_ServerIPBindingSource
        '
        Me.ServerChooser_ServerIPBindingSource.DataSource = GetType(NMLogic.ServerChooser.ServerIP)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colsAlias, Me.colAddress, Me.colServer, Me.colIsDefault})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colsAlias
        '
        Me.colsAlias.Caption = "Alias"
        Me.colsAlias.FieldName = "sAlias"
        Me.colsAlias.Name = "colsAlias"
        Me.colsAlias.Visible = True
        Me.colsAlias.VisibleIndex = 0
        '
        'colAddress
        '
        Me.colAddress.FieldName = "Address"
        Me.colAddress.Name = "colAddress"
        Me.colAddress.Visible = True
        Me.colAddress.VisibleIndex = 1
        '
        'colServer
        '
        Me.colServer.Caption = "Server"
        Me.colServer.FieldName = "Server"
        Me.colServer.Name = "colServer"
        Me.colServer.Visible = True
        Me.colServer.VisibleIndex = 2
        '
        'colIsDefault
        '
        Me.colIsDefault.FieldName = "IsDefault"
        Me.colIsDefault.Name = "colIsDefault"
        Me.colIsDefault.Visible = True
        Me.colIsDefault.VisibleIndex = 3
        '
        'StringWrapperBindingSource
        '
        Me.StringWrapperBindingSource.DataSource = Me.RegistryBindingSource
        '
        'AllServerNamesBindingSource
        '
        Me.AllServerNamesBindingSource.DataMember = "AllServerNames"
        Me.AllServerNamesBindingSource.DataSource = Me.RegistryBindingSource
        '
        'ServerNameLabel2
        '
        Me.ServerNameLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ServerNameLabel2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "ServerName", True))
        Me.ServerNameLabel2.Location = New System.Drawing.Point(236, 121)
        Me.ServerNameLabel2.Name = "ServerNameLabel2"
        Me.ServerNameLabel2.Size = New System.Drawing.Size(211, 23)
        Me.ServerNameLabel2.TabIndex = 50
        Me.ServerNameLabel2.Text = "Label1"
        '
        'ApplicationPathLabel1
        '
        Me.ApplicationPathLabel1.AutoSize = True
        Me.ApplicationPathLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationPathLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "ApplicationPath", True))
        Me.ApplicationPathLabel1.Location = New System.Drawing.Point(236, 461)
        Me.ApplicationPathLabel1.Name = "ApplicationPathLabel1"
        Me.ApplicationPathLabel1.Size = New System.Drawing.Size(49, 16)
        Me.ApplicationPathLabel1.TabIndex = 55
        Me.ApplicationPathLabel1.Text = "Label1"
        '
        'SQLServiceNameTextBox
        '
        Me.SQLServiceNameTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "SQLServiceName", True))
        Me.SQLServiceNameTextBox.Location = New System.Drawing.Point(813, 331)
        Me.SQLServiceNameTextBox.Name = "SQLServiceNameTextBox"
        Me.SQLServiceNameTextBox.Size = New System.Drawing.Size(284, 22)
        Me.SQLServiceNameTextBox.TabIndex = 60
        '
        'SupendSvcStartIfNoSQLCheckBox
        '
        Me.SupendSvcStartIfNoSQLCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.SupendSvcStartIfNoSQLCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.RegistryBindingSource, "SupendSvcStartIfNoSQL", True))
        Me.SupendSvcStartIfNoSQLCheckBox.Location = New System.Drawing.Point(813, 365)
        Me.SupendSvcStartIfNoSQLCheckBox.Name = "SupendSvcStartIfNoSQLCheckBox"
        Me.SupendSvcStartIfNoSQLCheckBox.Size = New System.Drawing.Size(74, 24)
        Me.SupendSvcStartIfNoSQLCheckBox.TabIndex = 65
        Me.SupendSvcStartIfNoSQLCheckBox.UseVisualStyleBackColor = False
        '
        'SiteInfoBindingSource
        '
        Me.SiteInfoBindingSource.DataSource = GetType(DAL.OBJ.SiteInfo)
        '
        'SiteNameTextEdit
        '
        Me.SiteNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "SiteName", True))
        Me.SiteNameTextEdit.Location = New System.Drawing.Point(722, 539)
        Me.SiteNameTextEdit.MenuManager = Me.BarManager1
        Me.SiteNameTextEdit.Name = "SiteNameTextEdit"
        Me.SiteNameTextEdit.Size = New System.Drawing.Size(381, 20)
        Me.SiteNameTextEdit.TabIndex = 70
        '
        'ClientUpdateFilePathLabel1
        '
        Me.ClientUpdateFilePathLabel1.AutoSize = True
        Me.ClientUpdateFilePathLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ClientUpdateFilePathLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "SelbeNorRootPath", True))
        Me.ClientUpdateFilePathLabel1.Location = New System.Drawing.Point(236, 500)
        Me.ClientUpdateFilePathLabel1.Name = "ClientUpdateFilePathLabel1"
        Me.ClientUpdateFilePathLabel1.Size = New System.Drawing.Size(49, 16)
        Me.ClientUpdateFilePathLabel1.TabIndex = 75
        Me.ClientUpdateFilePathLabel1.Text = "Label1"
        '
        'SoftwareRegistrationEmailTextBox
        '
        Me.SoftwareRegistrationEmailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "SoftwareRegistrationEmail", True))
        Me.SoftwareRegistrationEmailTextBox.Location = New System.Drawing.Point(722, 584)
        Me.SoftwareRegistrationEmailTextBox.Name = "SoftwareRegistrationEmailTextBox"
        Me.SoftwareRegistrationEmailTextBox.Size = New System.Drawing.Size(381, 22)
        Me.SoftwareRegistrationEmailTextBox.TabIndex = 80
        '
        'MaXSensorDataSizeNumericUpDown
        '
        Me.MaXSensorDataSizeNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ArchiveDataBindingSource, "MaxSensorDataSize", True))
        Me.MaXSensorDataSizeNumericUpDown.Location = New System.Drawing.Point(813, 289)
        Me.MaXSensorDataSizeNumericUpDown.Maximum = New Decimal(New Integer() {1215752191, 23, 0, 0})
        Me.MaXSensorDataSizeNumericUpDown.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.MaXSensorDataSizeNumericUpDown.Name = "MaXSensorDataSizeNumericUpDown"
        Me.MaXSensorDataSizeNumericUpDown.Size = New System.Drawing.Size(284, 22)
        Me.MaXSensorDataSizeNumericUpDown.TabIndex = 85
        Me.MaXSensorDataSizeNumericUpDown.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1195, 678)
        Me.Controls.Add(MaXSensorDataSizeLabel)
        Me.Controls.Add(Me.MaXSensorDataSizeNumericUpDown)
        Me.Controls.Add(SoftwareRegistrationEmailLabel)
        Me.Controls.Add(Me.SoftwareRegistrationEmailTextBox)
        Me.Controls.Add(ClientUpdateFilePathLabel)
        Me.Controls.Add(Me.ClientUpdateFilePathLabel1)
        Me.Controls.Add(SiteNameLabel)
        Me.Controls.Add(Me.SiteNameTextEdit)
        Me.Controls.Add(SupendSvcStartIfNoSQLLabel)
        Me.Controls.Add(Me.SupendSvcStartIfNoSQLCheckBox)
        Me.Controls.Add(SQLServiceNameLabel)
        Me.Controls.Add(Me.SQLServiceNameTextBox)
        Me.Controls.Add(ApplicationPathLabel)
        Me.Controls.Add(Me.ApplicationPathLabel1)
        Me.Controls.Add(ServerNameLabel1)
        Me.Controls.Add(Me.ServerNameLabel2)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(LastArchivedPKLabel)
        Me.Controls.Add(Me.LastArchivedPKNumericUpDown)
        Me.Controls.Add(ArchivingDatabaseLabel)
        Me.Controls.Add(Me.ArchivingDatabaseTextBox)
        Me.Controls.Add(ArchivePeriodMonthsLabel)
        Me.Controls.Add(Me.ArchivePeriodMonthsNumericUpDown)
        Me.Controls.Add(DebugServiceLabel)
        Me.Controls.Add(Me.DebugServiceCheckBox)
        Me.Controls.Add(DebugServerLabel)
        Me.Controls.Add(Me.DebugServerCheckBox)
        Me.Controls.Add(DebugClientLabel)
        Me.Controls.Add(Me.DebugClientCheckBox)
        Me.Controls.Add(LogFilePathLabel)
        Me.Controls.Add(Me.LogFilePathLabel1)
        Me.Controls.Add(IsMainAppClientLabel)
        Me.Controls.Add(Me.IsMainAppClientCheckBox)
        Me.Controls.Add(VenueCountLabel)
        Me.Controls.Add(Me.VenueCountTextBox)
        Me.Controls.Add(User_IdLabel)
        Me.Controls.Add(Me.User_IdTextBox)
        Me.Controls.Add(PasswordLabel)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(DSNLabel)
        Me.Controls.Add(Me.DSNTextBox)
        Me.Controls.Add(DatabaseLabel)
        Me.Controls.Add(Me.DatabaseTextBox)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        CType(Me.RegistryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArchivePeriodMonthsNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastArchivedPKNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerChooser_ServerIPBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AllServerNamesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SiteInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SiteNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaXSensorDataSizeNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RegistryBindingSource As BindingSource
    ' The registry's archive settings (Registry.ArchiveData): Mono binds no "ArchiveData.X" path.
    Friend WithEvents ArchiveDataBindingSource As BindingSource
    Friend WithEvents DatabaseTextBox As TextBox
    Friend WithEvents DSNTextBox As TextBox
    Friend WithEvents PasswordTextBox As TextBox
    Friend WithEvents User_IdTextBox As TextBox
    Friend WithEvents VenueCountTextBox As TextBox
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IsMainAppClientCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LogFilePathLabel1 As System.Windows.Forms.Label
    Friend WithEvents DebugServiceCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DebugServerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DebugClientCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents barLogfile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LastArchivedPKNumericUpDown As NumericUpDown
    Friend WithEvents ArchivingDatabaseTextBox As TextBox
    Friend WithEvents ArchivePeriodMonthsNumericUpDown As NumericUpDown
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents StringWrapperBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents barDeleteServer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AllServerNamesBindingSource As BindingSource
    Friend WithEvents ServerNameLabel2 As Label
    Friend WithEvents ServerChooser_ServerIPBindingSource As BindingSource
    Friend WithEvents colServer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colsAlias As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarApplication As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ApplicationPathLabel1 As Label
    Friend WithEvents colIsDefault As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SQLServiceNameTextBox As TextBox
    Friend WithEvents SupendSvcStartIfNoSQLCheckBox As CheckBox
    Friend WithEvents barTestConn As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SiteNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SiteInfoBindingSource As BindingSource
    Friend WithEvents barclientFileUpdate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ClientUpdateFilePathLabel1 As Label
    Friend WithEvents SoftwareRegistrationEmailTextBox As TextBox
    Friend WithEvents MaXSensorDataSizeNumericUpDown As NumericUpDown
End Class
