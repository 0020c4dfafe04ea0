<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDataBaseConnection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataBaseConnection))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barSetFileDSN = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.DBSourceConnectionBindingSource = New System.Windows.Forms.BindingSource()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DBConnectionTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.UsernameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DSNTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ServerNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DBNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TimeOutMSSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.TargetTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ViewSPNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LastUploadIdSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.IsFileDSNCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemForTarget = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDBConnectionType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUsername = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDSN = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForServerName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDBName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForViewSPName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLastUploadId = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsFileDSN = New DevExpress.XtraLayout.LayoutControlItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBSourceConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DBConnectionTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UsernameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSNTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewSPNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastUploadIdSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsFileDSNCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDBConnectionType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUsername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForServerName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDBName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForViewSPName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLastUploadId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsFileDSN, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.BarExit, Me.barSetFileDSN})
        Me.BarManager1.MaxItemId = 3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {
            New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSetFileDSN, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Save1
        Me.barSave.Name = "barSave"
        '
        'barSetFileDSN
        '
        Me.barSetFileDSN.Caption = "Set FileDSN"
        Me.barSetFileDSN.Id = 2
        Me.barSetFileDSN.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.NEW_FILES
        Me.barSetFileDSN.Name = "barSetFileDSN"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 1
        Me.BarExit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(700, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 635)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(700, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 596)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(700, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 596)
        '
        'DBSourceConnectionBindingSource
        '
        Me.DBSourceConnectionBindingSource.DataSource = GetType(DAL.OBJ.DBSourceConnection)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.DBConnectionTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.UsernameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PasswordTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DSNTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ServerNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DBNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeOutMSSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TargetTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ViewSPNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LastUploadIdSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsFileDSNCheckEdit)
        Me.DataLayoutControl1.DataSource = Me.DBSourceConnectionBindingSource
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForTarget})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(31, 58)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(646, 552)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'DBConnectionTypeLookUpEdit
        '
        Me.DBConnectionTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "DBConnectionType", True))
        Me.DBConnectionTypeLookUpEdit.Location = New System.Drawing.Point(202, 108)
        Me.DBConnectionTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.DBConnectionTypeLookUpEdit.Name = "DBConnectionTypeLookUpEdit"
        Me.DBConnectionTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DBConnectionTypeLookUpEdit.Size = New System.Drawing.Size(424, 20)
        Me.DBConnectionTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.DBConnectionTypeLookUpEdit.TabIndex = 4
        '
        'UsernameTextEdit
        '
        Me.UsernameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "Username", True))
        Me.UsernameTextEdit.Location = New System.Drawing.Point(202, 148)
        Me.UsernameTextEdit.MenuManager = Me.BarManager1
        Me.UsernameTextEdit.Name = "UsernameTextEdit"
        Me.UsernameTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.UsernameTextEdit.StyleController = Me.DataLayoutControl1
        Me.UsernameTextEdit.TabIndex = 5
        '
        'PasswordTextEdit
        '
        Me.PasswordTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "Password", True))
        Me.PasswordTextEdit.Location = New System.Drawing.Point(202, 188)
        Me.PasswordTextEdit.MenuManager = Me.BarManager1
        Me.PasswordTextEdit.Name = "PasswordTextEdit"
        Me.PasswordTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.PasswordTextEdit.StyleController = Me.DataLayoutControl1
        Me.PasswordTextEdit.TabIndex = 6
        '
        'DSNTextEdit
        '
        Me.DSNTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "DSN", True))
        Me.DSNTextEdit.Location = New System.Drawing.Point(202, 267)
        Me.DSNTextEdit.MenuManager = Me.BarManager1
        Me.DSNTextEdit.Name = "DSNTextEdit"
        Me.DSNTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.DSNTextEdit.StyleController = Me.DataLayoutControl1
        Me.DSNTextEdit.TabIndex = 7
        '
        'ServerNameTextEdit
        '
        Me.ServerNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "ServerName", True))
        Me.ServerNameTextEdit.Location = New System.Drawing.Point(202, 307)
        Me.ServerNameTextEdit.MenuManager = Me.BarManager1
        Me.ServerNameTextEdit.Name = "ServerNameTextEdit"
        Me.ServerNameTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.ServerNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ServerNameTextEdit.TabIndex = 9
        '
        'DBNameTextEdit
        '
        Me.DBNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "DBName", True))
        Me.DBNameTextEdit.Location = New System.Drawing.Point(202, 347)
        Me.DBNameTextEdit.MenuManager = Me.BarManager1
        Me.DBNameTextEdit.Name = "DBNameTextEdit"
        Me.DBNameTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.DBNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DBNameTextEdit.TabIndex = 10
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(204, 22)
        Me.DeviceNameTextEdit.MenuManager = Me.BarManager1
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(420, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 11
        '
        'TimeOutMSSpinEdit
        '
        Me.TimeOutMSSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "TimeOutMS", True))
        Me.TimeOutMSSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TimeOutMSSpinEdit.Location = New System.Drawing.Point(204, 66)
        Me.TimeOutMSSpinEdit.MenuManager = Me.BarManager1
        Me.TimeOutMSSpinEdit.Name = "TimeOutMSSpinEdit"
        Me.TimeOutMSSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeOutMSSpinEdit.Size = New System.Drawing.Size(420, 20)
        Me.TimeOutMSSpinEdit.StyleController = Me.DataLayoutControl1
        Me.TimeOutMSSpinEdit.TabIndex = 12
        '
        'TargetTextEdit
        '
        Me.TargetTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "Target", True))
        Me.TargetTextEdit.Location = New System.Drawing.Point(139, 108)
        Me.TargetTextEdit.MenuManager = Me.BarManager1
        Me.TargetTextEdit.Name = "TargetTextEdit"
        Me.TargetTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TargetTextEdit.Properties.NullText = ""
        Me.TargetTextEdit.Size = New System.Drawing.Size(397, 20)
        Me.TargetTextEdit.StyleController = Me.DataLayoutControl1
        Me.TargetTextEdit.TabIndex = 13
        '
        'ViewSPNameTextEdit
        '
        Me.ViewSPNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "ViewSPName", True))
        Me.ViewSPNameTextEdit.Location = New System.Drawing.Point(204, 389)
        Me.ViewSPNameTextEdit.MenuManager = Me.BarManager1
        Me.ViewSPNameTextEdit.Name = "ViewSPNameTextEdit"
        Me.ViewSPNameTextEdit.Size = New System.Drawing.Size(420, 20)
        Me.ViewSPNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ViewSPNameTextEdit.TabIndex = 14
        '
        'LastUploadIdSpinEdit
        '
        Me.LastUploadIdSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "LastUploadId", True))
        Me.LastUploadIdSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.LastUploadIdSpinEdit.Location = New System.Drawing.Point(204, 433)
        Me.LastUploadIdSpinEdit.MenuManager = Me.BarManager1
        Me.LastUploadIdSpinEdit.Name = "LastUploadIdSpinEdit"
        Me.LastUploadIdSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LastUploadIdSpinEdit.Size = New System.Drawing.Size(420, 20)
        Me.LastUploadIdSpinEdit.StyleController = Me.DataLayoutControl1
        Me.LastUploadIdSpinEdit.TabIndex = 15
        '
        'IsFileDSNCheckEdit
        '
        Me.IsFileDSNCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.DBSourceConnectionBindingSource, "IsFileDSN", True))
        Me.IsFileDSNCheckEdit.Location = New System.Drawing.Point(202, 228)
        Me.IsFileDSNCheckEdit.MenuManager = Me.BarManager1
        Me.IsFileDSNCheckEdit.Name = "IsFileDSNCheckEdit"
        Me.IsFileDSNCheckEdit.Properties.Caption = ""
        Me.IsFileDSNCheckEdit.Size = New System.Drawing.Size(424, 19)
        Me.IsFileDSNCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsFileDSNCheckEdit.TabIndex = 18
        '
        'ItemForTarget
        '
        Me.ItemForTarget.Control = Me.TargetTextEdit
        Me.ItemForTarget.CustomizationFormText = "Target"
        Me.ItemForTarget.Location = New System.Drawing.Point(0, 88)
        Me.ItemForTarget.Name = "ItemForTarget"
        Me.ItemForTarget.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForTarget.Size = New System.Drawing.Size(536, 40)
        Me.ItemForTarget.Text = "Target"
        Me.ItemForTarget.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 30
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(646, 552)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDBConnectionType, Me.ItemForUsername, Me.ItemForPassword, Me.ItemForDSN, Me.ItemForServerName, Me.ItemForDBName, Me.ItemForDeviceName, Me.ItemForTimeOutMS, Me.ItemForViewSPName, Me.ItemForLastUploadId, Me.ItemForIsFileDSN})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(626, 532)
        '
        'ItemForDBConnectionType
        '
        Me.ItemForDBConnectionType.Control = Me.DBConnectionTypeLookUpEdit
        Me.ItemForDBConnectionType.CustomizationFormText = "Connection Type"
        Me.ItemForDBConnectionType.Location = New System.Drawing.Point(0, 88)
        Me.ItemForDBConnectionType.Name = "ItemForDBConnectionType"
        Me.ItemForDBConnectionType.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDBConnectionType.Size = New System.Drawing.Size(626, 40)
        Me.ItemForDBConnectionType.Text = "Connection Type"
        Me.ItemForDBConnectionType.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForUsername
        '
        Me.ItemForUsername.Control = Me.UsernameTextEdit
        Me.ItemForUsername.CustomizationFormText = "Username"
        Me.ItemForUsername.Location = New System.Drawing.Point(0, 128)
        Me.ItemForUsername.Name = "ItemForUsername"
        Me.ItemForUsername.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForUsername.Size = New System.Drawing.Size(626, 40)
        Me.ItemForUsername.Text = "Username"
        Me.ItemForUsername.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForPassword
        '
        Me.ItemForPassword.Control = Me.PasswordTextEdit
        Me.ItemForPassword.CustomizationFormText = "Password"
        Me.ItemForPassword.Location = New System.Drawing.Point(0, 168)
        Me.ItemForPassword.Name = "ItemForPassword"
        Me.ItemForPassword.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForPassword.Size = New System.Drawing.Size(626, 40)
        Me.ItemForPassword.Text = "Password"
        Me.ItemForPassword.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForDSN
        '
        Me.ItemForDSN.Control = Me.DSNTextEdit
        Me.ItemForDSN.CustomizationFormText = "DSN"
        Me.ItemForDSN.Location = New System.Drawing.Point(0, 247)
        Me.ItemForDSN.Name = "ItemForDSN"
        Me.ItemForDSN.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDSN.Size = New System.Drawing.Size(626, 40)
        Me.ItemForDSN.Text = "DSN"
        Me.ItemForDSN.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForServerName
        '
        Me.ItemForServerName.Control = Me.ServerNameTextEdit
        Me.ItemForServerName.CustomizationFormText = "Server Name"
        Me.ItemForServerName.Location = New System.Drawing.Point(0, 287)
        Me.ItemForServerName.Name = "ItemForServerName"
        Me.ItemForServerName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForServerName.Size = New System.Drawing.Size(626, 40)
        Me.ItemForServerName.Text = "Server Name"
        Me.ItemForServerName.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForDBName
        '
        Me.ItemForDBName.Control = Me.DBNameTextEdit
        Me.ItemForDBName.CustomizationFormText = "Database"
        Me.ItemForDBName.Location = New System.Drawing.Point(0, 327)
        Me.ItemForDBName.Name = "ItemForDBName"
        Me.ItemForDBName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDBName.Size = New System.Drawing.Size(626, 40)
        Me.ItemForDBName.Text = "Database"
        Me.ItemForDBName.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.CustomizationFormText = "Connection Name"
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Size = New System.Drawing.Size(626, 44)
        Me.ItemForDeviceName.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDeviceName.Text = "Connection Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForTimeOutMS
        '
        Me.ItemForTimeOutMS.Control = Me.TimeOutMSSpinEdit
        Me.ItemForTimeOutMS.CustomizationFormText = "Time Out Milliseconds"
        Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 44)
        Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
        Me.ItemForTimeOutMS.Size = New System.Drawing.Size(626, 44)
        Me.ItemForTimeOutMS.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForTimeOutMS.Text = "Time Out Milliseconds"
        Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForViewSPName
        '
        Me.ItemForViewSPName.Control = Me.ViewSPNameTextEdit
        Me.ItemForViewSPName.CustomizationFormText = "View SP Name"
        Me.ItemForViewSPName.Location = New System.Drawing.Point(0, 367)
        Me.ItemForViewSPName.Name = "ItemForViewSPName"
        Me.ItemForViewSPName.Size = New System.Drawing.Size(626, 44)
        Me.ItemForViewSPName.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForViewSPName.Text = "View or Stored Procedure Name"
        Me.ItemForViewSPName.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForLastUploadId
        '
        Me.ItemForLastUploadId.Control = Me.LastUploadIdSpinEdit
        Me.ItemForLastUploadId.CustomizationFormText = "Last Upload Id"
        Me.ItemForLastUploadId.Location = New System.Drawing.Point(0, 411)
        Me.ItemForLastUploadId.Name = "ItemForLastUploadId"
        Me.ItemForLastUploadId.Size = New System.Drawing.Size(626, 121)
        Me.ItemForLastUploadId.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForLastUploadId.Text = "Last Upload Id"
        Me.ItemForLastUploadId.TextSize = New System.Drawing.Size(152, 13)
        '
        'ItemForIsFileDSN
        '
        Me.ItemForIsFileDSN.Control = Me.IsFileDSNCheckEdit
        Me.ItemForIsFileDSN.CustomizationFormText = "Is File DSN"
        Me.ItemForIsFileDSN.Location = New System.Drawing.Point(0, 208)
        Me.ItemForIsFileDSN.Name = "ItemForIsFileDSN"
        Me.ItemForIsFileDSN.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIsFileDSN.Size = New System.Drawing.Size(626, 39)
        Me.ItemForIsFileDSN.Text = "Is File DSN"
        Me.ItemForIsFileDSN.TextSize = New System.Drawing.Size(152, 13)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmDataBaseConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(700, 635)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDataBaseConnection"
        Me.Text = "Database Connection"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBSourceConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DBConnectionTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UsernameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSNTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewSPNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastUploadIdSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsFileDSNCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDBConnectionType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUsername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForServerName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDBName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForViewSPName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLastUploadId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsFileDSN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents DBSourceConnectionBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DBConnectionTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents UsernameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DSNTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ServerNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DBNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForDBConnectionType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUsername As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDSN As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForServerName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDBName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TimeOutMSSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeOutMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TargetTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForTarget As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ViewSPNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LastUploadIdSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForViewSPName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLastUploadId As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents IsFileDSNCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForIsFileDSN As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barSetFileDSN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
