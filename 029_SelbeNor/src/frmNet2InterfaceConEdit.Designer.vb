<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNet2InterfaceConEdit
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
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RemotePortSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.TimeOutMSSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ListeningPortTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ReceiveBuffLenTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForRemotePort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForListeningPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReceiveBuffLen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NamePortBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ItemForSplitter_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Splitter_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReceiveBuffLenTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NamePortBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSplitter_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Splitter_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NMConnectionBindingSource
        '
        Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.IPAddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RemotePortSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeOutMSSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ListeningPortTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReceiveBuffLenTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Splitter_ParentTextEdit)
        Me.DataLayoutControl1.DataSource = Me.NMConnectionBindingSource
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForRemotePort})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(45, 84)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(577, 345)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(109, 125)
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.IPAddressTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(443, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 6
        '
        'RemotePortSpinEdit
        '
        Me.RemotePortSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "RemotePort", True))
        Me.RemotePortSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RemotePortSpinEdit.Location = New System.Drawing.Point(119, 125)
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
        Me.TimeOutMSSpinEdit.Location = New System.Drawing.Point(109, 175)
        Me.TimeOutMSSpinEdit.Name = "TimeOutMSSpinEdit"
        Me.TimeOutMSSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeOutMSSpinEdit.Size = New System.Drawing.Size(443, 20)
        Me.TimeOutMSSpinEdit.StyleController = Me.DataLayoutControl1
        Me.TimeOutMSSpinEdit.TabIndex = 8
        '
        'ListeningPortTextEdit
        '
        Me.ListeningPortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ListeningPort", True))
        Me.ListeningPortTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ListeningPortTextEdit.Location = New System.Drawing.Point(109, 75)
        Me.ListeningPortTextEdit.MenuManager = Me.BarManager1
        Me.ListeningPortTextEdit.Name = "ListeningPortTextEdit"
        Me.ListeningPortTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ListeningPortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ListeningPortTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ListeningPortTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.ListeningPortTextEdit.Properties.Mask.EditMask = "N0"
        Me.ListeningPortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ListeningPortTextEdit.Size = New System.Drawing.Size(443, 20)
        Me.ListeningPortTextEdit.StyleController = Me.DataLayoutControl1
        Me.ListeningPortTextEdit.TabIndex = 9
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
        Me.BarSave.Id = 0
        Me.BarSave.ImageOptions.Image = My.Resources.Resources.Save1
        Me.BarSave.Name = "BarSave"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(687, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 450)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(687, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 411)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(687, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 411)
        '
        'ReceiveBuffLenTextEdit
        '
        Me.ReceiveBuffLenTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ReceiveBuffLen", True))
        Me.ReceiveBuffLenTextEdit.Location = New System.Drawing.Point(109, 225)
        Me.ReceiveBuffLenTextEdit.MenuManager = Me.BarManager1
        Me.ReceiveBuffLenTextEdit.Name = "ReceiveBuffLenTextEdit"
        Me.ReceiveBuffLenTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ReceiveBuffLenTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ReceiveBuffLenTextEdit.Properties.Mask.EditMask = "N0"
        Me.ReceiveBuffLenTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.ReceiveBuffLenTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ReceiveBuffLenTextEdit.Size = New System.Drawing.Size(443, 20)
        Me.ReceiveBuffLenTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReceiveBuffLenTextEdit.TabIndex = 10
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(109, 25)
        Me.DeviceNameTextEdit.MenuManager = Me.BarManager1
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(443, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 11
        '
        'ItemForRemotePort
        '
        Me.ItemForRemotePort.Control = Me.RemotePortSpinEdit
        Me.ItemForRemotePort.CustomizationFormText = "Remote Port"
        Me.ItemForRemotePort.Location = New System.Drawing.Point(0, 100)
        Me.ItemForRemotePort.Name = "ItemForRemotePort"
        Me.ItemForRemotePort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRemotePort.Size = New System.Drawing.Size(557, 50)
        Me.ItemForRemotePort.Text = "Remote Port"
        Me.ItemForRemotePort.TextSize = New System.Drawing.Size(91, 13)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(577, 345)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForIPAddress, Me.ItemForListeningPort, Me.ItemForReceiveBuffLen, Me.ItemForTimeOutMS, Me.ItemForDeviceName, Me.ItemForSplitter_Parent})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(557, 325)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.CustomizationFormText = "IP Address"
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 100)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(557, 50)
        Me.ItemForIPAddress.Text = "Local IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForListeningPort
        '
        Me.ItemForListeningPort.Control = Me.ListeningPortTextEdit
        Me.ItemForListeningPort.Location = New System.Drawing.Point(0, 50)
        Me.ItemForListeningPort.Name = "ItemForListeningPort"
        Me.ItemForListeningPort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForListeningPort.Size = New System.Drawing.Size(557, 50)
        Me.ItemForListeningPort.Text = "Listening Port"
        Me.ItemForListeningPort.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForReceiveBuffLen
        '
        Me.ItemForReceiveBuffLen.Control = Me.ReceiveBuffLenTextEdit
        Me.ItemForReceiveBuffLen.Location = New System.Drawing.Point(0, 200)
        Me.ItemForReceiveBuffLen.Name = "ItemForReceiveBuffLen"
        Me.ItemForReceiveBuffLen.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReceiveBuffLen.Size = New System.Drawing.Size(557, 50)
        Me.ItemForReceiveBuffLen.Text = "Receive Buff Len"
        Me.ItemForReceiveBuffLen.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForTimeOutMS
        '
        Me.ItemForTimeOutMS.Control = Me.TimeOutMSSpinEdit
        Me.ItemForTimeOutMS.CustomizationFormText = "Time Out MS"
        Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 150)
        Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
        Me.ItemForTimeOutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTimeOutMS.Size = New System.Drawing.Size(557, 50)
        Me.ItemForTimeOutMS.Text = "Time Out MS"
        Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDeviceName.Size = New System.Drawing.Size(557, 50)
        Me.ItemForDeviceName.Text = "Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(81, 13)
        '
        'NamePortBindingSource
        '
        Me.NamePortBindingSource.DataSource = GetType(NMApp.Product.Printing.NamePort)
        '
        'ItemForSplitter_Parent
        '
        Me.ItemForSplitter_Parent.Control = Me.Splitter_ParentTextEdit
        Me.ItemForSplitter_Parent.Location = New System.Drawing.Point(0, 250)
        Me.ItemForSplitter_Parent.Name = "ItemForSplitter_Parent"
        Me.ItemForSplitter_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSplitter_Parent.Size = New System.Drawing.Size(557, 75)
        Me.ItemForSplitter_Parent.Text = "Splitter"
        Me.ItemForSplitter_Parent.TextSize = New System.Drawing.Size(81, 13)
        '
        'Splitter_ParentTextEdit
        '
        Me.Splitter_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "Splitter_Parent", True))
        Me.Splitter_ParentTextEdit.Location = New System.Drawing.Point(109, 275)
        Me.Splitter_ParentTextEdit.MenuManager = Me.BarManager1
        Me.Splitter_ParentTextEdit.Name = "Splitter_ParentTextEdit"
        Me.Splitter_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Splitter_ParentTextEdit.Properties.NullText = ""
        Me.Splitter_ParentTextEdit.Size = New System.Drawing.Size(443, 20)
        Me.Splitter_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.Splitter_ParentTextEdit.TabIndex = 12
        '
        'frmNet2InterfaceConEdit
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
        Me.Name = "frmNet2InterfaceConEdit"
        Me.Text = "Net2 Interface Connection"
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemotePortSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOutMSSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReceiveBuffLenTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NamePortBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSplitter_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Splitter_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NMConnectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RemotePortSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TimeOutMSSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForTimeOutMS As DevExpress.XtraLayout.LayoutControlItem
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
    Friend WithEvents NamePortBindingSource As BindingSource
    Friend WithEvents ListeningPortTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForListeningPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReceiveBuffLenTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForReceiveBuffLen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Splitter_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForSplitter_Parent As DevExpress.XtraLayout.LayoutControlItem
End Class
