<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNeogateSMSSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNeogateSMSSettings))
        Me.NeoGateSettingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.UserIdTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SMSCentreNoTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SMSPortNoSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.NMConnection_ParentTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IPPortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ConnectionNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ReceiveBuffLenSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ConnectEachTimeCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemForNMConnection_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSMSCentreNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSMSPortNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForConnectionName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUserId = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReceiveBuffLen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForConnectEachTime = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.NeoGateSettingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.UserIdTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SMSCentreNoTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SMSPortNoSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMConnection_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectionNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReceiveBuffLenSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectEachTimeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNMConnection_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSMSCentreNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSMSPortNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForConnectionName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForConnectEachTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NeoGateSettingBindingSource
        '
        Me.NeoGateSettingBindingSource.DataSource = GetType(DAL.OBJ.NeoGateSetting)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.UserIdTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PasswordTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SMSCentreNoTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SMSPortNoSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NMConnection_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IPPortSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IPAddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ConnectionNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReceiveBuffLenSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ConnectEachTimeCheckEdit)
        Me.DataLayoutControl1.DataSource = Me.NeoGateSettingBindingSource
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForNMConnection_Parent})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(44, 66)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(644, 476)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'UserIdTextEdit
        '
        Me.UserIdTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "UserId", True))
        Me.UserIdTextEdit.Location = New System.Drawing.Point(146, 75)
        Me.UserIdTextEdit.Name = "UserIdTextEdit"
        Me.UserIdTextEdit.Size = New System.Drawing.Size(473, 20)
        Me.UserIdTextEdit.StyleController = Me.DataLayoutControl1
        Me.UserIdTextEdit.TabIndex = 4
        '
        'PasswordTextEdit
        '
        Me.PasswordTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "Password", True))
        Me.PasswordTextEdit.Location = New System.Drawing.Point(146, 125)
        Me.PasswordTextEdit.Name = "PasswordTextEdit"
        Me.PasswordTextEdit.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextEdit.Size = New System.Drawing.Size(473, 20)
        Me.PasswordTextEdit.StyleController = Me.DataLayoutControl1
        Me.PasswordTextEdit.TabIndex = 5
        '
        'SMSCentreNoTextEdit
        '
        Me.SMSCentreNoTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "SMSCentreNo", True))
        Me.SMSCentreNoTextEdit.Location = New System.Drawing.Point(146, 175)
        Me.SMSCentreNoTextEdit.Name = "SMSCentreNoTextEdit"
        Me.SMSCentreNoTextEdit.Size = New System.Drawing.Size(473, 20)
        Me.SMSCentreNoTextEdit.StyleController = Me.DataLayoutControl1
        Me.SMSCentreNoTextEdit.TabIndex = 6
        '
        'SMSPortNoSpinEdit
        '
        Me.SMSPortNoSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "SMSPortNo", True))
        Me.SMSPortNoSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SMSPortNoSpinEdit.Location = New System.Drawing.Point(146, 225)
        Me.SMSPortNoSpinEdit.Name = "SMSPortNoSpinEdit"
        Me.SMSPortNoSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SMSPortNoSpinEdit.Size = New System.Drawing.Size(473, 20)
        Me.SMSPortNoSpinEdit.StyleController = Me.DataLayoutControl1
        Me.SMSPortNoSpinEdit.TabIndex = 7
        '
        'NMConnection_ParentTextEdit
        '
        Me.NMConnection_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "NMConnection_Parent", True))
        Me.NMConnection_ParentTextEdit.Location = New System.Drawing.Point(138, 225)
        Me.NMConnection_ParentTextEdit.Name = "NMConnection_ParentTextEdit"
        Me.NMConnection_ParentTextEdit.Size = New System.Drawing.Size(462, 20)
        Me.NMConnection_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.NMConnection_ParentTextEdit.TabIndex = 8
        '
        'IPPortSpinEdit
        '
        Me.IPPortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "RemotePort", True))
        Me.IPPortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.IPPortSpinEdit.Location = New System.Drawing.Point(146, 275)
        Me.IPPortSpinEdit.Name = "IPPortSpinEdit"
        Me.IPPortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.IPPortSpinEdit.Size = New System.Drawing.Size(473, 20)
        Me.IPPortSpinEdit.StyleController = Me.DataLayoutControl1
        Me.IPPortSpinEdit.TabIndex = 9
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(146, 325)
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(473, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 10
        '
        'ConnectionNameTextEdit
        '
        Me.ConnectionNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "Name", True))
        Me.ConnectionNameTextEdit.Location = New System.Drawing.Point(146, 25)
        Me.ConnectionNameTextEdit.MenuManager = Me.BarManager1
        Me.ConnectionNameTextEdit.Name = "ConnectionNameTextEdit"
        Me.ConnectionNameTextEdit.Size = New System.Drawing.Size(473, 20)
        Me.ConnectionNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ConnectionNameTextEdit.TabIndex = 11
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.barExit})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.CausesValidation = True
        Me.BarSave.Glyph = My.Resources.Resources.Save1
        Me.BarSave.Id = 0
        Me.BarSave.Name = "BarSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Glyph = My.Resources.Resources._Exit
        Me.barExit.Id = 1
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(772, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 569)
        Me.barDockControlBottom.Size = New System.Drawing.Size(772, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 530)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(772, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 530)
        '
        'ReceiveBuffLenSpinEdit
        '
        Me.ReceiveBuffLenSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "ReceiveBuffLen", True))
        Me.ReceiveBuffLenSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ReceiveBuffLenSpinEdit.Location = New System.Drawing.Point(146, 375)
        Me.ReceiveBuffLenSpinEdit.MenuManager = Me.BarManager1
        Me.ReceiveBuffLenSpinEdit.Name = "ReceiveBuffLenSpinEdit"
        Me.ReceiveBuffLenSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReceiveBuffLenSpinEdit.Size = New System.Drawing.Size(473, 20)
        Me.ReceiveBuffLenSpinEdit.StyleController = Me.DataLayoutControl1
        Me.ReceiveBuffLenSpinEdit.TabIndex = 12
        '
        'ConnectEachTimeCheckEdit
        '
        Me.ConnectEachTimeCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NeoGateSettingBindingSource, "ConnectEachTime", True))
        Me.ConnectEachTimeCheckEdit.Location = New System.Drawing.Point(146, 425)
        Me.ConnectEachTimeCheckEdit.MenuManager = Me.BarManager1
        Me.ConnectEachTimeCheckEdit.Name = "ConnectEachTimeCheckEdit"
        Me.ConnectEachTimeCheckEdit.Properties.Caption = ""
        Me.ConnectEachTimeCheckEdit.Size = New System.Drawing.Size(473, 19)
        Me.ConnectEachTimeCheckEdit.StyleController = Me.DataLayoutControl1
        Me.ConnectEachTimeCheckEdit.TabIndex = 13
        '
        'ItemForNMConnection_Parent
        '
        Me.ItemForNMConnection_Parent.Control = Me.NMConnection_ParentTextEdit
        Me.ItemForNMConnection_Parent.CustomizationFormText = "NM Connection_Parent"
        Me.ItemForNMConnection_Parent.Location = New System.Drawing.Point(0, 200)
        Me.ItemForNMConnection_Parent.Name = "ItemForNMConnection_Parent"
        Me.ItemForNMConnection_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNMConnection_Parent.Size = New System.Drawing.Size(605, 50)
        Me.ItemForNMConnection_Parent.Text = "NM Connection_Parent"
        Me.ItemForNMConnection_Parent.TextSize = New System.Drawing.Size(50, 20)
        Me.ItemForNMConnection_Parent.TextToControlDistance = 5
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
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(644, 476)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForPassword, Me.ItemForSMSCentreNo, Me.ItemForSMSPortNo, Me.ItemForIPPort, Me.ItemForIPAddress, Me.ItemForConnectionName, Me.ItemForUserId, Me.ItemForReceiveBuffLen, Me.ItemForConnectEachTime})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(624, 456)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForPassword
        '
        Me.ItemForPassword.Control = Me.PasswordTextEdit
        Me.ItemForPassword.CustomizationFormText = "Password"
        Me.ItemForPassword.Location = New System.Drawing.Point(0, 100)
        Me.ItemForPassword.Name = "ItemForPassword"
        Me.ItemForPassword.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForPassword.Size = New System.Drawing.Size(624, 50)
        Me.ItemForPassword.Text = "Password"
        Me.ItemForPassword.TextSize = New System.Drawing.Size(91, 13)
        Me.ItemForPassword.TextToControlDistance = 30
        '
        'ItemForSMSCentreNo
        '
        Me.ItemForSMSCentreNo.Control = Me.SMSCentreNoTextEdit
        Me.ItemForSMSCentreNo.CustomizationFormText = "SMS Centre No"
        Me.ItemForSMSCentreNo.Location = New System.Drawing.Point(0, 150)
        Me.ItemForSMSCentreNo.Name = "ItemForSMSCentreNo"
        Me.ItemForSMSCentreNo.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSMSCentreNo.Size = New System.Drawing.Size(624, 50)
        Me.ItemForSMSCentreNo.Text = "SMS Centre No"
        Me.ItemForSMSCentreNo.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForSMSPortNo
        '
        Me.ItemForSMSPortNo.Control = Me.SMSPortNoSpinEdit
        Me.ItemForSMSPortNo.CustomizationFormText = "SMS Port No"
        Me.ItemForSMSPortNo.Location = New System.Drawing.Point(0, 200)
        Me.ItemForSMSPortNo.Name = "ItemForSMSPortNo"
        Me.ItemForSMSPortNo.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSMSPortNo.Size = New System.Drawing.Size(624, 50)
        Me.ItemForSMSPortNo.Text = "SMS Port No"
        Me.ItemForSMSPortNo.TextSize = New System.Drawing.Size(91, 13)
        Me.ItemForSMSPortNo.TextToControlDistance = 30
        '
        'ItemForIPPort
        '
        Me.ItemForIPPort.Control = Me.IPPortSpinEdit
        Me.ItemForIPPort.CustomizationFormText = "IP Port"
        Me.ItemForIPPort.Location = New System.Drawing.Point(0, 250)
        Me.ItemForIPPort.Name = "ItemForIPPort"
        Me.ItemForIPPort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIPPort.Size = New System.Drawing.Size(624, 50)
        Me.ItemForIPPort.Text = "IP Port"
        Me.ItemForIPPort.TextSize = New System.Drawing.Size(91, 13)
        Me.ItemForIPPort.TextToControlDistance = 30
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.CustomizationFormText = "IP Address"
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 300)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(624, 50)
        Me.ItemForIPAddress.Text = "IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(91, 13)
        Me.ItemForIPAddress.TextToControlDistance = 30
        '
        'ItemForConnectionName
        '
        Me.ItemForConnectionName.Control = Me.ConnectionNameTextEdit
        Me.ItemForConnectionName.CustomizationFormText = "Connection Name"
        Me.ItemForConnectionName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForConnectionName.Name = "ItemForConnectionName"
        Me.ItemForConnectionName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForConnectionName.Size = New System.Drawing.Size(624, 50)
        Me.ItemForConnectionName.Text = "Connection Name"
        Me.ItemForConnectionName.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForUserId
        '
        Me.ItemForUserId.Control = Me.UserIdTextEdit
        Me.ItemForUserId.CustomizationFormText = "User Id"
        Me.ItemForUserId.Location = New System.Drawing.Point(0, 50)
        Me.ItemForUserId.Name = "ItemForUserId"
        Me.ItemForUserId.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForUserId.Size = New System.Drawing.Size(624, 50)
        Me.ItemForUserId.Text = "User Id"
        Me.ItemForUserId.TextSize = New System.Drawing.Size(91, 13)
        Me.ItemForUserId.TextToControlDistance = 30
        '
        'ItemForReceiveBuffLen
        '
        Me.ItemForReceiveBuffLen.Control = Me.ReceiveBuffLenSpinEdit
        Me.ItemForReceiveBuffLen.CustomizationFormText = "Receive Buff Len"
        Me.ItemForReceiveBuffLen.Location = New System.Drawing.Point(0, 350)
        Me.ItemForReceiveBuffLen.Name = "ItemForReceiveBuffLen"
        Me.ItemForReceiveBuffLen.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReceiveBuffLen.Size = New System.Drawing.Size(624, 50)
        Me.ItemForReceiveBuffLen.Text = "Receive Buff Len"
        Me.ItemForReceiveBuffLen.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForConnectEachTime
        '
        Me.ItemForConnectEachTime.Control = Me.ConnectEachTimeCheckEdit
        Me.ItemForConnectEachTime.CustomizationFormText = "Connect Each Time"
        Me.ItemForConnectEachTime.Location = New System.Drawing.Point(0, 400)
        Me.ItemForConnectEachTime.Name = "ItemForConnectEachTime"
        Me.ItemForConnectEachTime.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForConnectEachTime.Size = New System.Drawing.Size(624, 56)
        Me.ItemForConnectEachTime.Text = "Connect Each Time"
        Me.ItemForConnectEachTime.TextSize = New System.Drawing.Size(91, 13)
        '
        'frmNeogateSMSSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(772, 569)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNeogateSMSSettings"
        Me.Text = "SMS Connection Settings"
        CType(Me.NeoGateSettingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.UserIdTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SMSCentreNoTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SMSPortNoSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMConnection_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectionNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReceiveBuffLenSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectEachTimeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNMConnection_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSMSCentreNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSMSPortNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForConnectionName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForConnectEachTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents NeoGateSettingBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents UserIdTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SMSCentreNoTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SMSPortNoSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForUserId As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSMSCentreNo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSMSPortNo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NMConnection_ParentTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IPPortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForNMConnection_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents ConnectionNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForConnectionName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReceiveBuffLenSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ConnectEachTimeCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForReceiveBuffLen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForConnectEachTime As DevExpress.XtraLayout.LayoutControlItem
End Class
