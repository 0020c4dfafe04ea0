<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPagerConnectionEdit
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
        Dim CommPortSetings1 As NMApp.CommPortSetings = New NMApp.CommPortSetings()
        Me.PagerConSettingBindingSource = New System.Windows.Forms.BindingSource()
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.PolarityLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.BaudLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.AlphaNumericLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ToneLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.LanguageLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ControlBitLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForPolarity = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForBaud = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAlphaNumeric = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTone = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLanguage = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForControlBit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.DataLayoutControl2 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ConnectionTypeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TimeOutMSSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.cpPopup = New DevExpress.XtraEditors.PopupContainerEdit()
        Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl()
        Me.SerialSettings1 = New NMControls.SerialSettings()
        Me.ReceiveBuffLenSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ConnectEachTimeCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RemotePortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LocalPortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ConnectionTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.WaitforReadONConnectCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ListeningPortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.RegularConnectSecondsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ItemForConnectionType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCPSetting_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReceiveBuffLen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForConnectEachTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRemotePort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLocalPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForWaitforReadONConnect = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRegularConnectSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForListeningPort = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.PagerConSettingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.PolarityLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BaudLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlphaNumericLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToneLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LanguageLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ControlBitLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPolarity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForBaud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAlphaNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForControlBit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl2.SuspendLayout()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectionTypeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cpPopup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupContainerControl1.SuspendLayout()
        CType(Me.ReceiveBuffLenSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectEachTimeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectionTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaitforReadONConnectCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListeningPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegularConnectSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForConnectionType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCPSetting_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForConnectEachTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLocalPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForWaitforReadONConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PagerConSettingBindingSource
        '
        Me.PagerConSettingBindingSource.DataSource = GetType(DAL.OBJ.PagerConSetting)
        '
        'NMConnectionBindingSource
        '
        Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.PolarityLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.BaudLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AlphaNumericLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ToneLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LanguageLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ControlBitLookUpEdit)
        Me.DataLayoutControl1.DataSource = Me.PagerConSettingBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(536, 47)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1106, 294, 250, 350)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(494, 392)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'PolarityLookUpEdit
        '
        Me.PolarityLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.PagerConSettingBindingSource, "Polarity", True))
        Me.PolarityLookUpEdit.Location = New System.Drawing.Point(123, 30)
        Me.PolarityLookUpEdit.Name = "PolarityLookUpEdit"
        Me.PolarityLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PolarityLookUpEdit.Size = New System.Drawing.Size(341, 20)
        Me.PolarityLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.PolarityLookUpEdit.TabIndex = 4
        '
        'BaudLookUpEdit
        '
        Me.BaudLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.PagerConSettingBindingSource, "Baud", True))
        Me.BaudLookUpEdit.Location = New System.Drawing.Point(123, 90)
        Me.BaudLookUpEdit.Name = "BaudLookUpEdit"
        Me.BaudLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.BaudLookUpEdit.Size = New System.Drawing.Size(341, 20)
        Me.BaudLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.BaudLookUpEdit.TabIndex = 5
        '
        'AlphaNumericLookUpEdit
        '
        Me.AlphaNumericLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.PagerConSettingBindingSource, "AlphaNumeric", True))
        Me.AlphaNumericLookUpEdit.Location = New System.Drawing.Point(123, 150)
        Me.AlphaNumericLookUpEdit.Name = "AlphaNumericLookUpEdit"
        Me.AlphaNumericLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AlphaNumericLookUpEdit.Size = New System.Drawing.Size(341, 20)
        Me.AlphaNumericLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.AlphaNumericLookUpEdit.TabIndex = 6
        '
        'ToneLookUpEdit
        '
        Me.ToneLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.PagerConSettingBindingSource, "Tone", True))
        Me.ToneLookUpEdit.Location = New System.Drawing.Point(123, 210)
        Me.ToneLookUpEdit.Name = "ToneLookUpEdit"
        Me.ToneLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ToneLookUpEdit.Size = New System.Drawing.Size(341, 20)
        Me.ToneLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ToneLookUpEdit.TabIndex = 7
        '
        'LanguageLookUpEdit
        '
        Me.LanguageLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.PagerConSettingBindingSource, "Language", True))
        Me.LanguageLookUpEdit.Location = New System.Drawing.Point(123, 270)
        Me.LanguageLookUpEdit.Name = "LanguageLookUpEdit"
        Me.LanguageLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LanguageLookUpEdit.Size = New System.Drawing.Size(341, 20)
        Me.LanguageLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.LanguageLookUpEdit.TabIndex = 8
        '
        'ControlBitLookUpEdit
        '
        Me.ControlBitLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.PagerConSettingBindingSource, "ControlBit", True))
        Me.ControlBitLookUpEdit.Location = New System.Drawing.Point(123, 330)
        Me.ControlBitLookUpEdit.Name = "ControlBitLookUpEdit"
        Me.ControlBitLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ControlBitLookUpEdit.Size = New System.Drawing.Size(341, 20)
        Me.ControlBitLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ControlBitLookUpEdit.TabIndex = 9
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 25
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(494, 392)
        Me.LayoutControlGroup1.Text = "Root"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForPolarity, Me.ItemForBaud, Me.ItemForAlphaNumeric, Me.ItemForTone, Me.ItemForLanguage, Me.ItemForControlBit, Me.EmptySpaceItem1})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.OptionsItemText.TextToControlDistance = 50
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(474, 372)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForPolarity
        '
        Me.ItemForPolarity.Control = Me.PolarityLookUpEdit
        Me.ItemForPolarity.CustomizationFormText = "Polarity"
        Me.ItemForPolarity.Location = New System.Drawing.Point(0, 0)
        Me.ItemForPolarity.Name = "ItemForPolarity"
        Me.ItemForPolarity.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForPolarity.Size = New System.Drawing.Size(474, 60)
        Me.ItemForPolarity.Text = "Polarity"
        Me.ItemForPolarity.TextSize = New System.Drawing.Size(68, 13)
        '
        'ItemForBaud
        '
        Me.ItemForBaud.Control = Me.BaudLookUpEdit
        Me.ItemForBaud.CustomizationFormText = "Baud"
        Me.ItemForBaud.Location = New System.Drawing.Point(0, 60)
        Me.ItemForBaud.Name = "ItemForBaud"
        Me.ItemForBaud.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForBaud.Size = New System.Drawing.Size(474, 60)
        Me.ItemForBaud.Text = "Baud"
        Me.ItemForBaud.TextSize = New System.Drawing.Size(68, 13)
        '
        'ItemForAlphaNumeric
        '
        Me.ItemForAlphaNumeric.Control = Me.AlphaNumericLookUpEdit
        Me.ItemForAlphaNumeric.CustomizationFormText = "Alpha Numeric"
        Me.ItemForAlphaNumeric.Location = New System.Drawing.Point(0, 120)
        Me.ItemForAlphaNumeric.Name = "ItemForAlphaNumeric"
        Me.ItemForAlphaNumeric.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForAlphaNumeric.Size = New System.Drawing.Size(474, 60)
        Me.ItemForAlphaNumeric.Text = "Alpha Numeric"
        Me.ItemForAlphaNumeric.TextSize = New System.Drawing.Size(68, 13)
        '
        'ItemForTone
        '
        Me.ItemForTone.Control = Me.ToneLookUpEdit
        Me.ItemForTone.CustomizationFormText = "Tone"
        Me.ItemForTone.Location = New System.Drawing.Point(0, 180)
        Me.ItemForTone.Name = "ItemForTone"
        Me.ItemForTone.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForTone.Size = New System.Drawing.Size(474, 60)
        Me.ItemForTone.Text = "Tone"
        Me.ItemForTone.TextSize = New System.Drawing.Size(68, 13)
        '
        'ItemForLanguage
        '
        Me.ItemForLanguage.Control = Me.LanguageLookUpEdit
        Me.ItemForLanguage.CustomizationFormText = "Language"
        Me.ItemForLanguage.Location = New System.Drawing.Point(0, 240)
        Me.ItemForLanguage.Name = "ItemForLanguage"
        Me.ItemForLanguage.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForLanguage.Size = New System.Drawing.Size(474, 60)
        Me.ItemForLanguage.Text = "Language"
        Me.ItemForLanguage.TextSize = New System.Drawing.Size(68, 13)
        '
        'ItemForControlBit
        '
        Me.ItemForControlBit.Control = Me.ControlBitLookUpEdit
        Me.ItemForControlBit.CustomizationFormText = "Control Bit"
        Me.ItemForControlBit.Location = New System.Drawing.Point(0, 300)
        Me.ItemForControlBit.Name = "ItemForControlBit"
        Me.ItemForControlBit.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForControlBit.Size = New System.Drawing.Size(474, 60)
        Me.ItemForControlBit.Text = "Control Bit"
        Me.ItemForControlBit.TextSize = New System.Drawing.Size(68, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 360)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(474, 12)
        Me.EmptySpaceItem1.Text = "EmptySpaceItem1"
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'DataLayoutControl2
        '
        Me.DataLayoutControl2.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl2.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl2.Controls.Add(Me.ConnectionTypeTextEdit)
        Me.DataLayoutControl2.Controls.Add(Me.TimeOutMSSpinEdit)
        Me.DataLayoutControl2.Controls.Add(Me.cpPopup)
        Me.DataLayoutControl2.Controls.Add(Me.ReceiveBuffLenSpinEdit)
        Me.DataLayoutControl2.Controls.Add(Me.ConnectEachTimeCheckEdit)
        Me.DataLayoutControl2.Controls.Add(Me.IPAddressTextEdit)
        Me.DataLayoutControl2.Controls.Add(Me.RemotePortSpinEdit)
        Me.DataLayoutControl2.Controls.Add(Me.LocalPortSpinEdit)
        Me.DataLayoutControl2.Controls.Add(Me.ConnectionTypeLookUpEdit)
        Me.DataLayoutControl2.Controls.Add(Me.WaitforReadONConnectCheckEdit)
        Me.DataLayoutControl2.Controls.Add(Me.ListeningPortSpinEdit)
        Me.DataLayoutControl2.Controls.Add(Me.RegularConnectSecondsSpinEdit)
        Me.DataLayoutControl2.DataSource = Me.NMConnectionBindingSource
        Me.DataLayoutControl2.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForConnectionType})
        Me.DataLayoutControl2.Location = New System.Drawing.Point(12, 45)
        Me.DataLayoutControl2.Name = "DataLayoutControl2"
        Me.DataLayoutControl2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl2.Root = Me.LayoutControlGroup3
        Me.DataLayoutControl2.Size = New System.Drawing.Size(474, 629)
        Me.DataLayoutControl2.TabIndex = 1
        Me.DataLayoutControl2.Text = "DataLayoutControl2"
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(194, 25)
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(255, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl2
        Me.DeviceNameTextEdit.TabIndex = 4
        '
        'ConnectionTypeTextEdit
        '
        Me.ConnectionTypeTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ConnectionTypeString", True))
        Me.ConnectionTypeTextEdit.Location = New System.Drawing.Point(149, 90)
        Me.ConnectionTypeTextEdit.Name = "ConnectionTypeTextEdit"
        Me.ConnectionTypeTextEdit.Properties.ReadOnly = True
        Me.ConnectionTypeTextEdit.Size = New System.Drawing.Size(294, 20)
        Me.ConnectionTypeTextEdit.StyleController = Me.DataLayoutControl2
        Me.ConnectionTypeTextEdit.TabIndex = 5
        '
        'TimeOutMSSpinEdit
        '
        Me.TimeOutMSSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "TimeOutMS", True))
        Me.TimeOutMSSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TimeOutMSSpinEdit.Location = New System.Drawing.Point(194, 75)
        Me.TimeOutMSSpinEdit.Name = "TimeOutMSSpinEdit"
        Me.TimeOutMSSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeOutMSSpinEdit.Size = New System.Drawing.Size(255, 20)
        Me.TimeOutMSSpinEdit.StyleController = Me.DataLayoutControl2
        Me.TimeOutMSSpinEdit.TabIndex = 6
        '
        'cpPopup
        '
        Me.cpPopup.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "CPSetting_Parent", True))
        Me.cpPopup.Location = New System.Drawing.Point(194, 225)
        Me.cpPopup.Name = "cpPopup"
        Me.cpPopup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cpPopup.Properties.PopupControl = Me.PopupContainerControl1
        Me.cpPopup.Properties.PopupResizeMode = DevExpress.XtraEditors.Controls.ResizeMode.LiveResize
        Me.cpPopup.Properties.ShowPopupCloseButton = False
        Me.cpPopup.Properties.ShowPopupShadow = False
        Me.cpPopup.Size = New System.Drawing.Size(255, 20)
        Me.cpPopup.StyleController = Me.DataLayoutControl2
        Me.cpPopup.TabIndex = 8
        '
        'PopupContainerControl1
        '
        Me.PopupContainerControl1.Controls.Add(Me.SerialSettings1)
        Me.PopupContainerControl1.Location = New System.Drawing.Point(156, 673)
        Me.PopupContainerControl1.Name = "PopupContainerControl1"
        Me.PopupContainerControl1.Size = New System.Drawing.Size(300, 225)
        Me.PopupContainerControl1.TabIndex = 22
        '
        'SerialSettings1
        '
        Me.SerialSettings1.BackColor = System.Drawing.Color.AliceBlue
        Me.SerialSettings1.DataType = GetType(NMApp.CommPortSetings)
        Me.SerialSettings1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SerialSettings1.Location = New System.Drawing.Point(0, 0)
        Me.SerialSettings1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.SerialSettings1.Name = "SerialSettings1"
        CommPortSetings1.BaudRate = 9600
        CommPortSetings1.CPName = "COM1"
        CommPortSetings1.DataBits = 8
        CommPortSetings1.Handshake = TComSettings.CommPort.CPHandshake.None
        CommPortSetings1.Parity = TComSettings.CommPort.CPParity.None
        CommPortSetings1.StopBits = TComSettings.CommPort.CPStopBits.One
        Me.SerialSettings1.Settings = CommPortSetings1
        Me.SerialSettings1.Size = New System.Drawing.Size(300, 225)
        Me.SerialSettings1.TabIndex = 0
        '
        'ReceiveBuffLenSpinEdit
        '
        Me.ReceiveBuffLenSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ReceiveBuffLen", True))
        Me.ReceiveBuffLenSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ReceiveBuffLenSpinEdit.Location = New System.Drawing.Point(194, 275)
        Me.ReceiveBuffLenSpinEdit.MenuManager = Me.BarManager1
        Me.ReceiveBuffLenSpinEdit.Name = "ReceiveBuffLenSpinEdit"
        Me.ReceiveBuffLenSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReceiveBuffLenSpinEdit.Size = New System.Drawing.Size(255, 20)
        Me.ReceiveBuffLenSpinEdit.StyleController = Me.DataLayoutControl2
        Me.ReceiveBuffLenSpinEdit.TabIndex = 9
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.BarExit})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.CausesValidation = True
        Me.BarSave.Glyph = Global.SelbeNor.My.Resources.Resources.Save1
        Me.BarSave.Id = 0
        Me.BarSave.Name = "BarSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Glyph = Global.SelbeNor.My.Resources.Resources._Exit
        Me.BarExit.Id = 1
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1054, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 774)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1054, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 735)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1054, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 735)
        '
        'ConnectEachTimeCheckEdit
        '
        Me.ConnectEachTimeCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ConnectEachTime", True))
        Me.ConnectEachTimeCheckEdit.Location = New System.Drawing.Point(194, 325)
        Me.ConnectEachTimeCheckEdit.MenuManager = Me.BarManager1
        Me.ConnectEachTimeCheckEdit.Name = "ConnectEachTimeCheckEdit"
        Me.ConnectEachTimeCheckEdit.Properties.Caption = ""
        Me.ConnectEachTimeCheckEdit.Size = New System.Drawing.Size(255, 19)
        Me.ConnectEachTimeCheckEdit.StyleController = Me.DataLayoutControl2
        Me.ConnectEachTimeCheckEdit.TabIndex = 10
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(194, 175)
        Me.IPAddressTextEdit.MenuManager = Me.BarManager1
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(255, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl2
        Me.IPAddressTextEdit.TabIndex = 11
        '
        'RemotePortSpinEdit
        '
        Me.RemotePortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "RemotePort", True))
        Me.RemotePortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RemotePortSpinEdit.Location = New System.Drawing.Point(194, 374)
        Me.RemotePortSpinEdit.MenuManager = Me.BarManager1
        Me.RemotePortSpinEdit.Name = "RemotePortSpinEdit"
        Me.RemotePortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RemotePortSpinEdit.Size = New System.Drawing.Size(255, 20)
        Me.RemotePortSpinEdit.StyleController = Me.DataLayoutControl2
        Me.RemotePortSpinEdit.TabIndex = 12
        '
        'LocalPortSpinEdit
        '
        Me.LocalPortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "LocalPort", True))
        Me.LocalPortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.LocalPortSpinEdit.Location = New System.Drawing.Point(194, 424)
        Me.LocalPortSpinEdit.MenuManager = Me.BarManager1
        Me.LocalPortSpinEdit.Name = "LocalPortSpinEdit"
        Me.LocalPortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LocalPortSpinEdit.Size = New System.Drawing.Size(255, 20)
        Me.LocalPortSpinEdit.StyleController = Me.DataLayoutControl2
        Me.LocalPortSpinEdit.TabIndex = 13
        '
        'ConnectionTypeLookUpEdit
        '
        Me.ConnectionTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ConnectionType", True))
        Me.ConnectionTypeLookUpEdit.Location = New System.Drawing.Point(194, 125)
        Me.ConnectionTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.ConnectionTypeLookUpEdit.Name = "ConnectionTypeLookUpEdit"
        Me.ConnectionTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ConnectionTypeLookUpEdit.Size = New System.Drawing.Size(255, 20)
        Me.ConnectionTypeLookUpEdit.StyleController = Me.DataLayoutControl2
        Me.ConnectionTypeLookUpEdit.TabIndex = 14
        '
        'WaitforReadONConnectCheckEdit
        '
        Me.WaitforReadONConnectCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "WaitforReadONConnect", True))
        Me.WaitforReadONConnectCheckEdit.Location = New System.Drawing.Point(194, 574)
        Me.WaitforReadONConnectCheckEdit.MenuManager = Me.BarManager1
        Me.WaitforReadONConnectCheckEdit.Name = "WaitforReadONConnectCheckEdit"
        Me.WaitforReadONConnectCheckEdit.Properties.Caption = ""
        Me.WaitforReadONConnectCheckEdit.Properties.ReadOnly = True
        Me.WaitforReadONConnectCheckEdit.Size = New System.Drawing.Size(255, 19)
        Me.WaitforReadONConnectCheckEdit.StyleController = Me.DataLayoutControl2
        Me.WaitforReadONConnectCheckEdit.TabIndex = 15
        '
        'ListeningPortSpinEdit
        '
        Me.ListeningPortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ListeningPort", True))
        Me.ListeningPortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ListeningPortSpinEdit.Location = New System.Drawing.Point(194, 474)
        Me.ListeningPortSpinEdit.MenuManager = Me.BarManager1
        Me.ListeningPortSpinEdit.Name = "ListeningPortSpinEdit"
        Me.ListeningPortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ListeningPortSpinEdit.Size = New System.Drawing.Size(255, 20)
        Me.ListeningPortSpinEdit.StyleController = Me.DataLayoutControl2
        Me.ListeningPortSpinEdit.TabIndex = 19
        '
        'RegularConnectSecondsSpinEdit
        '
        Me.RegularConnectSecondsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "RegularConnectSeconds", True))
        Me.RegularConnectSecondsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RegularConnectSecondsSpinEdit.Location = New System.Drawing.Point(194, 524)
        Me.RegularConnectSecondsSpinEdit.MenuManager = Me.BarManager1
        Me.RegularConnectSecondsSpinEdit.Name = "RegularConnectSecondsSpinEdit"
        Me.RegularConnectSecondsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RegularConnectSecondsSpinEdit.Size = New System.Drawing.Size(255, 20)
        Me.RegularConnectSecondsSpinEdit.StyleController = Me.DataLayoutControl2
        Me.RegularConnectSecondsSpinEdit.TabIndex = 20
        '
        'ItemForConnectionType
        '
        Me.ItemForConnectionType.Control = Me.ConnectionTypeTextEdit
        Me.ItemForConnectionType.CustomizationFormText = "Connection Type"
        Me.ItemForConnectionType.Location = New System.Drawing.Point(0, 60)
        Me.ItemForConnectionType.Name = "ItemForConnectionType"
        Me.ItemForConnectionType.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForConnectionType.Size = New System.Drawing.Size(453, 60)
        Me.ItemForConnectionType.Text = "Connection Type"
        Me.ItemForConnectionType.TextSize = New System.Drawing.Size(94, 13)
        Me.ItemForConnectionType.TextToControlDistance = 5
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "LayoutControlGroup3"
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup4})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.OptionsItemText.TextToControlDistance = 25
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(474, 629)
        Me.LayoutControlGroup3.Text = "LayoutControlGroup3"
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.AllowDrawBackground = False
        Me.LayoutControlGroup4.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDeviceName, Me.ItemForTimeOutMS, Me.ItemForCPSetting_Parent, Me.ItemForReceiveBuffLen, Me.ItemForConnectEachTime, Me.ItemForRemotePort, Me.ItemForLocalPort, Me.ItemForWaitforReadONConnect, Me.LayoutControlItem1, Me.ItemForIPAddress, Me.ItemForRegularConnectSeconds, Me.ItemForListeningPort})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup4.OptionsItemText.TextToControlDistance = 25
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(454, 609)
        Me.LayoutControlGroup4.Text = "autoGeneratedGroup0"
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.CustomizationFormText = "Device Name"
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDeviceName.Size = New System.Drawing.Size(454, 50)
        Me.ItemForDeviceName.Text = "Device Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForTimeOutMS
        '
        Me.ItemForTimeOutMS.Control = Me.TimeOutMSSpinEdit
        Me.ItemForTimeOutMS.CustomizationFormText = "Time Out MS"
        Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 50)
        Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
        Me.ItemForTimeOutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTimeOutMS.Size = New System.Drawing.Size(454, 50)
        Me.ItemForTimeOutMS.Text = "Time Out MS"
        Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForCPSetting_Parent
        '
        Me.ItemForCPSetting_Parent.Control = Me.cpPopup
        Me.ItemForCPSetting_Parent.CustomizationFormText = "CP Setting_Parent"
        Me.ItemForCPSetting_Parent.Location = New System.Drawing.Point(0, 200)
        Me.ItemForCPSetting_Parent.Name = "ItemForCPSetting_Parent"
        Me.ItemForCPSetting_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForCPSetting_Parent.Size = New System.Drawing.Size(454, 50)
        Me.ItemForCPSetting_Parent.Text = "Comm Port Settings"
        Me.ItemForCPSetting_Parent.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForReceiveBuffLen
        '
        Me.ItemForReceiveBuffLen.Control = Me.ReceiveBuffLenSpinEdit
        Me.ItemForReceiveBuffLen.CustomizationFormText = "Receive Buff Len"
        Me.ItemForReceiveBuffLen.Location = New System.Drawing.Point(0, 250)
        Me.ItemForReceiveBuffLen.Name = "ItemForReceiveBuffLen"
        Me.ItemForReceiveBuffLen.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReceiveBuffLen.Size = New System.Drawing.Size(454, 50)
        Me.ItemForReceiveBuffLen.Text = "Receive Buff Len"
        Me.ItemForReceiveBuffLen.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForConnectEachTime
        '
        Me.ItemForConnectEachTime.Control = Me.ConnectEachTimeCheckEdit
        Me.ItemForConnectEachTime.CustomizationFormText = "Connect Each Time"
        Me.ItemForConnectEachTime.Location = New System.Drawing.Point(0, 300)
        Me.ItemForConnectEachTime.Name = "ItemForConnectEachTime"
        Me.ItemForConnectEachTime.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForConnectEachTime.Size = New System.Drawing.Size(454, 49)
        Me.ItemForConnectEachTime.Text = "Connect Each Time"
        Me.ItemForConnectEachTime.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForRemotePort
        '
        Me.ItemForRemotePort.Control = Me.RemotePortSpinEdit
        Me.ItemForRemotePort.CustomizationFormText = "Remote Port"
        Me.ItemForRemotePort.Location = New System.Drawing.Point(0, 349)
        Me.ItemForRemotePort.Name = "ItemForRemotePort"
        Me.ItemForRemotePort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRemotePort.Size = New System.Drawing.Size(454, 50)
        Me.ItemForRemotePort.Text = "Remote Port"
        Me.ItemForRemotePort.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForLocalPort
        '
        Me.ItemForLocalPort.Control = Me.LocalPortSpinEdit
        Me.ItemForLocalPort.CustomizationFormText = "Local Port"
        Me.ItemForLocalPort.Location = New System.Drawing.Point(0, 399)
        Me.ItemForLocalPort.Name = "ItemForLocalPort"
        Me.ItemForLocalPort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForLocalPort.Size = New System.Drawing.Size(454, 50)
        Me.ItemForLocalPort.Text = "Local Port"
        Me.ItemForLocalPort.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForWaitforReadONConnect
        '
        Me.ItemForWaitforReadONConnect.Control = Me.WaitforReadONConnectCheckEdit
        Me.ItemForWaitforReadONConnect.CustomizationFormText = "Waitfor Read ON Connect"
        Me.ItemForWaitforReadONConnect.Location = New System.Drawing.Point(0, 549)
        Me.ItemForWaitforReadONConnect.Name = "ItemForWaitforReadONConnect"
        Me.ItemForWaitforReadONConnect.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForWaitforReadONConnect.Size = New System.Drawing.Size(454, 60)
        Me.ItemForWaitforReadONConnect.Text = "Waitfor Read ON Connect"
        Me.ItemForWaitforReadONConnect.TextSize = New System.Drawing.Size(144, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.ConnectionTypeLookUpEdit
        Me.LayoutControlItem1.CustomizationFormText = "Connection Type"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 100)
        Me.LayoutControlItem1.Name = "ItemForConnectionType"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(454, 50)
        Me.LayoutControlItem1.Text = "Connection Type"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.CustomizationFormText = "IP Address"
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 150)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(454, 50)
        Me.ItemForIPAddress.Text = "IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForRegularConnectSeconds
        '
        Me.ItemForRegularConnectSeconds.Control = Me.RegularConnectSecondsSpinEdit
        Me.ItemForRegularConnectSeconds.CustomizationFormText = "Regular Connect Seconds"
        Me.ItemForRegularConnectSeconds.Location = New System.Drawing.Point(0, 499)
        Me.ItemForRegularConnectSeconds.Name = "ItemForRegularConnectSeconds"
        Me.ItemForRegularConnectSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRegularConnectSeconds.Size = New System.Drawing.Size(454, 50)
        Me.ItemForRegularConnectSeconds.Text = " Seconds between heartbeats"
        Me.ItemForRegularConnectSeconds.TextSize = New System.Drawing.Size(144, 13)
        '
        'ItemForListeningPort
        '
        Me.ItemForListeningPort.Control = Me.ListeningPortSpinEdit
        Me.ItemForListeningPort.CustomizationFormText = "Listening Port"
        Me.ItemForListeningPort.Location = New System.Drawing.Point(0, 449)
        Me.ItemForListeningPort.Name = "ItemForListeningPort"
        Me.ItemForListeningPort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForListeningPort.Size = New System.Drawing.Size(454, 50)
        Me.ItemForListeningPort.Text = "Listening Port"
        Me.ItemForListeningPort.TextSize = New System.Drawing.Size(144, 13)
        '
        'frmPagerConnectionEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1054, 774)
        Me.Controls.Add(Me.PopupContainerControl1)
        Me.Controls.Add(Me.DataLayoutControl2)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmPagerConnectionEdit"
        Me.Text = "Edit Pager Connection"
        CType(Me.PagerConSettingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.PolarityLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BaudLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlphaNumericLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToneLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LanguageLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ControlBitLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPolarity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForBaud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAlphaNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForControlBit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl2.ResumeLayout(False)
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectionTypeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cpPopup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupContainerControl1.ResumeLayout(False)
        CType(Me.ReceiveBuffLenSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectEachTimeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectionTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaitforReadONConnectCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListeningPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegularConnectSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForConnectionType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCPSetting_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForConnectEachTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLocalPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForWaitforReadONConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PagerConSettingBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NMConnectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents PolarityLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents BaudLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents AlphaNumericLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ToneLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LanguageLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ControlBitLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForPolarity As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForBaud As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForAlphaNumeric As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTone As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLanguage As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForControlBit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DataLayoutControl2 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ConnectionTypeTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TimeOutMSSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForConnectionType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeOutMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForCPSetting_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cpPopup As DevExpress.XtraEditors.PopupContainerEdit
    Friend WithEvents PopupContainerControl1 As DevExpress.XtraEditors.PopupContainerControl
    Friend WithEvents SerialSettings1 As NMControls.SerialSettings
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents ReceiveBuffLenSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ConnectEachTimeCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RemotePortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LocalPortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ConnectionTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForReceiveBuffLen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForConnectEachTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRemotePort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLocalPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents WaitforReadONConnectCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForWaitforReadONConnect As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ListeningPortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForListeningPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RegularConnectSecondsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForRegularConnectSeconds As DevExpress.XtraLayout.LayoutControlItem
End Class
