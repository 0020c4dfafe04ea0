<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFrontOfficeSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barLogfile = New DevExpress.XtraBars.BarButtonItem()
        Me.BarApplication = New DevExpress.XtraBars.BarButtonItem()
        Me.barclientFileUpdate = New DevExpress.XtraBars.BarButtonItem()
        Me.barTestConn = New DevExpress.XtraBars.BarButtonItem()
        Me.barDeleteServer = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RegistryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AllServerNamesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ServerChooser_ServerIPBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.ClientUpdateFilePathLabel1 = New System.Windows.Forms.Label()
        Me.ApplicationPathLabel1 = New System.Windows.Forms.Label()
        Me.LogFilePathLabel1 = New System.Windows.Forms.Label()
        Me.DatabaseTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ServerNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.User_IdTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DebugClientCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.AutoClientScreenCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDatabase = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForServerName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUser_Id = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDebugClient = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemFormLogfilePath = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForApplicationPath = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAutoClientScreen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colsAlias = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colServer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsDefault = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegistryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AllServerNamesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerChooser_ServerIPBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.User_IdTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DebugClientCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoClientScreenCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForServerName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUser_Id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDebugClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemFormLogfilePath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForApplicationPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAutoClientScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barLogfile, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarApplication, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barclientFileUpdate, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barTestConn, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDeleteServer, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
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
        'barclientFileUpdate
        '
        Me.barclientFileUpdate.Caption = "Set Root Directory"
        Me.barclientFileUpdate.Id = 7
        Me.barclientFileUpdate.ImageOptions.Image = My.Resources.Resources.Folder_Drafts
        Me.barclientFileUpdate.Name = "barclientFileUpdate"
        '
        'barTestConn
        '
        Me.barTestConn.Caption = "Test Connection"
        Me.barTestConn.Id = 6
        Me.barTestConn.ImageOptions.Image = My.Resources.Resources.Database_Open
        Me.barTestConn.Name = "barTestConn"
        '
        'barDeleteServer
        '
        Me.barDeleteServer.Caption = "Delete Server Name"
        Me.barDeleteServer.Id = 4
        Me.barDeleteServer.ImageOptions.Image = My.Resources.Resources.Invoice_Delete
        Me.barDeleteServer.Name = "barDeleteServer"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(1157, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 614)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1157, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 574)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1157, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 574)
        '
        'RegistryBindingSource
        '
        Me.RegistryBindingSource.DataSource = GetType(NMApp.ClientRegistry)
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
        'ServerChooser_ServerIPBindingSource
        '
        Me.ServerChooser_ServerIPBindingSource.DataSource = GetType(NMLogic.ServerChooser.ServerIP)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.ClientUpdateFilePathLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.ApplicationPathLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.LogFilePathLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.DatabaseTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PasswordTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ServerNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.User_IdTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DebugClientCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AutoClientScreenCheckEdit)
        Me.DataLayoutControl1.DataSource = Me.RegistryBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(26, 67)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(556, 510)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'ClientUpdateFilePathLabel1
        '
        Me.ClientUpdateFilePathLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ClientUpdateFilePathLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "SelbeNorRootPath", True))
        Me.ClientUpdateFilePathLabel1.Location = New System.Drawing.Point(131, 425)
        Me.ClientUpdateFilePathLabel1.Name = "ClientUpdateFilePathLabel1"
        Me.ClientUpdateFilePathLabel1.Size = New System.Drawing.Size(400, 20)
        Me.ClientUpdateFilePathLabel1.TabIndex = 78
        Me.ClientUpdateFilePathLabel1.Text = "Label1"
        Me.ClientUpdateFilePathLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ApplicationPathLabel1
        '
        Me.ApplicationPathLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationPathLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "ApplicationPath", True))
        Me.ApplicationPathLabel1.Location = New System.Drawing.Point(131, 375)
        Me.ApplicationPathLabel1.Name = "ApplicationPathLabel1"
        Me.ApplicationPathLabel1.Size = New System.Drawing.Size(400, 20)
        Me.ApplicationPathLabel1.TabIndex = 77
        Me.ApplicationPathLabel1.Text = "Label1"
        Me.ApplicationPathLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LogFilePathLabel1
        '
        Me.LogFilePathLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LogFilePathLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "LogFilePath", True))
        Me.LogFilePathLabel1.Location = New System.Drawing.Point(131, 275)
        Me.LogFilePathLabel1.Name = "LogFilePathLabel1"
        Me.LogFilePathLabel1.Size = New System.Drawing.Size(400, 70)
        Me.LogFilePathLabel1.TabIndex = 76
        Me.LogFilePathLabel1.Text = "Label1"
        Me.LogFilePathLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatabaseTextEdit
        '
        Me.DatabaseTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "Database", True))
        Me.DatabaseTextEdit.Location = New System.Drawing.Point(131, 25)
        Me.DatabaseTextEdit.MenuManager = Me.BarManager1
        Me.DatabaseTextEdit.Name = "DatabaseTextEdit"
        Me.DatabaseTextEdit.Size = New System.Drawing.Size(400, 20)
        Me.DatabaseTextEdit.StyleController = Me.DataLayoutControl1
        Me.DatabaseTextEdit.TabIndex = 4
        '
        'PasswordTextEdit
        '
        Me.PasswordTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "PasswordV8", True))
        Me.PasswordTextEdit.Location = New System.Drawing.Point(131, 75)
        Me.PasswordTextEdit.MenuManager = Me.BarManager1
        Me.PasswordTextEdit.Name = "PasswordTextEdit"
        Me.PasswordTextEdit.Size = New System.Drawing.Size(400, 20)
        Me.PasswordTextEdit.StyleController = Me.DataLayoutControl1
        Me.PasswordTextEdit.TabIndex = 5
        '
        'ServerNameTextEdit
        '
        Me.ServerNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "ServerName", True))
        Me.ServerNameTextEdit.Enabled = False
        Me.ServerNameTextEdit.Location = New System.Drawing.Point(131, 125)
        Me.ServerNameTextEdit.MenuManager = Me.BarManager1
        Me.ServerNameTextEdit.Name = "ServerNameTextEdit"
        Me.ServerNameTextEdit.Size = New System.Drawing.Size(400, 20)
        Me.ServerNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ServerNameTextEdit.TabIndex = 6
        '
        'User_IdTextEdit
        '
        Me.User_IdTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "User_Id", True))
        Me.User_IdTextEdit.Location = New System.Drawing.Point(131, 175)
        Me.User_IdTextEdit.MenuManager = Me.BarManager1
        Me.User_IdTextEdit.Name = "User_IdTextEdit"
        Me.User_IdTextEdit.Size = New System.Drawing.Size(400, 20)
        Me.User_IdTextEdit.StyleController = Me.DataLayoutControl1
        Me.User_IdTextEdit.TabIndex = 7
        '
        'DebugClientCheckEdit
        '
        Me.DebugClientCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "DebugClient", True))
        Me.DebugClientCheckEdit.Location = New System.Drawing.Point(131, 225)
        Me.DebugClientCheckEdit.MenuManager = Me.BarManager1
        Me.DebugClientCheckEdit.Name = "DebugClientCheckEdit"
        Me.DebugClientCheckEdit.Properties.Caption = ""
        Me.DebugClientCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.DebugClientCheckEdit.Size = New System.Drawing.Size(400, 20)
        Me.DebugClientCheckEdit.StyleController = Me.DataLayoutControl1
        Me.DebugClientCheckEdit.TabIndex = 9
        '
        'AutoClientScreenCheckEdit
        '
        Me.AutoClientScreenCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "AutoClientScreen", True))
        Me.AutoClientScreenCheckEdit.Location = New System.Drawing.Point(126, 470)
        Me.AutoClientScreenCheckEdit.MenuManager = Me.BarManager1
        Me.AutoClientScreenCheckEdit.Name = "AutoClientScreenCheckEdit"
        Me.AutoClientScreenCheckEdit.Properties.Caption = ""
        Me.AutoClientScreenCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.AutoClientScreenCheckEdit.Size = New System.Drawing.Size(410, 20)
        Me.AutoClientScreenCheckEdit.StyleController = Me.DataLayoutControl1
        Me.AutoClientScreenCheckEdit.TabIndex = 79
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(556, 510)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDatabase, Me.ItemForPassword, Me.ItemForServerName, Me.ItemForUser_Id, Me.ItemForDebugClient, Me.ItemFormLogfilePath, Me.ItemForApplicationPath, Me.LayoutControlItem1, Me.ItemForAutoClientScreen})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(536, 490)
        '
        'ItemForDatabase
        '
        Me.ItemForDatabase.Control = Me.DatabaseTextEdit
        Me.ItemForDatabase.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDatabase.Name = "ItemForDatabase"
        Me.ItemForDatabase.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDatabase.Size = New System.Drawing.Size(536, 50)
        Me.ItemForDatabase.Text = "Database"
        Me.ItemForDatabase.TextSize = New System.Drawing.Size(94, 13)
        '
        'ItemForPassword
        '
        Me.ItemForPassword.Control = Me.PasswordTextEdit
        Me.ItemForPassword.Location = New System.Drawing.Point(0, 50)
        Me.ItemForPassword.Name = "ItemForPassword"
        Me.ItemForPassword.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForPassword.Size = New System.Drawing.Size(536, 50)
        Me.ItemForPassword.Text = "Password"
        Me.ItemForPassword.TextSize = New System.Drawing.Size(94, 13)
        '
        'ItemForServerName
        '
        Me.ItemForServerName.Control = Me.ServerNameTextEdit
        Me.ItemForServerName.Location = New System.Drawing.Point(0, 100)
        Me.ItemForServerName.Name = "ItemForServerName"
        Me.ItemForServerName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForServerName.Size = New System.Drawing.Size(536, 50)
        Me.ItemForServerName.Text = "Server Name"
        Me.ItemForServerName.TextSize = New System.Drawing.Size(94, 13)
        '
        'ItemForUser_Id
        '
        Me.ItemForUser_Id.Control = Me.User_IdTextEdit
        Me.ItemForUser_Id.Location = New System.Drawing.Point(0, 150)
        Me.ItemForUser_Id.Name = "ItemForUser_Id"
        Me.ItemForUser_Id.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForUser_Id.Size = New System.Drawing.Size(536, 50)
        Me.ItemForUser_Id.Text = "User_Id"
        Me.ItemForUser_Id.TextSize = New System.Drawing.Size(94, 13)
        '
        'ItemForDebugClient
        '
        Me.ItemForDebugClient.Control = Me.DebugClientCheckEdit
        Me.ItemForDebugClient.Location = New System.Drawing.Point(0, 200)
        Me.ItemForDebugClient.Name = "ItemForDebugClient"
        Me.ItemForDebugClient.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDebugClient.Size = New System.Drawing.Size(536, 50)
        Me.ItemForDebugClient.Text = "Debug Client"
        Me.ItemForDebugClient.TextSize = New System.Drawing.Size(94, 13)
        '
        'ItemFormLogfilePath
        '
        Me.ItemFormLogfilePath.Control = Me.LogFilePathLabel1
        Me.ItemFormLogfilePath.Location = New System.Drawing.Point(0, 250)
        Me.ItemFormLogfilePath.Name = "ItemFormLogfilePath"
        Me.ItemFormLogfilePath.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemFormLogfilePath.Size = New System.Drawing.Size(536, 100)
        Me.ItemFormLogfilePath.Text = "Log File Path"
        Me.ItemFormLogfilePath.TextLocation = DevExpress.Utils.Locations.Top
        Me.ItemFormLogfilePath.TextSize = New System.Drawing.Size(94, 13)
        '
        'ItemForApplicationPath
        '
        Me.ItemForApplicationPath.Control = Me.ApplicationPathLabel1
        Me.ItemForApplicationPath.Location = New System.Drawing.Point(0, 350)
        Me.ItemForApplicationPath.Name = "ItemForApplicationPath"
        Me.ItemForApplicationPath.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForApplicationPath.Size = New System.Drawing.Size(536, 50)
        Me.ItemForApplicationPath.Text = "Application Path"
        Me.ItemForApplicationPath.TextSize = New System.Drawing.Size(94, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.ClientUpdateFilePathLabel1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 400)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(536, 50)
        Me.LayoutControlItem1.Text = "SelbeNor Root Path"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(94, 13)
        '
        'ItemForAutoClientScreen
        '
        Me.ItemForAutoClientScreen.Control = Me.AutoClientScreenCheckEdit
        Me.ItemForAutoClientScreen.Location = New System.Drawing.Point(0, 450)
        Me.ItemForAutoClientScreen.Name = "ItemForAutoClientScreen"
        Me.ItemForAutoClientScreen.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAutoClientScreen.Size = New System.Drawing.Size(536, 40)
        Me.ItemForAutoClientScreen.Text = "Auto Client Screen"
        Me.ItemForAutoClientScreen.TextSize = New System.Drawing.Size(94, 13)
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.ServerChooser_ServerIPBindingSource
        Me.GridControl1.Location = New System.Drawing.Point(599, 81)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(501, 104)
        Me.GridControl1.TabIndex = 46
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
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
        'frmFrontOfficeSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1157, 614)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "frmFrontOfficeSettings"
        Me.Text = "Front Office Client Settings"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegistryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AllServerNamesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerChooser_ServerIPBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.User_IdTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DebugClientCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoClientScreenCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForServerName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUser_Id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDebugClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemFormLogfilePath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForApplicationPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAutoClientScreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barLogfile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarApplication As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDeleteServer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barTestConn As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barclientFileUpdate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RegistryBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents StringWrapperBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AllServerNamesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ServerChooser_ServerIPBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents DatabaseTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ServerNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents User_IdTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DebugClientCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForDatabase As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForServerName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUser_Id As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDebugClient As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ClientUpdateFilePathLabel1 As System.Windows.Forms.Label
    Friend WithEvents ApplicationPathLabel1 As System.Windows.Forms.Label
    Friend WithEvents LogFilePathLabel1 As System.Windows.Forms.Label
    Friend WithEvents ItemFormLogfilePath As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForApplicationPath As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colsAlias As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colServer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsDefault As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AutoClientScreenCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForAutoClientScreen As DevExpress.XtraLayout.LayoutControlItem
End Class
