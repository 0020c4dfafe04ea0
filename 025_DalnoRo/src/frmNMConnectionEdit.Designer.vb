<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNMConnectionEdit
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
        Dim CommPortSetings1 As NMApp.CommPortSetings = New NMApp.CommPortSetings()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TargetLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.TargetEnumBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RemotePortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LocalPortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ConnectionTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ConTypeEnumBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TimeOutMSSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ListeningPortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barPassthrough = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.Splitter_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.IsPassThroughSourceCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.WaitforReadONConnectCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ReceiveBuffLenSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ConnectEachTimeCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.DectProtocolTypeTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.RegularConnectSecondsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.HeartBeatCharsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MinActivityMsgLengthTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.HasMinimumLengthCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForConnectionType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsPassThroughSource = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReceiveBuffLen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForConnectEachTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForWaitforReadONConnect = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForListeningPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDectProtocolType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRemotePort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLocalPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSplitter_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRegularConnectSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForHeartBeatChars = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMinActivityMsgLength = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForHasMinimumLength = New DevExpress.XtraLayout.LayoutControlItem()
        Me.cpPopup = New DevExpress.XtraEditors.PopupContainerEdit()
        Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl()
        Me.SerialSettings1 = New NMControls.SerialSettings()
        Me.lblCommPort = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReConnectSecondsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ItemForReConnectSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetEnumBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectionTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConTypeEnumBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListeningPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Splitter_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsPassThroughSourceCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaitforReadONConnectCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReceiveBuffLenSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectEachTimeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DectProtocolTypeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegularConnectSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeartBeatCharsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinActivityMsgLengthTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HasMinimumLengthCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForConnectionType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsPassThroughSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForConnectEachTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForWaitforReadONConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDectProtocolType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLocalPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSplitter_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHeartBeatChars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMinActivityMsgLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHasMinimumLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cpPopup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupContainerControl1.SuspendLayout()
        CType(Me.ReConnectSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReConnectSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TargetLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IPAddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RemotePortSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LocalPortSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ConnectionTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeOutMSSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ListeningPortSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Splitter_ParentLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsPassThroughSourceCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.WaitforReadONConnectCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReceiveBuffLenSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ConnectEachTimeCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DectProtocolTypeTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RegularConnectSecondsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.HeartBeatCharsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MinActivityMsgLengthTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.HasMinimumLengthCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReConnectSecondsSpinEdit)
        Me.DataLayoutControl1.DataSource = Me.NMConnectionBindingSource
        Me.DataLayoutControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataLayoutControl1.Location = New System.Drawing.Point(-7, 68)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(530, 300, 250, 350)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(686, 708)
        Me.DataLayoutControl1.TabIndex = 14
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(199, 30)
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 4
        '
        'NMConnectionBindingSource
        '
        Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
        '
        'TargetLookUpEdit
        '
        Me.TargetLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "Target", True))
        Me.TargetLookUpEdit.Location = New System.Drawing.Point(199, 110)
        Me.TargetLookUpEdit.Name = "TargetLookUpEdit"
        Me.TargetLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TargetLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Value", "Connection Type", 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)})
        Me.TargetLookUpEdit.Properties.DataSource = Me.TargetEnumBindingSource
        Me.TargetLookUpEdit.Properties.DisplayMember = "Value"
        Me.TargetLookUpEdit.Properties.ShowFooter = False
        Me.TargetLookUpEdit.Properties.ShowHeader = False
        Me.TargetLookUpEdit.Properties.ValueMember = "Key"
        Me.TargetLookUpEdit.Size = New System.Drawing.Size(467, 20)
        Me.TargetLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.TargetLookUpEdit.TabIndex = 11
        '
        'TargetEnumBindingSource
        '
        Me.TargetEnumBindingSource.DataSource = GetType(NMLogic.TargetEnum)
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(199, 194)
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 5
        '
        'RemotePortSpinEdit
        '
        Me.RemotePortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "RemotePort", True))
        Me.RemotePortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RemotePortSpinEdit.Location = New System.Drawing.Point(199, 274)
        Me.RemotePortSpinEdit.Name = "RemotePortSpinEdit"
        Me.RemotePortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RemotePortSpinEdit.Properties.DisplayFormat.FormatString = "0"
        Me.RemotePortSpinEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RemotePortSpinEdit.Properties.EditFormat.FormatString = "0"
        Me.RemotePortSpinEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.RemotePortSpinEdit.Properties.IsFloatValue = False
        Me.RemotePortSpinEdit.Properties.Mask.EditMask = "0#######"
        Me.RemotePortSpinEdit.Size = New System.Drawing.Size(467, 20)
        Me.RemotePortSpinEdit.StyleController = Me.DataLayoutControl1
        Me.RemotePortSpinEdit.TabIndex = 6
        '
        'LocalPortSpinEdit
        '
        Me.LocalPortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "LocalPort", True))
        Me.LocalPortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.LocalPortSpinEdit.Location = New System.Drawing.Point(199, 314)
        Me.LocalPortSpinEdit.Name = "LocalPortSpinEdit"
        Me.LocalPortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LocalPortSpinEdit.Properties.DisplayFormat.FormatString = "0"
        Me.LocalPortSpinEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LocalPortSpinEdit.Properties.EditFormat.FormatString = "0"
        Me.LocalPortSpinEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LocalPortSpinEdit.Properties.IsFloatValue = False
        Me.LocalPortSpinEdit.Properties.Mask.EditMask = "0#######"
        Me.LocalPortSpinEdit.Size = New System.Drawing.Size(467, 20)
        Me.LocalPortSpinEdit.StyleController = Me.DataLayoutControl1
        Me.LocalPortSpinEdit.TabIndex = 7
        '
        'ConnectionTypeLookUpEdit
        '
        Me.ConnectionTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ConnectionType", True))
        Me.ConnectionTypeLookUpEdit.Location = New System.Drawing.Point(199, 70)
        Me.ConnectionTypeLookUpEdit.Name = "ConnectionTypeLookUpEdit"
        Me.ConnectionTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ConnectionTypeLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Value", "Connection Type", 67, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)})
        Me.ConnectionTypeLookUpEdit.Properties.DataSource = Me.ConTypeEnumBindingSource
        Me.ConnectionTypeLookUpEdit.Properties.DisplayMember = "Value"
        Me.ConnectionTypeLookUpEdit.Properties.ShowFooter = False
        Me.ConnectionTypeLookUpEdit.Properties.ShowHeader = False
        Me.ConnectionTypeLookUpEdit.Properties.ValueMember = "Key"
        Me.ConnectionTypeLookUpEdit.Size = New System.Drawing.Size(467, 20)
        Me.ConnectionTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ConnectionTypeLookUpEdit.TabIndex = 8
        '
        'ConTypeEnumBindingSource
        '
        Me.ConTypeEnumBindingSource.DataSource = GetType(NMLogic.ConTypeEnum)
        '
        'TimeOutMSSpinEdit
        '
        Me.TimeOutMSSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "TimeOutMS", True))
        Me.TimeOutMSSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TimeOutMSSpinEdit.Location = New System.Drawing.Point(199, 354)
        Me.TimeOutMSSpinEdit.Name = "TimeOutMSSpinEdit"
        Me.TimeOutMSSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeOutMSSpinEdit.Properties.DisplayFormat.FormatString = "0"
        Me.TimeOutMSSpinEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TimeOutMSSpinEdit.Properties.EditFormat.FormatString = "0"
        Me.TimeOutMSSpinEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TimeOutMSSpinEdit.Properties.IsFloatValue = False
        Me.TimeOutMSSpinEdit.Properties.Mask.EditMask = "0#######"
        Me.TimeOutMSSpinEdit.Size = New System.Drawing.Size(467, 20)
        Me.TimeOutMSSpinEdit.StyleController = Me.DataLayoutControl1
        Me.TimeOutMSSpinEdit.TabIndex = 10
        '
        'ListeningPortSpinEdit
        '
        Me.ListeningPortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ListeningPort", True))
        Me.ListeningPortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ListeningPortSpinEdit.Location = New System.Drawing.Point(199, 234)
        Me.ListeningPortSpinEdit.MenuManager = Me.BarManager1
        Me.ListeningPortSpinEdit.Name = "ListeningPortSpinEdit"
        Me.ListeningPortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ListeningPortSpinEdit.Size = New System.Drawing.Size(467, 20)
        Me.ListeningPortSpinEdit.StyleController = Me.DataLayoutControl1
        Me.ListeningPortSpinEdit.TabIndex = 19
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.BarExit, Me.barPassthrough})
        Me.BarManager1.MaxItemId = 3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barPassthrough, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barSave.Name = "barSave"
        '
        'barPassthrough
        '
        Me.barPassthrough.Caption = "Edit Passthrough Settings"
        Me.barPassthrough.Id = 2
        Me.barPassthrough.ImageOptions.Image = My.Resources.Resources.Link_2
        Me.barPassthrough.Name = "barPassthrough"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 1
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1103, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 830)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1103, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 790)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1103, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 790)
        '
        'Splitter_ParentLookUpEdit
        '
        Me.Splitter_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "Splitter_Parent", True))
        Me.Splitter_ParentLookUpEdit.Location = New System.Drawing.Point(199, 394)
        Me.Splitter_ParentLookUpEdit.MenuManager = Me.BarManager1
        Me.Splitter_ParentLookUpEdit.Name = "Splitter_ParentLookUpEdit"
        Me.Splitter_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Splitter_ParentLookUpEdit.Size = New System.Drawing.Size(467, 20)
        Me.Splitter_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.Splitter_ParentLookUpEdit.TabIndex = 20
        '
        'IsPassThroughSourceCheckEdit
        '
        Me.IsPassThroughSourceCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IsPassThroughSource", True))
        Me.IsPassThroughSourceCheckEdit.Location = New System.Drawing.Point(643, 434)
        Me.IsPassThroughSourceCheckEdit.MenuManager = Me.BarManager1
        Me.IsPassThroughSourceCheckEdit.Name = "IsPassThroughSourceCheckEdit"
        Me.IsPassThroughSourceCheckEdit.Properties.Caption = ""
        Me.IsPassThroughSourceCheckEdit.Size = New System.Drawing.Size(23, 20)
        Me.IsPassThroughSourceCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsPassThroughSourceCheckEdit.TabIndex = 21
        '
        'WaitforReadONConnectCheckEdit
        '
        Me.WaitforReadONConnectCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "WaitforReadONConnect", True))
        Me.WaitforReadONConnectCheckEdit.Location = New System.Drawing.Point(421, 434)
        Me.WaitforReadONConnectCheckEdit.MenuManager = Me.BarManager1
        Me.WaitforReadONConnectCheckEdit.Name = "WaitforReadONConnectCheckEdit"
        Me.WaitforReadONConnectCheckEdit.Properties.Caption = ""
        Me.WaitforReadONConnectCheckEdit.Size = New System.Drawing.Size(23, 20)
        Me.WaitforReadONConnectCheckEdit.StyleController = Me.DataLayoutControl1
        Me.WaitforReadONConnectCheckEdit.TabIndex = 22
        '
        'ReceiveBuffLenSpinEdit
        '
        Me.ReceiveBuffLenSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ReceiveBuffLen", True))
        Me.ReceiveBuffLenSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ReceiveBuffLenSpinEdit.Location = New System.Drawing.Point(199, 474)
        Me.ReceiveBuffLenSpinEdit.MenuManager = Me.BarManager1
        Me.ReceiveBuffLenSpinEdit.Name = "ReceiveBuffLenSpinEdit"
        Me.ReceiveBuffLenSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReceiveBuffLenSpinEdit.Size = New System.Drawing.Size(467, 20)
        Me.ReceiveBuffLenSpinEdit.StyleController = Me.DataLayoutControl1
        Me.ReceiveBuffLenSpinEdit.TabIndex = 23
        '
        'ConnectEachTimeCheckEdit
        '
        Me.ConnectEachTimeCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ConnectEachTime", True))
        Me.ConnectEachTimeCheckEdit.Location = New System.Drawing.Point(199, 434)
        Me.ConnectEachTimeCheckEdit.MenuManager = Me.BarManager1
        Me.ConnectEachTimeCheckEdit.Name = "ConnectEachTimeCheckEdit"
        Me.ConnectEachTimeCheckEdit.Properties.Caption = ""
        Me.ConnectEachTimeCheckEdit.Size = New System.Drawing.Size(23, 20)
        Me.ConnectEachTimeCheckEdit.StyleController = Me.DataLayoutControl1
        Me.ConnectEachTimeCheckEdit.TabIndex = 24
        '
        'DectProtocolTypeTextEdit
        '
        Me.DectProtocolTypeTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DectProtocolType", True))
        Me.DectProtocolTypeTextEdit.Location = New System.Drawing.Point(201, 152)
        Me.DectProtocolTypeTextEdit.MenuManager = Me.BarManager1
        Me.DectProtocolTypeTextEdit.Name = "DectProtocolTypeTextEdit"
        Me.DectProtocolTypeTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DectProtocolTypeTextEdit.Properties.NullText = ""
        Me.DectProtocolTypeTextEdit.Size = New System.Drawing.Size(463, 20)
        Me.DectProtocolTypeTextEdit.StyleController = Me.DataLayoutControl1
        Me.DectProtocolTypeTextEdit.TabIndex = 25
        '
        'RegularConnectSecondsSpinEdit
        '
        Me.RegularConnectSecondsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "RegularConnectSeconds", True))
        Me.RegularConnectSecondsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RegularConnectSecondsSpinEdit.Location = New System.Drawing.Point(199, 514)
        Me.RegularConnectSecondsSpinEdit.MenuManager = Me.BarManager1
        Me.RegularConnectSecondsSpinEdit.Name = "RegularConnectSecondsSpinEdit"
        Me.RegularConnectSecondsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RegularConnectSecondsSpinEdit.Size = New System.Drawing.Size(134, 20)
        Me.RegularConnectSecondsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.RegularConnectSecondsSpinEdit.TabIndex = 26
        '
        'HeartBeatCharsTextEdit
        '
        Me.HeartBeatCharsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "HeartBeatChars", True))
        Me.HeartBeatCharsTextEdit.Location = New System.Drawing.Point(199, 554)
        Me.HeartBeatCharsTextEdit.MenuManager = Me.BarManager1
        Me.HeartBeatCharsTextEdit.Name = "HeartBeatCharsTextEdit"
        Me.HeartBeatCharsTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.HeartBeatCharsTextEdit.StyleController = Me.DataLayoutControl1
        Me.HeartBeatCharsTextEdit.TabIndex = 27
        '
        'MinActivityMsgLengthTextEdit
        '
        Me.MinActivityMsgLengthTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "MinActivityMsgLength", True))
        Me.MinActivityMsgLengthTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MinActivityMsgLengthTextEdit.Location = New System.Drawing.Point(530, 594)
        Me.MinActivityMsgLengthTextEdit.MenuManager = Me.BarManager1
        Me.MinActivityMsgLengthTextEdit.Name = "MinActivityMsgLengthTextEdit"
        Me.MinActivityMsgLengthTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MinActivityMsgLengthTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MinActivityMsgLengthTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MinActivityMsgLengthTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.MinActivityMsgLengthTextEdit.Properties.Mask.EditMask = "N0"
        Me.MinActivityMsgLengthTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MinActivityMsgLengthTextEdit.Properties.MaxValue = New Decimal(New Integer() {500, 0, 0, 0})
        Me.MinActivityMsgLengthTextEdit.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.MinActivityMsgLengthTextEdit.Size = New System.Drawing.Size(136, 20)
        Me.MinActivityMsgLengthTextEdit.StyleController = Me.DataLayoutControl1
        Me.MinActivityMsgLengthTextEdit.TabIndex = 28
        '
        'HasMinimumLengthCheckEdit
        '
        Me.HasMinimumLengthCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "HasMinimumLength", True))
        Me.HasMinimumLengthCheckEdit.Location = New System.Drawing.Point(199, 594)
        Me.HasMinimumLengthCheckEdit.MenuManager = Me.BarManager1
        Me.HasMinimumLengthCheckEdit.Name = "HasMinimumLengthCheckEdit"
        Me.HasMinimumLengthCheckEdit.Properties.Caption = ""
        Me.HasMinimumLengthCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.HasMinimumLengthCheckEdit.Size = New System.Drawing.Size(132, 20)
        Me.HasMinimumLengthCheckEdit.StyleController = Me.DataLayoutControl1
        Me.HasMinimumLengthCheckEdit.TabIndex = 29
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "Root"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroup3})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 30
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(686, 708)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForConnectionType, Me.LayoutControlItem3, Me.ItemForIPAddress, Me.ItemForIsPassThroughSource, Me.ItemForReceiveBuffLen, Me.ItemForConnectEachTime, Me.ItemForWaitforReadONConnect, Me.ItemForListeningPort, Me.LayoutControlItem4, Me.ItemForDectProtocolType, Me.ItemForRemotePort, Me.ItemForLocalPort, Me.ItemForTimeOutMS, Me.ItemForSplitter_Parent, Me.ItemForRegularConnectSeconds, Me.ItemForReConnectSeconds})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(666, 524)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(40, 40, 40, 40)
        '
        'ItemForConnectionType
        '
        Me.ItemForConnectionType.Control = Me.ConnectionTypeLookUpEdit
        Me.ItemForConnectionType.CustomizationFormText = "Connection Type  "
        Me.ItemForConnectionType.Location = New System.Drawing.Point(0, 40)
        Me.ItemForConnectionType.Name = "ItemForConnectionType"
        Me.ItemForConnectionType.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForConnectionType.Size = New System.Drawing.Size(666, 40)
        Me.ItemForConnectionType.Text = "Connection Type"
        Me.ItemForConnectionType.TextSize = New System.Drawing.Size(149, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.DeviceNameTextEdit
        Me.LayoutControlItem3.CustomizationFormText = "Connection Name"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.LayoutControlItem3.Size = New System.Drawing.Size(666, 40)
        Me.LayoutControlItem3.Text = "Device Name"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.CustomizationFormText = "IP Address"
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 164)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(666, 40)
        Me.ItemForIPAddress.Text = "IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForIsPassThroughSource
        '
        Me.ItemForIsPassThroughSource.Control = Me.IsPassThroughSourceCheckEdit
        Me.ItemForIsPassThroughSource.CustomizationFormText = "Is Pass Through Source"
        Me.ItemForIsPassThroughSource.Location = New System.Drawing.Point(444, 404)
        Me.ItemForIsPassThroughSource.Name = "ItemForIsPassThroughSource"
        Me.ItemForIsPassThroughSource.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIsPassThroughSource.Size = New System.Drawing.Size(222, 40)
        Me.ItemForIsPassThroughSource.Text = "Is Pass Through Source"
        Me.ItemForIsPassThroughSource.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForReceiveBuffLen
        '
        Me.ItemForReceiveBuffLen.Control = Me.ReceiveBuffLenSpinEdit
        Me.ItemForReceiveBuffLen.CustomizationFormText = "Receive Buff Length"
        Me.ItemForReceiveBuffLen.Location = New System.Drawing.Point(0, 444)
        Me.ItemForReceiveBuffLen.Name = "ItemForReceiveBuffLen"
        Me.ItemForReceiveBuffLen.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForReceiveBuffLen.Size = New System.Drawing.Size(666, 40)
        Me.ItemForReceiveBuffLen.Text = "Receive Buff Length"
        Me.ItemForReceiveBuffLen.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForConnectEachTime
        '
        Me.ItemForConnectEachTime.Control = Me.ConnectEachTimeCheckEdit
        Me.ItemForConnectEachTime.CustomizationFormText = "Connect Each Time"
        Me.ItemForConnectEachTime.Location = New System.Drawing.Point(0, 404)
        Me.ItemForConnectEachTime.Name = "ItemForConnectEachTime"
        Me.ItemForConnectEachTime.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForConnectEachTime.Size = New System.Drawing.Size(222, 40)
        Me.ItemForConnectEachTime.Text = "Connect Each Time"
        Me.ItemForConnectEachTime.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForWaitforReadONConnect
        '
        Me.ItemForWaitforReadONConnect.Control = Me.WaitforReadONConnectCheckEdit
        Me.ItemForWaitforReadONConnect.CustomizationFormText = "Waitfor Read ON Connect"
        Me.ItemForWaitforReadONConnect.Location = New System.Drawing.Point(222, 404)
        Me.ItemForWaitforReadONConnect.Name = "ItemForWaitforReadONConnect"
        Me.ItemForWaitforReadONConnect.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForWaitforReadONConnect.Size = New System.Drawing.Size(222, 40)
        Me.ItemForWaitforReadONConnect.Text = "Waitfor Read ON Connect"
        Me.ItemForWaitforReadONConnect.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForListeningPort
        '
        Me.ItemForListeningPort.Control = Me.ListeningPortSpinEdit
        Me.ItemForListeningPort.CustomizationFormText = "Listening Port"
        Me.ItemForListeningPort.Location = New System.Drawing.Point(0, 204)
        Me.ItemForListeningPort.Name = "ItemForListeningPort"
        Me.ItemForListeningPort.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForListeningPort.Size = New System.Drawing.Size(666, 40)
        Me.ItemForListeningPort.Text = "Listening Port"
        Me.ItemForListeningPort.TextSize = New System.Drawing.Size(149, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.TargetLookUpEdit
        Me.LayoutControlItem4.CustomizationFormText = "Protocol Type"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 80)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(666, 40)
        Me.LayoutControlItem4.Text = "Connection Target"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForDectProtocolType
        '
        Me.ItemForDectProtocolType.Control = Me.DectProtocolTypeTextEdit
        Me.ItemForDectProtocolType.CustomizationFormText = "Dect Protocol Type"
        Me.ItemForDectProtocolType.Location = New System.Drawing.Point(0, 120)
        Me.ItemForDectProtocolType.Name = "ItemForDectProtocolType"
        Me.ItemForDectProtocolType.Size = New System.Drawing.Size(666, 44)
        Me.ItemForDectProtocolType.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDectProtocolType.Text = "Dect Protocol Type"
        Me.ItemForDectProtocolType.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForRemotePort
        '
        Me.ItemForRemotePort.Control = Me.RemotePortSpinEdit
        Me.ItemForRemotePort.CustomizationFormText = "Remote Port"
        Me.ItemForRemotePort.Location = New System.Drawing.Point(0, 244)
        Me.ItemForRemotePort.Name = "ItemForRemotePort"
        Me.ItemForRemotePort.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForRemotePort.Size = New System.Drawing.Size(666, 40)
        Me.ItemForRemotePort.Text = "Remote Port"
        Me.ItemForRemotePort.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForLocalPort
        '
        Me.ItemForLocalPort.Control = Me.LocalPortSpinEdit
        Me.ItemForLocalPort.CustomizationFormText = "Local Port"
        Me.ItemForLocalPort.Location = New System.Drawing.Point(0, 284)
        Me.ItemForLocalPort.Name = "ItemForLocalPort"
        Me.ItemForLocalPort.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForLocalPort.Size = New System.Drawing.Size(666, 40)
        Me.ItemForLocalPort.Text = "Local Port"
        Me.ItemForLocalPort.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForTimeOutMS
        '
        Me.ItemForTimeOutMS.Control = Me.TimeOutMSSpinEdit
        Me.ItemForTimeOutMS.CustomizationFormText = "Time Out MS"
        Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 324)
        Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
        Me.ItemForTimeOutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForTimeOutMS.Size = New System.Drawing.Size(666, 40)
        Me.ItemForTimeOutMS.Text = "Time Out MS"
        Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForSplitter_Parent
        '
        Me.ItemForSplitter_Parent.Control = Me.Splitter_ParentLookUpEdit
        Me.ItemForSplitter_Parent.CustomizationFormText = "Splitter"
        Me.ItemForSplitter_Parent.Location = New System.Drawing.Point(0, 364)
        Me.ItemForSplitter_Parent.Name = "ItemForSplitter_Parent"
        Me.ItemForSplitter_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForSplitter_Parent.Size = New System.Drawing.Size(666, 40)
        Me.ItemForSplitter_Parent.Text = "Splitter"
        Me.ItemForSplitter_Parent.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForRegularConnectSeconds
        '
        Me.ItemForRegularConnectSeconds.Control = Me.RegularConnectSecondsSpinEdit
        Me.ItemForRegularConnectSeconds.CustomizationFormText = "Regular Connect Seconds"
        Me.ItemForRegularConnectSeconds.Location = New System.Drawing.Point(0, 484)
        Me.ItemForRegularConnectSeconds.Name = "ItemForRegularConnectSeconds"
        Me.ItemForRegularConnectSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForRegularConnectSeconds.Size = New System.Drawing.Size(333, 40)
        Me.ItemForRegularConnectSeconds.Text = "Regular Connect Seconds"
        Me.ItemForRegularConnectSeconds.TextSize = New System.Drawing.Size(149, 13)
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.AllowDrawBackground = False
        Me.LayoutControlGroup3.CustomizationFormText = "autoGeneratedGroup1"
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForHeartBeatChars, Me.ItemForMinActivityMsgLength, Me.ItemForHasMinimumLength})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 524)
        Me.LayoutControlGroup3.Name = "autoGeneratedGroup1"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(666, 154)
        '
        'ItemForHeartBeatChars
        '
        Me.ItemForHeartBeatChars.Control = Me.HeartBeatCharsTextEdit
        Me.ItemForHeartBeatChars.Location = New System.Drawing.Point(0, 0)
        Me.ItemForHeartBeatChars.Name = "ItemForHeartBeatChars"
        Me.ItemForHeartBeatChars.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForHeartBeatChars.Size = New System.Drawing.Size(666, 40)
        Me.ItemForHeartBeatChars.Text = "Heart Beat Characters"
        Me.ItemForHeartBeatChars.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForMinActivityMsgLength
        '
        Me.ItemForMinActivityMsgLength.Control = Me.MinActivityMsgLengthTextEdit
        Me.ItemForMinActivityMsgLength.Location = New System.Drawing.Point(331, 40)
        Me.ItemForMinActivityMsgLength.Name = "ItemForMinActivityMsgLength"
        Me.ItemForMinActivityMsgLength.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMinActivityMsgLength.Size = New System.Drawing.Size(335, 114)
        Me.ItemForMinActivityMsgLength.Text = "Minimum Activity Msg Length"
        Me.ItemForMinActivityMsgLength.TextSize = New System.Drawing.Size(149, 13)
        '
        'ItemForHasMinimumLength
        '
        Me.ItemForHasMinimumLength.Control = Me.HasMinimumLengthCheckEdit
        Me.ItemForHasMinimumLength.Location = New System.Drawing.Point(0, 40)
        Me.ItemForHasMinimumLength.Name = "ItemForHasMinimumLength"
        Me.ItemForHasMinimumLength.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForHasMinimumLength.Size = New System.Drawing.Size(331, 114)
        Me.ItemForHasMinimumLength.Text = "Has Min Length for Activity Log"
        Me.ItemForHasMinimumLength.TextSize = New System.Drawing.Size(149, 13)
        '
        'cpPopup
        '
        Me.cpPopup.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "CPSetting_Parent", True))
        Me.cpPopup.EditValue = "Comm Port Settings"
        Me.cpPopup.Location = New System.Drawing.Point(751, 88)
        Me.cpPopup.Name = "cpPopup"
        Me.cpPopup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cpPopup.Properties.PopupControl = Me.PopupContainerControl1
        Me.cpPopup.Properties.PopupResizeMode = DevExpress.XtraEditors.Controls.ResizeMode.LiveResize
        Me.cpPopup.Properties.ShowPopupCloseButton = False
        Me.cpPopup.Properties.ShowPopupShadow = False
        Me.cpPopup.Size = New System.Drawing.Size(302, 20)
        Me.cpPopup.TabIndex = 17
        '
        'PopupContainerControl1
        '
        Me.PopupContainerControl1.Controls.Add(Me.SerialSettings1)
        Me.PopupContainerControl1.Location = New System.Drawing.Point(751, 129)
        Me.PopupContainerControl1.Name = "PopupContainerControl1"
        Me.PopupContainerControl1.Size = New System.Drawing.Size(302, 225)
        Me.PopupContainerControl1.TabIndex = 18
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
        Me.SerialSettings1.Size = New System.Drawing.Size(302, 225)
        Me.SerialSettings1.TabIndex = 0
        '
        'lblCommPort
        '
        Me.lblCommPort.AutoSize = True
        Me.lblCommPort.BackColor = System.Drawing.Color.Transparent
        Me.lblCommPort.Location = New System.Drawing.Point(684, 91)
        Me.lblCommPort.Name = "lblCommPort"
        Me.lblCommPort.Size = New System.Drawing.Size(61, 13)
        Me.lblCommPort.TabIndex = 23
        Me.lblCommPort.Text = "Comm  Port"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(730, 581)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(305, 49)
        Me.Label1.TabIndex = 29
        '
        'ReConnectSecondsSpinEdit
        '
        Me.ReConnectSecondsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ReConnectSeconds", True))
        Me.ReConnectSecondsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ReConnectSecondsSpinEdit.Location = New System.Drawing.Point(532, 514)
        Me.ReConnectSecondsSpinEdit.MenuManager = Me.BarManager1
        Me.ReConnectSecondsSpinEdit.Name = "ReConnectSecondsSpinEdit"
        Me.ReConnectSecondsSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ReConnectSecondsSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ReConnectSecondsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReConnectSecondsSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.ReConnectSecondsSpinEdit.Properties.Mask.EditMask = "N0"
        Me.ReConnectSecondsSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ReConnectSecondsSpinEdit.Size = New System.Drawing.Size(134, 20)
        Me.ReConnectSecondsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.ReConnectSecondsSpinEdit.TabIndex = 30
        '
        'ItemForReConnectSeconds
        '
        Me.ItemForReConnectSeconds.Control = Me.ReConnectSecondsSpinEdit
        Me.ItemForReConnectSeconds.Location = New System.Drawing.Point(333, 484)
        Me.ItemForReConnectSeconds.Name = "ItemForReConnectSeconds"
        Me.ItemForReConnectSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForReConnectSeconds.Size = New System.Drawing.Size(333, 40)
        Me.ItemForReConnectSeconds.Text = "Reconnect On Fail Seconds"
        Me.ItemForReConnectSeconds.TextSize = New System.Drawing.Size(149, 13)
        '
        'frmNMConnectionEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1103, 830)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCommPort)
        Me.Controls.Add(Me.PopupContainerControl1)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.cpPopup)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmNMConnectionEdit"
        Me.Text = "Connection Group"
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetEnumBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectionTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConTypeEnumBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListeningPortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Splitter_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsPassThroughSourceCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaitforReadONConnectCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReceiveBuffLenSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectEachTimeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DectProtocolTypeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegularConnectSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeartBeatCharsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinActivityMsgLengthTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HasMinimumLengthCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForConnectionType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsPassThroughSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForConnectEachTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForWaitforReadONConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDectProtocolType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLocalPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSplitter_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHeartBeatChars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMinActivityMsgLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHasMinimumLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cpPopup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupContainerControl1.ResumeLayout(False)
        CType(Me.ReConnectSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReConnectSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NMConnectionBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RemotePortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LocalPortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ConnectionTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TimeOutMSSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TargetLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForIPAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRemotePort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLocalPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForConnectionType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeOutMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ConTypeEnumBindingSource As BindingSource
    Friend WithEvents TargetEnumBindingSource As BindingSource
    Friend WithEvents cpPopup As DevExpress.XtraEditors.PopupContainerEdit
    Friend WithEvents PopupContainerControl1 As DevExpress.XtraEditors.PopupContainerControl
    Friend WithEvents SerialSettings1 As NMControls.SerialSettings
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents ListeningPortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForListeningPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barPassthrough As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Splitter_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForSplitter_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents IsPassThroughSourceCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForIsPassThroughSource As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents WaitforReadONConnectCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ReceiveBuffLenSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ConnectEachTimeCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForReceiveBuffLen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForConnectEachTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForWaitforReadONConnect As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DectProtocolTypeTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForDectProtocolType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lblCommPort As Label
    Friend WithEvents RegularConnectSecondsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForRegularConnectSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents Label1 As Label
    Friend WithEvents HeartBeatCharsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MinActivityMsgLengthTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForHeartBeatChars As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMinActivityMsgLength As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HasMinimumLengthCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForHasMinimumLength As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents ReConnectSecondsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForReConnectSeconds As DevExpress.XtraLayout.LayoutControlItem
End Class
