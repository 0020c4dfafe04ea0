Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraDataLayout
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports DORMERIX.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmIServConnection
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
        Me.components = New System.ComponentModel.Container()
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource(components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ReadTimeoutTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RegularConnectMinutesTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ListeningPortTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ReceiveBuffLenTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForReceiveBuffLen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRegularConnectMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForListeningPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReadTimeout = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReadTimeoutTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegularConnectMinutesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReceiveBuffLenTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRegularConnectMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReadTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DataLayoutControl1.Controls.Add(Me.ReadTimeoutTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RegularConnectMinutesTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ListeningPortTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReceiveBuffLenTextEdit)
        Me.DataLayoutControl1.DataSource = Me.NMConnectionBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(39, 64)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(630, 360)
        Me.DataLayoutControl1.TabIndex = 1
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(156, 25)
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(449, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 5
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(156, 75)
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(449, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 6
        '
        'ReadTimeoutTextEdit
        '
        Me.ReadTimeoutTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ISERVHandSetReplyTimeOutMS", True))
        Me.ReadTimeoutTextEdit.EditValue = New Decimal(New Integer(3) {})
        Me.ReadTimeoutTextEdit.Location = New System.Drawing.Point(156, 275)
        Me.ReadTimeoutTextEdit.MenuManager = Me.BarManager1
        Me.ReadTimeoutTextEdit.Name = "ReadTimeoutTextEdit"
        Me.ReadTimeoutTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ReadTimeoutTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ReadTimeoutTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReadTimeoutTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.ReadTimeoutTextEdit.Properties.Mask.EditMask = "N0"
        Me.ReadTimeoutTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ReadTimeoutTextEdit.Size = New System.Drawing.Size(449, 20)
        Me.ReadTimeoutTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReadTimeoutTextEdit.TabIndex = 10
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
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(800, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 498)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(800, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 459)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(800, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 459)
        '
        'RegularConnectMinutesTextEdit
        '
        Me.RegularConnectMinutesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ISERVMaxRetries", True))
        Me.RegularConnectMinutesTextEdit.EditValue = New Decimal(New Integer(3) {})
        Me.RegularConnectMinutesTextEdit.Location = New System.Drawing.Point(156, 175)
        Me.RegularConnectMinutesTextEdit.MenuManager = Me.BarManager1
        Me.RegularConnectMinutesTextEdit.Name = "RegularConnectMinutesTextEdit"
        Me.RegularConnectMinutesTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.RegularConnectMinutesTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RegularConnectMinutesTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RegularConnectMinutesTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.RegularConnectMinutesTextEdit.Properties.Mask.EditMask = "N0"
        Me.RegularConnectMinutesTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.RegularConnectMinutesTextEdit.Size = New System.Drawing.Size(449, 20)
        Me.RegularConnectMinutesTextEdit.StyleController = Me.DataLayoutControl1
        Me.RegularConnectMinutesTextEdit.TabIndex = 8
        '
        'ListeningPortTextEdit
        '
        Me.ListeningPortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ListeningPort", True))
        Me.ListeningPortTextEdit.EditValue = New Decimal(New Integer(3) {})
        Me.ListeningPortTextEdit.Location = New System.Drawing.Point(156, 225)
        Me.ListeningPortTextEdit.MenuManager = Me.BarManager1
        Me.ListeningPortTextEdit.Name = "ListeningPortTextEdit"
        Me.ListeningPortTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ListeningPortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ListeningPortTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ListeningPortTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.ListeningPortTextEdit.Properties.Mask.EditMask = "N0"
        Me.ListeningPortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ListeningPortTextEdit.Size = New System.Drawing.Size(449, 20)
        Me.ListeningPortTextEdit.StyleController = Me.DataLayoutControl1
        Me.ListeningPortTextEdit.TabIndex = 9
        '
        'ReceiveBuffLenTextEdit
        '
        Me.ReceiveBuffLenTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ReceiveBuffLen", True))
        Me.ReceiveBuffLenTextEdit.EditValue = New Decimal(New Integer(3) {})
        Me.ReceiveBuffLenTextEdit.Location = New System.Drawing.Point(156, 125)
        Me.ReceiveBuffLenTextEdit.Name = "ReceiveBuffLenTextEdit"
        Me.ReceiveBuffLenTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ReceiveBuffLenTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ReceiveBuffLenTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReceiveBuffLenTextEdit.Properties.DisplayFormat.FormatString = "0"
        Me.ReceiveBuffLenTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.ReceiveBuffLenTextEdit.Properties.EditFormat.FormatString = "0"
        Me.ReceiveBuffLenTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.ReceiveBuffLenTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.ReceiveBuffLenTextEdit.Properties.Mask.EditMask = "N0"
        Me.ReceiveBuffLenTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ReceiveBuffLenTextEdit.Size = New System.Drawing.Size(449, 20)
        Me.ReceiveBuffLenTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReceiveBuffLenTextEdit.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(630, 360)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForReceiveBuffLen, Me.ItemForDeviceName, Me.ItemForIPAddress, Me.ItemForRegularConnectMinutes, Me.ItemForListeningPort, Me.ItemForReadTimeout})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(610, 340)
        '
        'ItemForReceiveBuffLen
        '
        Me.ItemForReceiveBuffLen.Control = Me.ReceiveBuffLenTextEdit
        Me.ItemForReceiveBuffLen.Location = New System.Drawing.Point(0, 100)
        Me.ItemForReceiveBuffLen.Name = "ItemForReceiveBuffLen"
        Me.ItemForReceiveBuffLen.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReceiveBuffLen.Size = New System.Drawing.Size(610, 50)
        Me.ItemForReceiveBuffLen.Text = "Receive Buff Len"
        Me.ItemForReceiveBuffLen.TextSize = New System.Drawing.Size(128, 13)
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDeviceName.Size = New System.Drawing.Size(610, 50)
        Me.ItemForDeviceName.Text = "Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(128, 13)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 50)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(610, 50)
        Me.ItemForIPAddress.Text = "IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(128, 13)
        '
        'ItemForRegularConnectMinutes
        '
        Me.ItemForRegularConnectMinutes.Control = Me.RegularConnectMinutesTextEdit
        Me.ItemForRegularConnectMinutes.Location = New System.Drawing.Point(0, 150)
        Me.ItemForRegularConnectMinutes.Name = "ItemForRegularConnectMinutes"
        Me.ItemForRegularConnectMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRegularConnectMinutes.Size = New System.Drawing.Size(610, 50)
        Me.ItemForRegularConnectMinutes.Text = "Retry Count"
        Me.ItemForRegularConnectMinutes.TextSize = New System.Drawing.Size(128, 13)
        '
        'ItemForListeningPort
        '
        Me.ItemForListeningPort.Control = Me.ListeningPortTextEdit
        Me.ItemForListeningPort.Location = New System.Drawing.Point(0, 200)
        Me.ItemForListeningPort.Name = "ItemForListeningPort"
        Me.ItemForListeningPort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForListeningPort.Size = New System.Drawing.Size(610, 50)
        Me.ItemForListeningPort.Text = "Listening Port"
        Me.ItemForListeningPort.TextSize = New System.Drawing.Size(128, 13)
        '
        'ItemForReadTimeout
        '
        Me.ItemForReadTimeout.Control = Me.ReadTimeoutTextEdit
        Me.ItemForReadTimeout.Location = New System.Drawing.Point(0, 250)
        Me.ItemForReadTimeout.Name = "ItemForReadTimeout"
        Me.ItemForReadTimeout.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReadTimeout.Size = New System.Drawing.Size(610, 90)
        Me.ItemForReadTimeout.Text = "Handset Reply Timeout MS"
        Me.ItemForReadTimeout.TextSize = New System.Drawing.Size(128, 13)
        '
        'frmIServConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(800, 498)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmIServConnection"
        Me.Text = "IServ Connection"
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReadTimeoutTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegularConnectMinutesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReceiveBuffLenTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReceiveBuffLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRegularConnectMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReadTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NMConnectionBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DataLayoutControl
    Friend WithEvents DeviceNameTextEdit As TextEdit
    Friend WithEvents IPAddressTextEdit As TextEdit
    Friend WithEvents LayoutControlGroup1 As LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As LayoutControlGroup
    Friend WithEvents ItemForReceiveBuffLen As LayoutControlItem
    Friend WithEvents ItemForDeviceName As LayoutControlItem
    Friend WithEvents ItemForIPAddress As LayoutControlItem
    Friend WithEvents BarManager1 As BarManager
    Friend WithEvents Bar1 As Bar
    Friend WithEvents barSave As BarButtonItem
    Friend WithEvents BarExit As BarButtonItem
    Friend WithEvents barDockControlTop As BarDockControl
    Friend WithEvents barDockControlBottom As BarDockControl
    Friend WithEvents barDockControlLeft As BarDockControl
    Friend WithEvents barDockControlRight As BarDockControl
    Friend WithEvents ItemForRegularConnectMinutes As LayoutControlItem
    Friend WithEvents ItemForListeningPort As LayoutControlItem
    Friend WithEvents ItemForReadTimeout As LayoutControlItem
    Friend WithEvents ReadTimeoutTextEdit As SpinEdit
    Friend WithEvents RegularConnectMinutesTextEdit As SpinEdit
    Friend WithEvents ListeningPortTextEdit As SpinEdit
    Friend WithEvents ReceiveBuffLenTextEdit As SpinEdit
End Class
