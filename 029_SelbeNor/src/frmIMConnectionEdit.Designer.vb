<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIMConnectionEdit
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
        Me.IMSettingsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.HostNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.UserNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.AllowTLSCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RemotePortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LocalPortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.TimeOutMSSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ResourcesToIgnoreTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.AlternateUserNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DecrytedAlternatePasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForHostName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUserName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAllowTLS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRemotePort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLocalPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForResourcesToIgnore = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAlternateUserName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDecrytedAlternatePassword = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.IMSettingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.HostNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AllowTLSCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResourcesToIgnoreTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlternateUserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DecrytedAlternatePasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHostName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAllowTLS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLocalPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForResourcesToIgnore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAlternateUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDecrytedAlternatePassword, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IMSettingsBindingSource
        '
        Me.IMSettingsBindingSource.DataSource = GetType(DAL.OBJ.IMSettings)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.HostNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.UserNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PasswordTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AllowTLSCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IPAddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RemotePortSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LocalPortSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeOutMSSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ResourcesToIgnoreTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AlternateUserNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DecrytedAlternatePasswordTextEdit)
        Me.DataLayoutControl1.DataSource = Me.IMSettingsBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(36, 46)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(461, 508)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'HostNameTextEdit
        '
        Me.HostNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "HostName", True))
        Me.HostNameTextEdit.Location = New System.Drawing.Point(147, 60)
        Me.HostNameTextEdit.Name = "HostNameTextEdit"
        Me.HostNameTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.HostNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.HostNameTextEdit.TabIndex = 4
        '
        'UserNameTextEdit
        '
        Me.UserNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "UserName", True))
        Me.UserNameTextEdit.Location = New System.Drawing.Point(147, 100)
        Me.UserNameTextEdit.Name = "UserNameTextEdit"
        Me.UserNameTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.UserNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.UserNameTextEdit.TabIndex = 5
        '
        'PasswordTextEdit
        '
        Me.PasswordTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "DecrytedPassword", True))
        Me.PasswordTextEdit.Location = New System.Drawing.Point(147, 180)
        Me.PasswordTextEdit.Name = "PasswordTextEdit"
        Me.PasswordTextEdit.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.PasswordTextEdit.StyleController = Me.DataLayoutControl1
        Me.PasswordTextEdit.TabIndex = 6
        '
        'AllowTLSCheckEdit
        '
        Me.AllowTLSCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "AllowTLS", True))
        Me.AllowTLSCheckEdit.Location = New System.Drawing.Point(147, 260)
        Me.AllowTLSCheckEdit.Name = "AllowTLSCheckEdit"
        Me.AllowTLSCheckEdit.Properties.Caption = ""
        Me.AllowTLSCheckEdit.Size = New System.Drawing.Size(294, 19)
        Me.AllowTLSCheckEdit.StyleController = Me.DataLayoutControl1
        Me.AllowTLSCheckEdit.TabIndex = 7
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(147, 20)
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 8
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(147, 299)
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 9
        '
        'RemotePortSpinEdit
        '
        Me.RemotePortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "RemotePort", True))
        Me.RemotePortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RemotePortSpinEdit.Location = New System.Drawing.Point(147, 339)
        Me.RemotePortSpinEdit.Name = "RemotePortSpinEdit"
        Me.RemotePortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RemotePortSpinEdit.Size = New System.Drawing.Size(294, 20)
        Me.RemotePortSpinEdit.StyleController = Me.DataLayoutControl1
        Me.RemotePortSpinEdit.TabIndex = 10
        '
        'LocalPortSpinEdit
        '
        Me.LocalPortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "LocalPort", True))
        Me.LocalPortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.LocalPortSpinEdit.Location = New System.Drawing.Point(147, 379)
        Me.LocalPortSpinEdit.Name = "LocalPortSpinEdit"
        Me.LocalPortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LocalPortSpinEdit.Size = New System.Drawing.Size(294, 20)
        Me.LocalPortSpinEdit.StyleController = Me.DataLayoutControl1
        Me.LocalPortSpinEdit.TabIndex = 11
        '
        'TimeOutMSSpinEdit
        '
        Me.TimeOutMSSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "TimeOutMS", True))
        Me.TimeOutMSSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TimeOutMSSpinEdit.Location = New System.Drawing.Point(147, 419)
        Me.TimeOutMSSpinEdit.Name = "TimeOutMSSpinEdit"
        Me.TimeOutMSSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeOutMSSpinEdit.Size = New System.Drawing.Size(294, 20)
        Me.TimeOutMSSpinEdit.StyleController = Me.DataLayoutControl1
        Me.TimeOutMSSpinEdit.TabIndex = 12
        '
        'ResourcesToIgnoreTextEdit
        '
        Me.ResourcesToIgnoreTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "ResourcesToIgnore", True))
        Me.ResourcesToIgnoreTextEdit.Location = New System.Drawing.Point(147, 459)
        Me.ResourcesToIgnoreTextEdit.MenuManager = Me.BarManager1
        Me.ResourcesToIgnoreTextEdit.Name = "ResourcesToIgnoreTextEdit"
        Me.ResourcesToIgnoreTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.ResourcesToIgnoreTextEdit.StyleController = Me.DataLayoutControl1
        Me.ResourcesToIgnoreTextEdit.TabIndex = 14
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.BarExit})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Glyph = My.Resources.Resources.Save1
        Me.barSave.Id = 0
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Glyph = My.Resources.Resources._Exit
        Me.BarExit.Id = 1
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(624, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 579)
        Me.barDockControlBottom.Size = New System.Drawing.Size(624, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 540)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(624, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 540)
        '
        'AlternateUserNameTextEdit
        '
        Me.AlternateUserNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "AlternateUserName", True))
        Me.AlternateUserNameTextEdit.Location = New System.Drawing.Point(147, 140)
        Me.AlternateUserNameTextEdit.MenuManager = Me.BarManager1
        Me.AlternateUserNameTextEdit.Name = "AlternateUserNameTextEdit"
        Me.AlternateUserNameTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.AlternateUserNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.AlternateUserNameTextEdit.TabIndex = 15
        '
        'DecrytedAlternatePasswordTextEdit
        '
        Me.DecrytedAlternatePasswordTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.IMSettingsBindingSource, "DecrytedAlternatePassword", True))
        Me.DecrytedAlternatePasswordTextEdit.Location = New System.Drawing.Point(147, 220)
        Me.DecrytedAlternatePasswordTextEdit.MenuManager = Me.BarManager1
        Me.DecrytedAlternatePasswordTextEdit.Name = "DecrytedAlternatePasswordTextEdit"
        Me.DecrytedAlternatePasswordTextEdit.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.DecrytedAlternatePasswordTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.DecrytedAlternatePasswordTextEdit.StyleController = Me.DataLayoutControl1
        Me.DecrytedAlternatePasswordTextEdit.TabIndex = 18
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(461, 508)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForHostName, Me.ItemForUserName, Me.ItemForPassword, Me.ItemForAllowTLS, Me.ItemForIPAddress, Me.ItemForRemotePort, Me.ItemForLocalPort, Me.ItemForTimeOutMS, Me.ItemForDeviceName, Me.ItemForResourcesToIgnore, Me.ItemForAlternateUserName, Me.ItemForDecrytedAlternatePassword})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(441, 488)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForHostName
        '
        Me.ItemForHostName.Control = Me.HostNameTextEdit
        Me.ItemForHostName.CustomizationFormText = "Host Name"
        Me.ItemForHostName.Location = New System.Drawing.Point(0, 40)
        Me.ItemForHostName.Name = "ItemForHostName"
        Me.ItemForHostName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForHostName.Size = New System.Drawing.Size(441, 40)
        Me.ItemForHostName.Text = "Domain"
        Me.ItemForHostName.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForUserName
        '
        Me.ItemForUserName.Control = Me.UserNameTextEdit
        Me.ItemForUserName.CustomizationFormText = "User Name"
        Me.ItemForUserName.Location = New System.Drawing.Point(0, 80)
        Me.ItemForUserName.Name = "ItemForUserName"
        Me.ItemForUserName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForUserName.Size = New System.Drawing.Size(441, 40)
        Me.ItemForUserName.Text = "User Name"
        Me.ItemForUserName.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForPassword
        '
        Me.ItemForPassword.Control = Me.PasswordTextEdit
        Me.ItemForPassword.CustomizationFormText = "Password"
        Me.ItemForPassword.Location = New System.Drawing.Point(0, 160)
        Me.ItemForPassword.Name = "ItemForPassword"
        Me.ItemForPassword.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForPassword.Size = New System.Drawing.Size(441, 40)
        Me.ItemForPassword.Text = "Password"
        Me.ItemForPassword.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForAllowTLS
        '
        Me.ItemForAllowTLS.Control = Me.AllowTLSCheckEdit
        Me.ItemForAllowTLS.CustomizationFormText = "Allow TLS"
        Me.ItemForAllowTLS.Location = New System.Drawing.Point(0, 240)
        Me.ItemForAllowTLS.Name = "ItemForAllowTLS"
        Me.ItemForAllowTLS.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAllowTLS.Size = New System.Drawing.Size(441, 39)
        Me.ItemForAllowTLS.Text = "Allow TLS"
        Me.ItemForAllowTLS.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.CustomizationFormText = "IP Address"
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 279)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(441, 40)
        Me.ItemForIPAddress.Text = "Host"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForRemotePort
        '
        Me.ItemForRemotePort.Control = Me.RemotePortSpinEdit
        Me.ItemForRemotePort.CustomizationFormText = "Remote Port"
        Me.ItemForRemotePort.Location = New System.Drawing.Point(0, 319)
        Me.ItemForRemotePort.Name = "ItemForRemotePort"
        Me.ItemForRemotePort.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForRemotePort.Size = New System.Drawing.Size(441, 40)
        Me.ItemForRemotePort.Text = "Remote Port"
        Me.ItemForRemotePort.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForLocalPort
        '
        Me.ItemForLocalPort.Control = Me.LocalPortSpinEdit
        Me.ItemForLocalPort.CustomizationFormText = "Local Port"
        Me.ItemForLocalPort.Location = New System.Drawing.Point(0, 359)
        Me.ItemForLocalPort.Name = "ItemForLocalPort"
        Me.ItemForLocalPort.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForLocalPort.Size = New System.Drawing.Size(441, 40)
        Me.ItemForLocalPort.Text = "Local Port"
        Me.ItemForLocalPort.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForTimeOutMS
        '
        Me.ItemForTimeOutMS.Control = Me.TimeOutMSSpinEdit
        Me.ItemForTimeOutMS.CustomizationFormText = "Time Out MS"
        Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 399)
        Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
        Me.ItemForTimeOutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForTimeOutMS.Size = New System.Drawing.Size(441, 40)
        Me.ItemForTimeOutMS.Text = "Time Out MS"
        Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.CustomizationFormText = "Device Name"
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDeviceName.Size = New System.Drawing.Size(441, 40)
        Me.ItemForDeviceName.Text = "Device Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForResourcesToIgnore
        '
        Me.ItemForResourcesToIgnore.Control = Me.ResourcesToIgnoreTextEdit
        Me.ItemForResourcesToIgnore.CustomizationFormText = "Resources To Ignore"
        Me.ItemForResourcesToIgnore.Location = New System.Drawing.Point(0, 439)
        Me.ItemForResourcesToIgnore.Name = "ItemForResourcesToIgnore"
        Me.ItemForResourcesToIgnore.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForResourcesToIgnore.Size = New System.Drawing.Size(441, 49)
        Me.ItemForResourcesToIgnore.Text = "Resources To Ignore"
        Me.ItemForResourcesToIgnore.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForAlternateUserName
        '
        Me.ItemForAlternateUserName.Control = Me.AlternateUserNameTextEdit
        Me.ItemForAlternateUserName.CustomizationFormText = "Alternate Test User Name"
        Me.ItemForAlternateUserName.Location = New System.Drawing.Point(0, 120)
        Me.ItemForAlternateUserName.Name = "ItemForAlternateUserName"
        Me.ItemForAlternateUserName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAlternateUserName.Size = New System.Drawing.Size(441, 40)
        Me.ItemForAlternateUserName.Text = "Alternate Test User Name"
        Me.ItemForAlternateUserName.TextSize = New System.Drawing.Size(124, 13)
        '
        'ItemForDecrytedAlternatePassword
        '
        Me.ItemForDecrytedAlternatePassword.Control = Me.DecrytedAlternatePasswordTextEdit
        Me.ItemForDecrytedAlternatePassword.CustomizationFormText = "Alternate Test Password"
        Me.ItemForDecrytedAlternatePassword.Location = New System.Drawing.Point(0, 200)
        Me.ItemForDecrytedAlternatePassword.Name = "ItemForDecrytedAlternatePassword"
        Me.ItemForDecrytedAlternatePassword.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDecrytedAlternatePassword.Size = New System.Drawing.Size(441, 40)
        Me.ItemForDecrytedAlternatePassword.Text = "Alternate Test Password"
        Me.ItemForDecrytedAlternatePassword.TextSize = New System.Drawing.Size(124, 13)
        '
        'frmIMConnectionEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(624, 579)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmIMConnectionEdit"
        Me.Text = "IM Connection Settings"
        CType(Me.IMSettingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.HostNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AllowTLSCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResourcesToIgnoreTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlternateUserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DecrytedAlternatePasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHostName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAllowTLS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLocalPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForResourcesToIgnore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAlternateUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDecrytedAlternatePassword, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IMSettingsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents HostNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents UserNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents AllowTLSCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RemotePortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LocalPortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TimeOutMSSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForHostName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUserName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForAllowTLS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRemotePort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLocalPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeOutMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents ResourcesToIgnoreTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForResourcesToIgnore As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AlternateUserNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForAlternateUserName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DecrytedAlternatePasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForDecrytedAlternatePassword As DevExpress.XtraLayout.LayoutControlItem
End Class
