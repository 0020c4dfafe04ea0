<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPollmeConnection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPollmeConnection))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarNotifications = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ReConnectSecondsTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.RegularConnectSecondsTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.TimeOutMSTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ListeningPortTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRegularConnectSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReConnectSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForListeningPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegularConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOutMSTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReConnectSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 1
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'BarNotifications
        '
        Me.BarNotifications.Caption = "Notifications"
        Me.BarNotifications.Id = 2
        Me.BarNotifications.ImageOptions.Image = My.Resources.Resources.Battery_50
        Me.BarNotifications.Name = "BarNotifications"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(800, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 602)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(800, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 562)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(800, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 562)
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
        Me.DataLayoutControl1.Controls.Add(Me.ReConnectSecondsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RegularConnectSecondsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeOutMSTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ListeningPortTextEdit)
        Me.DataLayoutControl1.DataSource = Me.NMConnectionBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(123, 61)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(406, 425)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(160, 25)
        Me.DeviceNameTextEdit.MenuManager = Me.BarManager1
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(221, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 7
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(160, 75)
        Me.IPAddressTextEdit.MenuManager = Me.BarManager1
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(221, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 8
        '
        'ReConnectSecondsTextEdit
        '
        Me.ReConnectSecondsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ReConnectSeconds", True))
        Me.ReConnectSecondsTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ReConnectSecondsTextEdit.Location = New System.Drawing.Point(160, 225)
        Me.ReConnectSecondsTextEdit.MenuManager = Me.BarManager1
        Me.ReConnectSecondsTextEdit.Name = "ReConnectSecondsTextEdit"
        Me.ReConnectSecondsTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ReConnectSecondsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ReConnectSecondsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReConnectSecondsTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.ReConnectSecondsTextEdit.Properties.Mask.EditMask = "N0"
        Me.ReConnectSecondsTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ReConnectSecondsTextEdit.Size = New System.Drawing.Size(221, 20)
        Me.ReConnectSecondsTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReConnectSecondsTextEdit.TabIndex = 12
        '
        'RegularConnectSecondsTextEdit
        '
        Me.RegularConnectSecondsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "RegularConnectSeconds", True))
        Me.RegularConnectSecondsTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.RegularConnectSecondsTextEdit.Location = New System.Drawing.Point(160, 175)
        Me.RegularConnectSecondsTextEdit.MenuManager = Me.BarManager1
        Me.RegularConnectSecondsTextEdit.Name = "RegularConnectSecondsTextEdit"
        Me.RegularConnectSecondsTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.RegularConnectSecondsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RegularConnectSecondsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RegularConnectSecondsTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.RegularConnectSecondsTextEdit.Properties.Mask.EditMask = "N0"
        Me.RegularConnectSecondsTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.RegularConnectSecondsTextEdit.Size = New System.Drawing.Size(221, 20)
        Me.RegularConnectSecondsTextEdit.StyleController = Me.DataLayoutControl1
        Me.RegularConnectSecondsTextEdit.TabIndex = 6
        '
        'TimeOutMSTextEdit
        '
        Me.TimeOutMSTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "TimeOutMS", True))
        Me.TimeOutMSTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TimeOutMSTextEdit.Location = New System.Drawing.Point(160, 275)
        Me.TimeOutMSTextEdit.MenuManager = Me.BarManager1
        Me.TimeOutMSTextEdit.Name = "TimeOutMSTextEdit"
        Me.TimeOutMSTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.TimeOutMSTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TimeOutMSTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeOutMSTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.TimeOutMSTextEdit.Properties.Mask.EditMask = "N0"
        Me.TimeOutMSTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TimeOutMSTextEdit.Properties.MaxValue = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.TimeOutMSTextEdit.Size = New System.Drawing.Size(221, 20)
        Me.TimeOutMSTextEdit.StyleController = Me.DataLayoutControl1
        Me.TimeOutMSTextEdit.TabIndex = 14
        '
        'ListeningPortTextEdit
        '
        Me.ListeningPortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ListeningPort", True))
        Me.ListeningPortTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ListeningPortTextEdit.Location = New System.Drawing.Point(160, 125)
        Me.ListeningPortTextEdit.MenuManager = Me.BarManager1
        Me.ListeningPortTextEdit.Name = "ListeningPortTextEdit"
        Me.ListeningPortTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ListeningPortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ListeningPortTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ListeningPortTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.ListeningPortTextEdit.Properties.Mask.EditMask = "N0"
        Me.ListeningPortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ListeningPortTextEdit.Properties.MaxValue = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.ListeningPortTextEdit.Size = New System.Drawing.Size(221, 20)
        Me.ListeningPortTextEdit.StyleController = Me.DataLayoutControl1
        Me.ListeningPortTextEdit.TabIndex = 13
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(406, 425)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDeviceName, Me.ItemForIPAddress, Me.ItemForRegularConnectSeconds, Me.ItemForReConnectSeconds, Me.ItemForListeningPort, Me.ItemForTimeOutMS})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(386, 405)
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDeviceName.Size = New System.Drawing.Size(386, 50)
        Me.ItemForDeviceName.Text = "Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 50)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(386, 50)
        Me.ItemForIPAddress.Text = "IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForRegularConnectSeconds
        '
        Me.ItemForRegularConnectSeconds.Control = Me.RegularConnectSecondsTextEdit
        Me.ItemForRegularConnectSeconds.Location = New System.Drawing.Point(0, 150)
        Me.ItemForRegularConnectSeconds.Name = "ItemForRegularConnectSeconds"
        Me.ItemForRegularConnectSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRegularConnectSeconds.Size = New System.Drawing.Size(386, 50)
        Me.ItemForRegularConnectSeconds.Text = "Regular Connect Seconds"
        Me.ItemForRegularConnectSeconds.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForReConnectSeconds
        '
        Me.ItemForReConnectSeconds.Control = Me.ReConnectSecondsTextEdit
        Me.ItemForReConnectSeconds.Location = New System.Drawing.Point(0, 200)
        Me.ItemForReConnectSeconds.Name = "ItemForReConnectSeconds"
        Me.ItemForReConnectSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReConnectSeconds.Size = New System.Drawing.Size(386, 50)
        Me.ItemForReConnectSeconds.Text = "Re Connect Seconds"
        Me.ItemForReConnectSeconds.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForListeningPort
        '
        Me.ItemForListeningPort.Control = Me.ListeningPortTextEdit
        Me.ItemForListeningPort.Location = New System.Drawing.Point(0, 100)
        Me.ItemForListeningPort.Name = "ItemForListeningPort"
        Me.ItemForListeningPort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForListeningPort.Size = New System.Drawing.Size(386, 50)
        Me.ItemForListeningPort.Text = "Listening Port"
        Me.ItemForListeningPort.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForTimeOutMS
        '
        Me.ItemForTimeOutMS.Control = Me.TimeOutMSTextEdit
        Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 250)
        Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
        Me.ItemForTimeOutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTimeOutMS.Size = New System.Drawing.Size(386, 155)
        Me.ItemForTimeOutMS.Text = "Time Out MS"
        Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(123, 13)
        '
        'frmPollmeCashTraxConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(800, 602)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPollmeCashTraxConnection"
        Me.Text = "Poll Me Connection"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegularConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOutMSTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReConnectSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents NMConnectionBindingSource As BindingSource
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
End Class
