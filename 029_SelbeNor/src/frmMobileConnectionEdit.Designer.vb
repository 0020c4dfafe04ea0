<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMobileConnectionEdit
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
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ListeningSpinedit = New DevExpress.XtraEditors.SpinEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barTest = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RemotePortTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.AppHeartbeatTimeOutSecondsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.HeartBeatSecondsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.MobileAppUserTimoutSecondsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRemotePort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForListeningPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAppHeartbeatTimeOutSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForHeartBeatSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMobileAppUserTimoutSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.MultiSendCountTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForMultiSendCount = New DevExpress.XtraLayout.LayoutControlItem()
        Me.MultiSendDelayTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForMultiSendDelay = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ReminderNotifyTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForReminderNotify = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ReminderVibrateTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForReminderVibrate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.HiddenTilesCheckedList = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.ItemForHiddenTiles = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LogoutPinTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForLogoutPin = New DevExpress.XtraLayout.LayoutControlItem()
        Me.MotdMemoEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.ItemForMotd = New DevExpress.XtraLayout.LayoutControlItem()
        Me.MotdSilentCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemForMotdSilent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LockedAlertCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemForLockedAlert = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListeningSpinedit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemotePortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppHeartbeatTimeOutSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeartBeatSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MobileAppUserTimoutSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAppHeartbeatTimeOutSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHeartBeatSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMobileAppUserTimoutSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultiSendCountTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMultiSendCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultiSendDelayTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMultiSendDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReminderNotifyTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReminderNotify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReminderVibrateTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReminderVibrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HiddenTilesCheckedList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHiddenTiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogoutPinTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLogoutPin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MotdMemoEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMotd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MotdSilentCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMotdSilent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LockedAlertCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLockedAlert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NMConnectionBindingSource
        '
        Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IPAddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ListeningSpinedit)
        Me.DataLayoutControl1.Controls.Add(Me.RemotePortTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AppHeartbeatTimeOutSecondsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.HeartBeatSecondsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MobileAppUserTimoutSecondsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MultiSendCountTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MultiSendDelayTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReminderNotifyTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReminderVibrateTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.HiddenTilesCheckedList)
        Me.DataLayoutControl1.Controls.Add(Me.LogoutPinTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MotdMemoEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MotdSilentCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LockedAlertCheckEdit)
        Me.DataLayoutControl1.DataSource = Me.NMConnectionBindingSource
        Me.DataLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(824, 589)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(197, 25)
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(315, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 5
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(197, 75)
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(315, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 6
        '
        'ListeningSpinedit
        '
        Me.ListeningSpinedit.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListeningSpinedit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "MobileAppPushNotificationPort", True))
        Me.ListeningSpinedit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ListeningSpinedit.Location = New System.Drawing.Point(197, 175)
        Me.ListeningSpinedit.MenuManager = Me.BarManager1
        Me.ListeningSpinedit.Name = "ListeningSpinedit"
        Me.ListeningSpinedit.Properties.Appearance.Options.UseTextOptions = True
        Me.ListeningSpinedit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ListeningSpinedit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ListeningSpinedit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.ListeningSpinedit.Properties.IsFloatValue = False
        Me.ListeningSpinedit.Properties.Mask.EditMask = "N00"
        Me.ListeningSpinedit.Properties.MaxValue = New Decimal(New Integer() {64000, 0, 0, 0})
        Me.ListeningSpinedit.Size = New System.Drawing.Size(315, 20)
        Me.ListeningSpinedit.StyleController = Me.DataLayoutControl1
        Me.ListeningSpinedit.TabIndex = 8
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.BarExit, Me.barTest})
        Me.BarManager1.MaxItemId = 3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barTest, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.Image = My.Resources.Resources.Save1
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 1
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'barTest
        '
        Me.barTest.Caption = "Test / Diagnose"
        Me.barTest.Id = 2
        Me.barTest.ImageOptions.Image = My.Resources.Resources._32_Network_Connection
        Me.barTest.Name = "barTest"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(824, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 589)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(824, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 549)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(824, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 549)
        '
        'RemotePortTextEdit
        '
        Me.RemotePortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "MobileAppHeartbeatPort", True))
        Me.RemotePortTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RemotePortTextEdit.Location = New System.Drawing.Point(197, 125)
        Me.RemotePortTextEdit.MenuManager = Me.BarManager1
        Me.RemotePortTextEdit.Name = "RemotePortTextEdit"
        Me.RemotePortTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.RemotePortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RemotePortTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RemotePortTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.RemotePortTextEdit.Properties.IsFloatValue = False
        Me.RemotePortTextEdit.Properties.Mask.EditMask = "N0"
        Me.RemotePortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.RemotePortTextEdit.Properties.MaxValue = New Decimal(New Integer() {64000, 0, 0, 0})
        Me.RemotePortTextEdit.Size = New System.Drawing.Size(315, 20)
        Me.RemotePortTextEdit.StyleController = Me.DataLayoutControl1
        Me.RemotePortTextEdit.TabIndex = 7
        '
        'AppHeartbeatTimeOutSecondsSpinEdit
        '
        Me.AppHeartbeatTimeOutSecondsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "AppHeartbeatTimeOutSeconds", True))
        Me.AppHeartbeatTimeOutSecondsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Location = New System.Drawing.Point(192, 220)
        Me.AppHeartbeatTimeOutSecondsSpinEdit.MenuManager = Me.BarManager1
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Name = "AppHeartbeatTimeOutSecondsSpinEdit"
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Properties.Mask.EditMask = "N0"
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.AppHeartbeatTimeOutSecondsSpinEdit.Size = New System.Drawing.Size(325, 20)
        Me.AppHeartbeatTimeOutSecondsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.AppHeartbeatTimeOutSecondsSpinEdit.TabIndex = 10
        '
        'HeartBeatSecondsSpinEdit
        '
        Me.HeartBeatSecondsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "HeartBeatSeconds", True))
        Me.HeartBeatSecondsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.HeartBeatSecondsSpinEdit.Location = New System.Drawing.Point(192, 260)
        Me.HeartBeatSecondsSpinEdit.MenuManager = Me.BarManager1
        Me.HeartBeatSecondsSpinEdit.Name = "HeartBeatSecondsSpinEdit"
        Me.HeartBeatSecondsSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.HeartBeatSecondsSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.HeartBeatSecondsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.HeartBeatSecondsSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.HeartBeatSecondsSpinEdit.Properties.Mask.EditMask = "N0"
        Me.HeartBeatSecondsSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.HeartBeatSecondsSpinEdit.Size = New System.Drawing.Size(325, 20)
        Me.HeartBeatSecondsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.HeartBeatSecondsSpinEdit.TabIndex = 11
        '
        'MobileAppUserTimoutSecondsTextEdit
        '
        Me.MobileAppUserTimoutSecondsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "MobileAppUserTimoutSeconds", True))
        Me.MobileAppUserTimoutSecondsTextEdit.Location = New System.Drawing.Point(192, 300)
        Me.MobileAppUserTimoutSecondsTextEdit.MenuManager = Me.BarManager1
        Me.MobileAppUserTimoutSecondsTextEdit.Name = "MobileAppUserTimoutSecondsTextEdit"
        Me.MobileAppUserTimoutSecondsTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MobileAppUserTimoutSecondsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MobileAppUserTimoutSecondsTextEdit.Properties.Mask.EditMask = "N0"
        Me.MobileAppUserTimoutSecondsTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.MobileAppUserTimoutSecondsTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MobileAppUserTimoutSecondsTextEdit.Size = New System.Drawing.Size(325, 20)
        Me.MobileAppUserTimoutSecondsTextEdit.StyleController = Me.DataLayoutControl1
        Me.MobileAppUserTimoutSecondsTextEdit.TabIndex = 12
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(824, 589)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDeviceName, Me.ItemForIPAddress, Me.ItemForRemotePort, Me.ItemForListeningPort, Me.ItemForAppHeartbeatTimeOutSeconds, Me.ItemForHeartBeatSeconds, Me.ItemForMobileAppUserTimoutSeconds, Me.ItemForMultiSendCount, Me.ItemForMultiSendDelay, Me.ItemForReminderNotify, Me.ItemForReminderVibrate, Me.ItemForHiddenTiles, Me.ItemForLogoutPin, Me.ItemForMotd, Me.ItemForMotdSilent, Me.ItemForLockedAlert})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(804, 1130)
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDeviceName.Size = New System.Drawing.Size(517, 50)
        Me.ItemForDeviceName.Text = "Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(160, 13)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 50)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(517, 50)
        Me.ItemForIPAddress.Text = "IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(160, 13)
        '
        'ItemForRemotePort
        '
        Me.ItemForRemotePort.Control = Me.RemotePortTextEdit
        Me.ItemForRemotePort.Location = New System.Drawing.Point(0, 100)
        Me.ItemForRemotePort.Name = "ItemForRemotePort"
        Me.ItemForRemotePort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRemotePort.Size = New System.Drawing.Size(517, 50)
        Me.ItemForRemotePort.Text = "HeartBeat API Port"
        Me.ItemForRemotePort.TextSize = New System.Drawing.Size(160, 13)
        '
        'ItemForListeningPort
        '
        Me.ItemForListeningPort.Control = Me.ListeningSpinedit
        Me.ItemForListeningPort.Location = New System.Drawing.Point(0, 150)
        Me.ItemForListeningPort.Name = "ItemForListeningPort"
        Me.ItemForListeningPort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForListeningPort.Size = New System.Drawing.Size(517, 50)
        Me.ItemForListeningPort.Text = "Push Notification Port"
        Me.ItemForListeningPort.TextSize = New System.Drawing.Size(160, 13)
        '
        'ItemForAppHeartbeatTimeOutSeconds
        '
        Me.ItemForAppHeartbeatTimeOutSeconds.Control = Me.AppHeartbeatTimeOutSecondsSpinEdit
        Me.ItemForAppHeartbeatTimeOutSeconds.Location = New System.Drawing.Point(0, 200)
        Me.ItemForAppHeartbeatTimeOutSeconds.Name = "ItemForAppHeartbeatTimeOutSeconds"
        Me.ItemForAppHeartbeatTimeOutSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAppHeartbeatTimeOutSeconds.Size = New System.Drawing.Size(517, 40)
        Me.ItemForAppHeartbeatTimeOutSeconds.Text = "App Heartbeat Time Out Seconds"
        Me.ItemForAppHeartbeatTimeOutSeconds.TextSize = New System.Drawing.Size(160, 13)
        '
        'ItemForHeartBeatSeconds
        '
        Me.ItemForHeartBeatSeconds.Control = Me.HeartBeatSecondsSpinEdit
        Me.ItemForHeartBeatSeconds.Location = New System.Drawing.Point(0, 240)
        Me.ItemForHeartBeatSeconds.Name = "ItemForHeartBeatSeconds"
        Me.ItemForHeartBeatSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForHeartBeatSeconds.Size = New System.Drawing.Size(517, 40)
        Me.ItemForHeartBeatSeconds.Text = "Heart Beat Seconds"
        Me.ItemForHeartBeatSeconds.TextSize = New System.Drawing.Size(160, 13)
        '
        'ItemForMobileAppUserTimoutSeconds
        '
        Me.ItemForMobileAppUserTimoutSeconds.Control = Me.MobileAppUserTimoutSecondsTextEdit
        Me.ItemForMobileAppUserTimoutSeconds.Location = New System.Drawing.Point(0, 280)
        Me.ItemForMobileAppUserTimoutSeconds.Name = "ItemForMobileAppUserTimoutSeconds"
        Me.ItemForMobileAppUserTimoutSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMobileAppUserTimoutSeconds.Size = New System.Drawing.Size(517, 40)
        Me.ItemForMobileAppUserTimoutSeconds.Text = " User Timout Seconds"
        Me.ItemForMobileAppUserTimoutSeconds.TextSize = New System.Drawing.Size(160, 13)
        '
        'MultiSendCountTextEdit
        '
        Me.MultiSendCountTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "MultiSendCount", True))
        Me.MultiSendCountTextEdit.Location = New System.Drawing.Point(192, 340)
        Me.MultiSendCountTextEdit.MenuManager = Me.BarManager1
        Me.MultiSendCountTextEdit.Name = "MultiSendCountTextEdit"
        Me.MultiSendCountTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MultiSendCountTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MultiSendCountTextEdit.Properties.Mask.EditMask = "N0"
        Me.MultiSendCountTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.MultiSendCountTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MultiSendCountTextEdit.Size = New System.Drawing.Size(325, 20)
        Me.MultiSendCountTextEdit.StyleController = Me.DataLayoutControl1
        Me.MultiSendCountTextEdit.TabIndex = 13
        '
        'ItemForMultiSendCount
        '
        Me.ItemForMultiSendCount.Control = Me.MultiSendCountTextEdit
        Me.ItemForMultiSendCount.Location = New System.Drawing.Point(0, 320)
        Me.ItemForMultiSendCount.Name = "ItemForMultiSendCount"
        Me.ItemForMultiSendCount.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMultiSendCount.Size = New System.Drawing.Size(517, 80)
        Me.ItemForMultiSendCount.Text = "Multi Send Count"
        Me.ItemForMultiSendCount.TextSize = New System.Drawing.Size(160, 13)
        '
        'MultiSendDelayTextEdit
        '
        Me.MultiSendDelayTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "MobileAppMultiSendDelayMs", True))
        Me.MultiSendDelayTextEdit.Location = New System.Drawing.Point(192, 420)
        Me.MultiSendDelayTextEdit.MenuManager = Me.BarManager1
        Me.MultiSendDelayTextEdit.Name = "MultiSendDelayTextEdit"
        Me.MultiSendDelayTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MultiSendDelayTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MultiSendDelayTextEdit.Properties.Mask.EditMask = "N0"
        Me.MultiSendDelayTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.MultiSendDelayTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MultiSendDelayTextEdit.Size = New System.Drawing.Size(325, 20)
        Me.MultiSendDelayTextEdit.StyleController = Me.DataLayoutControl1
        Me.MultiSendDelayTextEdit.TabIndex = 14
        '
        'ItemForMultiSendDelay
        '
        Me.ItemForMultiSendDelay.Control = Me.MultiSendDelayTextEdit
        Me.ItemForMultiSendDelay.Location = New System.Drawing.Point(0, 400)
        Me.ItemForMultiSendDelay.Name = "ItemForMultiSendDelay"
        Me.ItemForMultiSendDelay.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMultiSendDelay.Size = New System.Drawing.Size(517, 80)
        Me.ItemForMultiSendDelay.Text = "Multi Send Delay (ms)"
        Me.ItemForMultiSendDelay.TextSize = New System.Drawing.Size(160, 13)
        '
        'ReminderNotifyTextEdit
        '
        Me.ReminderNotifyTextEdit.Location = New System.Drawing.Point(192, 500)
        Me.ReminderNotifyTextEdit.MenuManager = Me.BarManager1
        Me.ReminderNotifyTextEdit.Name = "ReminderNotifyTextEdit"
        Me.ReminderNotifyTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ReminderNotifyTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ReminderNotifyTextEdit.Properties.Mask.EditMask = "N0"
        Me.ReminderNotifyTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.ReminderNotifyTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ReminderNotifyTextEdit.Size = New System.Drawing.Size(325, 20)
        Me.ReminderNotifyTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReminderNotifyTextEdit.TabIndex = 15
        Me.ReminderNotifyTextEdit.ToolTip = "How often the phone reminds an attendant they still have an open call. 0 or blank" &
    " uses the 5000 ms default."
        '
        'ItemForReminderNotify
        '
        Me.ItemForReminderNotify.Control = Me.ReminderNotifyTextEdit
        Me.ItemForReminderNotify.Location = New System.Drawing.Point(0, 480)
        Me.ItemForReminderNotify.Name = "ItemForReminderNotify"
        Me.ItemForReminderNotify.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForReminderNotify.Size = New System.Drawing.Size(517, 80)
        Me.ItemForReminderNotify.Text = "Open Call Reminder (ms)"
        Me.ItemForReminderNotify.TextSize = New System.Drawing.Size(160, 13)
        '
        'ReminderVibrateTextEdit
        '
        Me.ReminderVibrateTextEdit.Location = New System.Drawing.Point(180, 570)
        Me.ReminderVibrateTextEdit.Name = "ReminderVibrateTextEdit"
        Me.ReminderVibrateTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.ReminderVibrateTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReminderVibrateTextEdit.TabIndex = 10
        '
        'ItemForReminderVibrate
        '
        Me.ItemForReminderVibrate.Control = Me.ReminderVibrateTextEdit
        Me.ItemForReminderVibrate.Location = New System.Drawing.Point(0, 560)
        Me.ItemForReminderVibrate.Name = "ItemForReminderVibrate"
        Me.ItemForReminderVibrate.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForReminderVibrate.Size = New System.Drawing.Size(517, 80)
        Me.ItemForReminderVibrate.Text = "Reminder Vibrate (ms)"
        Me.ItemForReminderVibrate.TextSize = New System.Drawing.Size(160, 13)
        '
        'HiddenTilesCheckedList
        '
        Me.HiddenTilesCheckedList.CheckOnClick = True
        Me.HiddenTilesCheckedList.Location = New System.Drawing.Point(180, 650)
        Me.HiddenTilesCheckedList.Name = "HiddenTilesCheckedList"
        Me.HiddenTilesCheckedList.Size = New System.Drawing.Size(327, 160)
        Me.HiddenTilesCheckedList.StyleController = Me.DataLayoutControl1
        Me.HiddenTilesCheckedList.TabIndex = 11
        '
        'ItemForHiddenTiles
        '
        Me.ItemForHiddenTiles.Control = Me.HiddenTilesCheckedList
        Me.ItemForHiddenTiles.Location = New System.Drawing.Point(0, 640)
        Me.ItemForHiddenTiles.Name = "ItemForHiddenTiles"
        Me.ItemForHiddenTiles.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForHiddenTiles.Size = New System.Drawing.Size(517, 180)
        Me.ItemForHiddenTiles.Text = "Hide App Tiles"
        Me.ItemForHiddenTiles.TextSize = New System.Drawing.Size(160, 13)
        Me.ItemForHiddenTiles.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.ItemForHiddenTiles.MinSize = New System.Drawing.Size(300, 180)
        Me.ItemForHiddenTiles.MaxSize = New System.Drawing.Size(0, 260)
        '
        'LogoutPinTextEdit
        '
        Me.LogoutPinTextEdit.Location = New System.Drawing.Point(180, 830)
        Me.LogoutPinTextEdit.Name = "LogoutPinTextEdit"
        Me.LogoutPinTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.LogoutPinTextEdit.StyleController = Me.DataLayoutControl1
        Me.LogoutPinTextEdit.TabIndex = 12
        '
        'ItemForLogoutPin
        '
        Me.ItemForLogoutPin.Control = Me.LogoutPinTextEdit
        Me.ItemForLogoutPin.Location = New System.Drawing.Point(0, 820)
        Me.ItemForLogoutPin.Name = "ItemForLogoutPin"
        Me.ItemForLogoutPin.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForLogoutPin.Size = New System.Drawing.Size(517, 80)
        Me.ItemForLogoutPin.Text = "Logout PIN"
        Me.ItemForLogoutPin.TextSize = New System.Drawing.Size(160, 13)
        '
        'MotdMemoEdit
        '
        Me.MotdMemoEdit.Location = New System.Drawing.Point(180, 910)
        Me.MotdMemoEdit.Name = "MotdMemoEdit"
        Me.MotdMemoEdit.Size = New System.Drawing.Size(327, 90)
        Me.MotdMemoEdit.StyleController = Me.DataLayoutControl1
        Me.MotdMemoEdit.TabIndex = 13
        '
        'ItemForMotd
        '
        Me.ItemForMotd.Control = Me.MotdMemoEdit
        Me.ItemForMotd.Location = New System.Drawing.Point(0, 900)
        Me.ItemForMotd.Name = "ItemForMotd"
        Me.ItemForMotd.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMotd.Size = New System.Drawing.Size(517, 110)
        Me.ItemForMotd.Text = "Message of the Day"
        Me.ItemForMotd.TextSize = New System.Drawing.Size(160, 13)
        Me.ItemForMotd.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.ItemForMotd.MinSize = New System.Drawing.Size(300, 100)
        Me.ItemForMotd.MaxSize = New System.Drawing.Size(0, 160)
        '
        'MotdSilentCheckEdit
        '
        Me.MotdSilentCheckEdit.Location = New System.Drawing.Point(180, 1020)
        Me.MotdSilentCheckEdit.Name = "MotdSilentCheckEdit"
        Me.MotdSilentCheckEdit.Properties.Caption = "Silent correction - do not re-show to staff who saw the previous message"
        Me.MotdSilentCheckEdit.Size = New System.Drawing.Size(327, 20)
        Me.MotdSilentCheckEdit.StyleController = Me.DataLayoutControl1
        Me.MotdSilentCheckEdit.TabIndex = 14
        '
        'ItemForMotdSilent
        '
        Me.ItemForMotdSilent.Control = Me.MotdSilentCheckEdit
        Me.ItemForMotdSilent.Location = New System.Drawing.Point(0, 1010)
        Me.ItemForMotdSilent.Name = "ItemForMotdSilent"
        Me.ItemForMotdSilent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMotdSilent.Size = New System.Drawing.Size(517, 60)
        Me.ItemForMotdSilent.Text = " "
        Me.ItemForMotdSilent.TextSize = New System.Drawing.Size(160, 13)
        '
        'LockedAlertCheckEdit
        '
        Me.LockedAlertCheckEdit.Location = New System.Drawing.Point(180, 1080)
        Me.LockedAlertCheckEdit.Name = "LockedAlertCheckEdit"
        Me.LockedAlertCheckEdit.Properties.Caption = "Show a ""press to unlock"" screen when an alert arrives on a locked phone"
        Me.LockedAlertCheckEdit.Size = New System.Drawing.Size(327, 20)
        Me.LockedAlertCheckEdit.StyleController = Me.DataLayoutControl1
        Me.LockedAlertCheckEdit.TabIndex = 15
        '
        'ItemForLockedAlert
        '
        Me.ItemForLockedAlert.Control = Me.LockedAlertCheckEdit
        Me.ItemForLockedAlert.Location = New System.Drawing.Point(0, 1070)
        Me.ItemForLockedAlert.Name = "ItemForLockedAlert"
        Me.ItemForLockedAlert.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForLockedAlert.Size = New System.Drawing.Size(517, 60)
        Me.ItemForLockedAlert.Text = " "
        Me.ItemForLockedAlert.TextSize = New System.Drawing.Size(160, 13)
        '
        'frmMobileConnectionEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(860, 820)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmMobileConnectionEdit"
        Me.Text = "Edit Mobile Device Connection"
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListeningSpinedit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemotePortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppHeartbeatTimeOutSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeartBeatSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MobileAppUserTimoutSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAppHeartbeatTimeOutSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHeartBeatSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMobileAppUserTimoutSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultiSendCountTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMultiSendCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultiSendDelayTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMultiSendDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReminderNotifyTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReminderNotify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReminderVibrateTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReminderVibrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HiddenTilesCheckedList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHiddenTiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogoutPinTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLogoutPin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MotdMemoEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMotd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MotdSilentCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMotdSilent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LockedAlertCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLockedAlert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NMConnectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ItemForRemotePort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ListeningSpinedit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForListeningPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RemotePortTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents AppHeartbeatTimeOutSecondsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents HeartBeatSecondsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForAppHeartbeatTimeOutSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForHeartBeatSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MobileAppUserTimoutSecondsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForMobileAppUserTimoutSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MultiSendCountTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MultiSendDelayTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForMultiSendDelay As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReminderNotifyTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForReminderNotify As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMultiSendCount As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReminderVibrateTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForReminderVibrate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HiddenTilesCheckedList As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents ItemForHiddenTiles As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LogoutPinTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForLogoutPin As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MotdMemoEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents ItemForMotd As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MotdSilentCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForMotdSilent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LockedAlertCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForLockedAlert As DevExpress.XtraLayout.LayoutControlItem
End Class
