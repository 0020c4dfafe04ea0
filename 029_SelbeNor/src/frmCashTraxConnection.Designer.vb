<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCashTraxConnection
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
		Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
		Me.BarNotifications = New DevExpress.XtraBars.BarButtonItem()
		Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
		Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
		Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
		Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
		Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
		Me.TraxconnectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
		Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
		Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
		Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
		Me.ReConnectSecondsTextEdit = New DevExpress.XtraEditors.SpinEdit()
		Me.RegularConnectSecondsTextEdit = New DevExpress.XtraEditors.SpinEdit()
		Me.TimeOutMSTextEdit = New DevExpress.XtraEditors.SpinEdit()
		Me.ListeningPortTextEdit = New DevExpress.XtraEditors.SpinEdit()
		Me.LevelGameNameCustomPartLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
		Me.JackpotCustomPartLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
		Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
		Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
		Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
		Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
		Me.ItemForRegularConnectSeconds = New DevExpress.XtraLayout.LayoutControlItem()
		Me.ItemForReConnectSeconds = New DevExpress.XtraLayout.LayoutControlItem()
		Me.ItemForListeningPort = New DevExpress.XtraLayout.LayoutControlItem()
		Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
		Me.ItemForLevelGameNameCustomPart = New DevExpress.XtraLayout.LayoutControlItem()
		Me.ItemForJackpotCustomPart = New DevExpress.XtraLayout.LayoutControlItem()
		Me.EGMNotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
		Me.MTGMNotifyeventBingingSource = New System.Windows.Forms.BindingSource(Me.components)
		Me.ControllerNotifyeventBingingSource = New System.Windows.Forms.BindingSource(Me.components)
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
		Me.ItemForControllerJackpotNotifyEvent_Parent = New DevExpress.XtraLayout.LayoutControlItem()
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
		Me.ItemForMTGMJackpotNotifyEvent_Parent = New DevExpress.XtraLayout.LayoutControlItem()
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
		Me.ItemForEGMJackpotNotifyEvent_Parent = New DevExpress.XtraLayout.LayoutControlItem()
		CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TraxconnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.DataLayoutControl1.SuspendLayout()
		CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.RegularConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TimeOutMSTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LevelGameNameCustomPartLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.JackpotCustomPartLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForReConnectSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForLevelGameNameCustomPart, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForJackpotCustomPart, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.EGMNotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.MTGMNotifyeventBingingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ControllerNotifyeventBingingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForControllerJackpotNotifyEvent_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForMTGMJackpotNotifyEvent_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemForEGMJackpotNotifyEvent_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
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
		Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.BarExit, Me.BarNotifications})
		Me.BarManager1.MaxItemId = 3
		'
		'Bar1
		'
		Me.Bar1.BarName = "Tools"
		Me.Bar1.DockCol = 0
		Me.Bar1.DockRow = 0
		Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
		Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarNotifications, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
		Me.Bar1.Text = "Tools"
		'
		'BarSave
		'
		Me.BarSave.Caption = "Save"
		Me.BarSave.CausesValidation = True
		Me.BarSave.Id = 0
		Me.BarSave.ImageOptions.Image = My.Resources.Resources.Save1
		Me.BarSave.Name = "BarSave"
		'
		'BarNotifications
		'
		Me.BarNotifications.Caption = "Notifications"
		Me.BarNotifications.Id = 2
		Me.BarNotifications.ImageOptions.Image = My.Resources.Resources.Battery_50
		Me.BarNotifications.Name = "BarNotifications"
		'
		'BarExit
		'
		Me.BarExit.Caption = "Exit"
		Me.BarExit.Id = 1
		Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
		Me.BarExit.Name = "BarExit"
		'
		'barDockControlTop
		'
		Me.barDockControlTop.CausesValidation = False
		Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
		Me.barDockControlTop.Manager = Me.BarManager1
		Me.barDockControlTop.Size = New System.Drawing.Size(696, 40)
		'
		'barDockControlBottom
		'
		Me.barDockControlBottom.CausesValidation = False
		Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.barDockControlBottom.Location = New System.Drawing.Point(0, 675)
		Me.barDockControlBottom.Manager = Me.BarManager1
		Me.barDockControlBottom.Size = New System.Drawing.Size(696, 0)
		'
		'barDockControlLeft
		'
		Me.barDockControlLeft.CausesValidation = False
		Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
		Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
		Me.barDockControlLeft.Manager = Me.BarManager1
		Me.barDockControlLeft.Size = New System.Drawing.Size(0, 635)
		'
		'barDockControlRight
		'
		Me.barDockControlRight.CausesValidation = False
		Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
		Me.barDockControlRight.Location = New System.Drawing.Point(696, 40)
		Me.barDockControlRight.Manager = Me.BarManager1
		Me.barDockControlRight.Size = New System.Drawing.Size(0, 635)
		'
		'TraxconnectionBindingSource
		'
		Me.TraxconnectionBindingSource.DataSource = GetType(CalviLio.Connections.Traxconnection)
		'
		'DataLayoutControl1
		'
		Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
		Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
		Me.DataLayoutControl1.Controls.Add(Me.IPAddressTextEdit)
		Me.DataLayoutControl1.Controls.Add(Me.ReConnectSecondsTextEdit)
		Me.DataLayoutControl1.Controls.Add(Me.RegularConnectSecondsTextEdit)
		Me.DataLayoutControl1.Controls.Add(Me.TimeOutMSTextEdit)
		Me.DataLayoutControl1.Controls.Add(Me.ListeningPortTextEdit)
		Me.DataLayoutControl1.Controls.Add(Me.LevelGameNameCustomPartLookUpEdit)
		Me.DataLayoutControl1.Controls.Add(Me.JackpotCustomPartLookUpEdit)
		Me.DataLayoutControl1.Controls.Add(Me.ControllerJackpotNotifyEvent_ParentLookUpEdit)
		Me.DataLayoutControl1.Controls.Add(Me.MTGMJackpotNotifyEvent_ParentLookUpEdit)
		Me.DataLayoutControl1.Controls.Add(Me.EGMJackpotNotifyEvent_ParentLookUpEdit)
		Me.DataLayoutControl1.DataSource = Me.TraxconnectionBindingSource
		Me.DataLayoutControl1.Location = New System.Drawing.Point(127, 46)
		Me.DataLayoutControl1.Name = "DataLayoutControl1"
		Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
		Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
		Me.DataLayoutControl1.Size = New System.Drawing.Size(406, 583)
		Me.DataLayoutControl1.TabIndex = 4
		Me.DataLayoutControl1.Text = "DataLayoutControl1"
		'
		'DeviceNameTextEdit
		'
		Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "DeviceName", True))
		Me.DeviceNameTextEdit.Location = New System.Drawing.Point(184, 25)
		Me.DeviceNameTextEdit.MenuManager = Me.BarManager1
		Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
		Me.DeviceNameTextEdit.Size = New System.Drawing.Size(197, 20)
		Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
		Me.DeviceNameTextEdit.TabIndex = 7
		'
		'IPAddressTextEdit
		'
		Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "IPAddress", True))
		Me.IPAddressTextEdit.Location = New System.Drawing.Point(184, 75)
		Me.IPAddressTextEdit.MenuManager = Me.BarManager1
		Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
		Me.IPAddressTextEdit.Size = New System.Drawing.Size(197, 20)
		Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
		Me.IPAddressTextEdit.TabIndex = 8
		'
		'ReConnectSecondsTextEdit
		'
		Me.ReConnectSecondsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "ReConnectSeconds", True))
		Me.ReConnectSecondsTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
		Me.ReConnectSecondsTextEdit.Location = New System.Drawing.Point(184, 225)
		Me.ReConnectSecondsTextEdit.MenuManager = Me.BarManager1
		Me.ReConnectSecondsTextEdit.Name = "ReConnectSecondsTextEdit"
		Me.ReConnectSecondsTextEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.ReConnectSecondsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.ReConnectSecondsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.ReConnectSecondsTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
		Me.ReConnectSecondsTextEdit.Properties.Mask.EditMask = "N0"
		Me.ReConnectSecondsTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
		Me.ReConnectSecondsTextEdit.Size = New System.Drawing.Size(197, 20)
		Me.ReConnectSecondsTextEdit.StyleController = Me.DataLayoutControl1
		Me.ReConnectSecondsTextEdit.TabIndex = 12
		'
		'RegularConnectSecondsTextEdit
		'
		Me.RegularConnectSecondsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "RegularConnectSeconds", True))
		Me.RegularConnectSecondsTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
		Me.RegularConnectSecondsTextEdit.Location = New System.Drawing.Point(184, 175)
		Me.RegularConnectSecondsTextEdit.MenuManager = Me.BarManager1
		Me.RegularConnectSecondsTextEdit.Name = "RegularConnectSecondsTextEdit"
		Me.RegularConnectSecondsTextEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.RegularConnectSecondsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.RegularConnectSecondsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.RegularConnectSecondsTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
		Me.RegularConnectSecondsTextEdit.Properties.Mask.EditMask = "N0"
		Me.RegularConnectSecondsTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
		Me.RegularConnectSecondsTextEdit.Size = New System.Drawing.Size(197, 20)
		Me.RegularConnectSecondsTextEdit.StyleController = Me.DataLayoutControl1
		Me.RegularConnectSecondsTextEdit.TabIndex = 6
		'
		'TimeOutMSTextEdit
		'
		Me.TimeOutMSTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "TimeOutMS", True))
		Me.TimeOutMSTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
		Me.TimeOutMSTextEdit.Location = New System.Drawing.Point(184, 275)
		Me.TimeOutMSTextEdit.MenuManager = Me.BarManager1
		Me.TimeOutMSTextEdit.Name = "TimeOutMSTextEdit"
		Me.TimeOutMSTextEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.TimeOutMSTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.TimeOutMSTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.TimeOutMSTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
		Me.TimeOutMSTextEdit.Properties.Mask.EditMask = "N0"
		Me.TimeOutMSTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
		Me.TimeOutMSTextEdit.Properties.MaxValue = New Decimal(New Integer() {9999999, 0, 0, 0})
		Me.TimeOutMSTextEdit.Size = New System.Drawing.Size(197, 20)
		Me.TimeOutMSTextEdit.StyleController = Me.DataLayoutControl1
		Me.TimeOutMSTextEdit.TabIndex = 14
		'
		'ListeningPortTextEdit
		'
		Me.ListeningPortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "ListeningPort", True))
		Me.ListeningPortTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
		Me.ListeningPortTextEdit.Location = New System.Drawing.Point(184, 125)
		Me.ListeningPortTextEdit.MenuManager = Me.BarManager1
		Me.ListeningPortTextEdit.Name = "ListeningPortTextEdit"
		Me.ListeningPortTextEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.ListeningPortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.ListeningPortTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.ListeningPortTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
		Me.ListeningPortTextEdit.Properties.Mask.EditMask = "N0"
		Me.ListeningPortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
		Me.ListeningPortTextEdit.Properties.MaxValue = New Decimal(New Integer() {9999999, 0, 0, 0})
		Me.ListeningPortTextEdit.Size = New System.Drawing.Size(197, 20)
		Me.ListeningPortTextEdit.StyleController = Me.DataLayoutControl1
		Me.ListeningPortTextEdit.TabIndex = 13
		'
		'LevelGameNameCustomPartLookUpEdit
		'
		Me.LevelGameNameCustomPartLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "LevelGameNameCustomPart", True))
		Me.LevelGameNameCustomPartLookUpEdit.Location = New System.Drawing.Point(184, 325)
		Me.LevelGameNameCustomPartLookUpEdit.MenuManager = Me.BarManager1
		Me.LevelGameNameCustomPartLookUpEdit.Name = "LevelGameNameCustomPartLookUpEdit"
		Me.LevelGameNameCustomPartLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.LevelGameNameCustomPartLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.LevelGameNameCustomPartLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.LevelGameNameCustomPartLookUpEdit.Properties.NullText = ""
		Me.LevelGameNameCustomPartLookUpEdit.Size = New System.Drawing.Size(197, 20)
		Me.LevelGameNameCustomPartLookUpEdit.StyleController = Me.DataLayoutControl1
		Me.LevelGameNameCustomPartLookUpEdit.TabIndex = 15
		'
		'JackpotCustomPartLookUpEdit
		'
		Me.JackpotCustomPartLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "JackpotCustomPart", True))
		Me.JackpotCustomPartLookUpEdit.Location = New System.Drawing.Point(184, 375)
		Me.JackpotCustomPartLookUpEdit.MenuManager = Me.BarManager1
		Me.JackpotCustomPartLookUpEdit.Name = "JackpotCustomPartLookUpEdit"
		Me.JackpotCustomPartLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.JackpotCustomPartLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
		Me.JackpotCustomPartLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.JackpotCustomPartLookUpEdit.Properties.NullText = ""
		Me.JackpotCustomPartLookUpEdit.Size = New System.Drawing.Size(197, 20)
		Me.JackpotCustomPartLookUpEdit.StyleController = Me.DataLayoutControl1
		Me.JackpotCustomPartLookUpEdit.TabIndex = 16
		'
		'LayoutControlGroup1
		'
		Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
		Me.LayoutControlGroup1.GroupBordersVisible = False
		Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
		Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
		Me.LayoutControlGroup1.Size = New System.Drawing.Size(406, 583)
		Me.LayoutControlGroup1.TextVisible = False
		'
		'LayoutControlGroup2
		'
		Me.LayoutControlGroup2.AllowDrawBackground = False
		Me.LayoutControlGroup2.GroupBordersVisible = False
		Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDeviceName, Me.ItemForIPAddress, Me.ItemForRegularConnectSeconds, Me.ItemForReConnectSeconds, Me.ItemForListeningPort, Me.ItemForTimeOutMS, Me.ItemForLevelGameNameCustomPart, Me.ItemForJackpotCustomPart, Me.ItemForControllerJackpotNotifyEvent_Parent, Me.ItemForMTGMJackpotNotifyEvent_Parent, Me.ItemForEGMJackpotNotifyEvent_Parent})
		Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
		Me.LayoutControlGroup2.Size = New System.Drawing.Size(386, 563)
		'
		'ItemForDeviceName
		'
		Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
		Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
		Me.ItemForDeviceName.Name = "ItemForDeviceName"
		Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForDeviceName.Size = New System.Drawing.Size(386, 50)
		Me.ItemForDeviceName.Text = "Name"
		Me.ItemForDeviceName.TextSize = New System.Drawing.Size(147, 13)
		'
		'ItemForIPAddress
		'
		Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
		Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 50)
		Me.ItemForIPAddress.Name = "ItemForIPAddress"
		Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForIPAddress.Size = New System.Drawing.Size(386, 50)
		Me.ItemForIPAddress.Text = "IP Address"
		Me.ItemForIPAddress.TextSize = New System.Drawing.Size(147, 13)
		'
		'ItemForRegularConnectSeconds
		'
		Me.ItemForRegularConnectSeconds.Control = Me.RegularConnectSecondsTextEdit
		Me.ItemForRegularConnectSeconds.Location = New System.Drawing.Point(0, 150)
		Me.ItemForRegularConnectSeconds.Name = "ItemForRegularConnectSeconds"
		Me.ItemForRegularConnectSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForRegularConnectSeconds.Size = New System.Drawing.Size(386, 50)
		Me.ItemForRegularConnectSeconds.Text = "Regular Connect Seconds"
		Me.ItemForRegularConnectSeconds.TextSize = New System.Drawing.Size(147, 13)
		'
		'ItemForReConnectSeconds
		'
		Me.ItemForReConnectSeconds.Control = Me.ReConnectSecondsTextEdit
		Me.ItemForReConnectSeconds.Location = New System.Drawing.Point(0, 200)
		Me.ItemForReConnectSeconds.Name = "ItemForReConnectSeconds"
		Me.ItemForReConnectSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForReConnectSeconds.Size = New System.Drawing.Size(386, 50)
		Me.ItemForReConnectSeconds.Text = "Re Connect Seconds"
		Me.ItemForReConnectSeconds.TextSize = New System.Drawing.Size(147, 13)
		'
		'ItemForListeningPort
		'
		Me.ItemForListeningPort.Control = Me.ListeningPortTextEdit
		Me.ItemForListeningPort.Location = New System.Drawing.Point(0, 100)
		Me.ItemForListeningPort.Name = "ItemForListeningPort"
		Me.ItemForListeningPort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForListeningPort.Size = New System.Drawing.Size(386, 50)
		Me.ItemForListeningPort.Text = "Listening Port"
		Me.ItemForListeningPort.TextSize = New System.Drawing.Size(147, 13)
		'
		'ItemForTimeOutMS
		'
		Me.ItemForTimeOutMS.Control = Me.TimeOutMSTextEdit
		Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 250)
		Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
		Me.ItemForTimeOutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForTimeOutMS.Size = New System.Drawing.Size(386, 50)
		Me.ItemForTimeOutMS.Text = "Time Out MS"
		Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(147, 13)
		'
		'ItemForLevelGameNameCustomPart
		'
		Me.ItemForLevelGameNameCustomPart.Control = Me.LevelGameNameCustomPartLookUpEdit
		Me.ItemForLevelGameNameCustomPart.Location = New System.Drawing.Point(0, 300)
		Me.ItemForLevelGameNameCustomPart.Name = "ItemForLevelGameNameCustomPart"
		Me.ItemForLevelGameNameCustomPart.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForLevelGameNameCustomPart.Size = New System.Drawing.Size(386, 50)
		Me.ItemForLevelGameNameCustomPart.Text = "Level Game Name Custom Part"
		Me.ItemForLevelGameNameCustomPart.TextSize = New System.Drawing.Size(147, 13)
		'
		'ItemForJackpotCustomPart
		'
		Me.ItemForJackpotCustomPart.Control = Me.JackpotCustomPartLookUpEdit
		Me.ItemForJackpotCustomPart.Location = New System.Drawing.Point(0, 350)
		Me.ItemForJackpotCustomPart.Name = "ItemForJackpotCustomPart"
		Me.ItemForJackpotCustomPart.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForJackpotCustomPart.Size = New System.Drawing.Size(386, 50)
		Me.ItemForJackpotCustomPart.Text = "Jackpot Custom Part"
		Me.ItemForJackpotCustomPart.TextSize = New System.Drawing.Size(147, 13)
		'
		'EGMNotifyEventBindingSource
		'
		Me.EGMNotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
		'
		'MTGMNotifyeventBingingSource
		'
		Me.MTGMNotifyeventBingingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
		'
		'ControllerNotifyeventBingingSource
		'
		Me.ControllerNotifyeventBingingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
		'
		'ControllerJackpotNotifyEvent_ParentLookUpEdit
		'
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "ControllerJackpotNotifyEvent_Parent", True))
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Location = New System.Drawing.Point(184, 425)
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.MenuManager = Me.BarManager1
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Name = "ControllerJackpotNotifyEvent_ParentLookUpEdit"
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("NotName", "Name")})
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Properties.DataSource = Me.ControllerNotifyeventBingingSource
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Properties.DisplayMember = "NotName"
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Properties.NullText = ""
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Size = New System.Drawing.Size(197, 20)
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.TabIndex = 17
		'
		'ItemForControllerJackpotNotifyEvent_Parent
		'
		Me.ItemForControllerJackpotNotifyEvent_Parent.Control = Me.ControllerJackpotNotifyEvent_ParentLookUpEdit
		Me.ItemForControllerJackpotNotifyEvent_Parent.Location = New System.Drawing.Point(0, 400)
		Me.ItemForControllerJackpotNotifyEvent_Parent.Name = "ItemForControllerJackpotNotifyEvent_Parent"
		Me.ItemForControllerJackpotNotifyEvent_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForControllerJackpotNotifyEvent_Parent.Size = New System.Drawing.Size(386, 50)
		Me.ItemForControllerJackpotNotifyEvent_Parent.Text = "Controller Jackpot Notification"
		Me.ItemForControllerJackpotNotifyEvent_Parent.TextSize = New System.Drawing.Size(147, 13)
		'
		'MTGMJackpotNotifyEvent_ParentLookUpEdit
		'
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "MTGMJackpotNotifyEvent_Parent", True))
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Location = New System.Drawing.Point(184, 475)
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.MenuManager = Me.BarManager1
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Name = "MTGMJackpotNotifyEvent_ParentLookUpEdit"
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("NotName", "Name")})
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Properties.DataSource = Me.MTGMNotifyeventBingingSource
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Properties.DisplayMember = "NotName"
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Properties.NullText = ""
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Size = New System.Drawing.Size(197, 20)
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.TabIndex = 18
		'
		'ItemForMTGMJackpotNotifyEvent_Parent
		'
		Me.ItemForMTGMJackpotNotifyEvent_Parent.Control = Me.MTGMJackpotNotifyEvent_ParentLookUpEdit
		Me.ItemForMTGMJackpotNotifyEvent_Parent.Location = New System.Drawing.Point(0, 450)
		Me.ItemForMTGMJackpotNotifyEvent_Parent.Name = "ItemForMTGMJackpotNotifyEvent_Parent"
		Me.ItemForMTGMJackpotNotifyEvent_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForMTGMJackpotNotifyEvent_Parent.Size = New System.Drawing.Size(386, 50)
		Me.ItemForMTGMJackpotNotifyEvent_Parent.Text = "MTGM Jackpot  Notification"
		Me.ItemForMTGMJackpotNotifyEvent_Parent.TextSize = New System.Drawing.Size(147, 13)
		'
		'EGMJackpotNotifyEvent_ParentLookUpEdit
		'
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TraxconnectionBindingSource, "EGMJackpotNotifyEvent_Parent", True))
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Location = New System.Drawing.Point(184, 525)
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.MenuManager = Me.BarManager1
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Name = "EGMJackpotNotifyEvent_ParentLookUpEdit"
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("NotName", "Name")})
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Properties.DataSource = Me.EGMNotifyEventBindingSource
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Properties.DisplayMember = "NotName"
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Properties.NullText = ""
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Size = New System.Drawing.Size(197, 20)
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.TabIndex = 19
		'
		'ItemForEGMJackpotNotifyEvent_Parent
		'
		Me.ItemForEGMJackpotNotifyEvent_Parent.Control = Me.EGMJackpotNotifyEvent_ParentLookUpEdit
		Me.ItemForEGMJackpotNotifyEvent_Parent.Location = New System.Drawing.Point(0, 500)
		Me.ItemForEGMJackpotNotifyEvent_Parent.Name = "ItemForEGMJackpotNotifyEvent_Parent"
		Me.ItemForEGMJackpotNotifyEvent_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
		Me.ItemForEGMJackpotNotifyEvent_Parent.Size = New System.Drawing.Size(386, 63)
		Me.ItemForEGMJackpotNotifyEvent_Parent.Text = "EGM Jackpot  Notification"
		Me.ItemForEGMJackpotNotifyEvent_Parent.TextSize = New System.Drawing.Size(147, 13)
		'
		'frmCashTraxConnection
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.ClientSize = New System.Drawing.Size(696, 675)
		Me.Controls.Add(Me.DataLayoutControl1)
		Me.Controls.Add(Me.barDockControlLeft)
		Me.Controls.Add(Me.barDockControlRight)
		Me.Controls.Add(Me.barDockControlBottom)
		Me.Controls.Add(Me.barDockControlTop)
		Me.DoubleBuffered = True
		Me.Name = "frmCashTraxConnection"
		Me.Text = "Cash Trax Connection"
		CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TraxconnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.DataLayoutControl1.ResumeLayout(False)
		CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.RegularConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TimeOutMSTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LevelGameNameCustomPartLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.JackpotCustomPartLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForReConnectSeconds, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForLevelGameNameCustomPart, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForJackpotCustomPart, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.EGMNotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MTGMNotifyeventBingingSource, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ControllerNotifyeventBingingSource, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForControllerJackpotNotifyEvent_Parent, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForMTGMJackpotNotifyEvent_Parent, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemForEGMJackpotNotifyEvent_Parent, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents TraxconnectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForRegularConnectSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReConnectSecondsTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForReConnectSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RegularConnectSecondsTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TimeOutMSTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ListeningPortTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForListeningPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeOutMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarNotifications As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LevelGameNameCustomPartLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents JackpotCustomPartLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForLevelGameNameCustomPart As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForJackpotCustomPart As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EGMNotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MTGMNotifyeventBingingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ControllerNotifyeventBingingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ControllerJackpotNotifyEvent_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents MTGMJackpotNotifyEvent_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents EGMJackpotNotifyEvent_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForControllerJackpotNotifyEvent_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMTGMJackpotNotifyEvent_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEGMJackpotNotifyEvent_Parent As DevExpress.XtraLayout.LayoutControlItem
End Class
