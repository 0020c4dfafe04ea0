<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinterConnection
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
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.ConnectEachTimeCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RemotePortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.TimeOutMSSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForConnectEachTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRemotePort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForConnectionTypeString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTargetTypeString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.NamePortBindingSource = New System.Windows.Forms.BindingSource()
        Me.ConnectionTypeStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TargetTypeStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.ConnectEachTimeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForConnectEachTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForConnectionTypeString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTargetTypeString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NamePortBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectionTypeStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetTypeStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NMConnectionBindingSource
        '
        Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.ConnectEachTimeCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IPAddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RemotePortSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeOutMSSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ConnectionTypeStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TargetTypeStringTextEdit)
        Me.DataLayoutControl1.DataSource = Me.NMConnectionBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(38, 49)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(577, 371)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'ConnectEachTimeCheckEdit
        '
        Me.ConnectEachTimeCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ConnectEachTime", True))
        Me.ConnectEachTimeCheckEdit.Location = New System.Drawing.Point(119, 225)
        Me.ConnectEachTimeCheckEdit.Name = "ConnectEachTimeCheckEdit"
        Me.ConnectEachTimeCheckEdit.Properties.Caption = ""
        Me.ConnectEachTimeCheckEdit.Size = New System.Drawing.Size(433, 19)
        Me.ConnectEachTimeCheckEdit.StyleController = Me.DataLayoutControl1
        Me.ConnectEachTimeCheckEdit.TabIndex = 4
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(119, 125)
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.IPAddressTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(433, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 6
        '
        'RemotePortSpinEdit
        '
        Me.RemotePortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "RemotePort", True))
        Me.RemotePortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RemotePortSpinEdit.Location = New System.Drawing.Point(119, 175)
        Me.RemotePortSpinEdit.Name = "RemotePortSpinEdit"
        Me.RemotePortSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RemotePortSpinEdit.Size = New System.Drawing.Size(433, 20)
        Me.RemotePortSpinEdit.StyleController = Me.DataLayoutControl1
        Me.RemotePortSpinEdit.TabIndex = 7
        '
        'TimeOutMSSpinEdit
        '
        Me.TimeOutMSSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "TimeOutMS", True))
        Me.TimeOutMSSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TimeOutMSSpinEdit.Location = New System.Drawing.Point(119, 75)
        Me.TimeOutMSSpinEdit.Name = "TimeOutMSSpinEdit"
        Me.TimeOutMSSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeOutMSSpinEdit.Size = New System.Drawing.Size(433, 20)
        Me.TimeOutMSSpinEdit.StyleController = Me.DataLayoutControl1
        Me.TimeOutMSSpinEdit.TabIndex = 8
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "NamePort", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(119, 25)
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DeviceNameTextEdit.Properties.NullText = ""
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(433, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 5
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(577, 371)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForConnectEachTime, Me.ItemForTimeOutMS, Me.ItemForIPAddress, Me.ItemForRemotePort, Me.ItemForConnectionTypeString, Me.ItemForTargetTypeString, Me.ItemForDeviceName})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(557, 351)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForConnectEachTime
        '
        Me.ItemForConnectEachTime.Control = Me.ConnectEachTimeCheckEdit
        Me.ItemForConnectEachTime.CustomizationFormText = "Connect Each Time"
        Me.ItemForConnectEachTime.Location = New System.Drawing.Point(0, 200)
        Me.ItemForConnectEachTime.Name = "ItemForConnectEachTime"
        Me.ItemForConnectEachTime.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForConnectEachTime.Size = New System.Drawing.Size(557, 49)
        Me.ItemForConnectEachTime.Text = "Connect Each Time"
        Me.ItemForConnectEachTime.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForTimeOutMS
        '
        Me.ItemForTimeOutMS.Control = Me.TimeOutMSSpinEdit
        Me.ItemForTimeOutMS.CustomizationFormText = "Time Out MS"
        Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 50)
        Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
        Me.ItemForTimeOutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTimeOutMS.Size = New System.Drawing.Size(557, 50)
        Me.ItemForTimeOutMS.Text = "Time Out MS"
        Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.CustomizationFormText = "IP Address"
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 100)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(557, 50)
        Me.ItemForIPAddress.Text = "IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForRemotePort
        '
        Me.ItemForRemotePort.Control = Me.RemotePortSpinEdit
        Me.ItemForRemotePort.CustomizationFormText = "Remote Port"
        Me.ItemForRemotePort.Location = New System.Drawing.Point(0, 150)
        Me.ItemForRemotePort.Name = "ItemForRemotePort"
        Me.ItemForRemotePort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRemotePort.Size = New System.Drawing.Size(557, 50)
        Me.ItemForRemotePort.Text = "Remote Port"
        Me.ItemForRemotePort.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForConnectionTypeString
        '
        Me.ItemForConnectionTypeString.Control = Me.ConnectionTypeStringTextEdit
        Me.ItemForConnectionTypeString.CustomizationFormText = "Connection Type"
        Me.ItemForConnectionTypeString.Location = New System.Drawing.Point(0, 249)
        Me.ItemForConnectionTypeString.Name = "ItemForConnectionTypeString"
        Me.ItemForConnectionTypeString.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForConnectionTypeString.Size = New System.Drawing.Size(557, 50)
        Me.ItemForConnectionTypeString.Text = "Connection Type"
        Me.ItemForConnectionTypeString.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForTargetTypeString
        '
        Me.ItemForTargetTypeString.Control = Me.TargetTypeStringTextEdit
        Me.ItemForTargetTypeString.CustomizationFormText = "Target Type"
        Me.ItemForTargetTypeString.Location = New System.Drawing.Point(0, 299)
        Me.ItemForTargetTypeString.Name = "ItemForTargetTypeString"
        Me.ItemForTargetTypeString.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTargetTypeString.Size = New System.Drawing.Size(557, 52)
        Me.ItemForTargetTypeString.Text = "Target Type"
        Me.ItemForTargetTypeString.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.CustomizationFormText = "Printer"
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDeviceName.Size = New System.Drawing.Size(557, 50)
        Me.ItemForDeviceName.Text = "Printer"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(91, 13)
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
        Me.BarManager1.MaxItemId = 3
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
        Me.BarSave.Glyph = My.Resources.Resources.Network_Printer_Save
        Me.BarSave.Id = 0
        Me.BarSave.Name = "BarSave"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(687, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 450)
        Me.barDockControlBottom.Size = New System.Drawing.Size(687, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 411)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(687, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 411)
        '
        'NamePortBindingSource
        '
        Me.NamePortBindingSource.DataSource = GetType(NMApp.Product.Printing.NamePort)
        '
        'ConnectionTypeStringTextEdit
        '
        Me.ConnectionTypeStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ConnectionTypeString", True))
        Me.ConnectionTypeStringTextEdit.Location = New System.Drawing.Point(119, 274)
        Me.ConnectionTypeStringTextEdit.Name = "ConnectionTypeStringTextEdit"
        Me.ConnectionTypeStringTextEdit.Properties.AllowFocused = False
        Me.ConnectionTypeStringTextEdit.Properties.AppearanceReadOnly.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ConnectionTypeStringTextEdit.Properties.AppearanceReadOnly.BorderColor = System.Drawing.Color.Transparent
        Me.ConnectionTypeStringTextEdit.Properties.AppearanceReadOnly.Options.UseBackColor = True
        Me.ConnectionTypeStringTextEdit.Properties.AppearanceReadOnly.Options.UseBorderColor = True
        Me.ConnectionTypeStringTextEdit.Properties.ReadOnly = True
        Me.ConnectionTypeStringTextEdit.Size = New System.Drawing.Size(433, 20)
        Me.ConnectionTypeStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.ConnectionTypeStringTextEdit.TabIndex = 9
        '
        'TargetTypeStringTextEdit
        '
        Me.TargetTypeStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "TargetTypeString", True))
        Me.TargetTypeStringTextEdit.Location = New System.Drawing.Point(119, 324)
        Me.TargetTypeStringTextEdit.Name = "TargetTypeStringTextEdit"
        Me.TargetTypeStringTextEdit.Properties.AllowFocused = False
        Me.TargetTypeStringTextEdit.Properties.AppearanceReadOnly.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TargetTypeStringTextEdit.Properties.AppearanceReadOnly.BorderColor = System.Drawing.Color.Transparent
        Me.TargetTypeStringTextEdit.Properties.AppearanceReadOnly.Options.UseBackColor = True
        Me.TargetTypeStringTextEdit.Properties.AppearanceReadOnly.Options.UseBorderColor = True
        Me.TargetTypeStringTextEdit.Properties.ReadOnly = True
        Me.TargetTypeStringTextEdit.Size = New System.Drawing.Size(433, 20)
        Me.TargetTypeStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.TargetTypeStringTextEdit.TabIndex = 10
        '
        'frmPrinterConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(687, 450)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmPrinterConnection"
        Me.Text = "Printer Connection"
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.ConnectEachTimeCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForConnectEachTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForConnectionTypeString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTargetTypeString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NamePortBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectionTypeStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetTypeStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents NMConnectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents ConnectEachTimeCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RemotePortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TimeOutMSSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForConnectEachTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTargetTypeString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForConnectionTypeString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeOutMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRemotePort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents NamePortBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ConnectionTypeStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TargetTypeStringTextEdit As DevExpress.XtraEditors.TextEdit
End Class
