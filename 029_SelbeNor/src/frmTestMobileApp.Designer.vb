<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestMobileApp
    Inherits ADebug.DelegateForm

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
        Me.BarStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.barSendmessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarOpenPort = New DevExpress.XtraBars.BarButtonItem()
        Me.barCloseComport = New DevExpress.XtraBars.BarButtonItem()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ServiceDeviceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OutpuObjectBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.msgTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ServiceDeviceLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NotifyeventLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.Machine_IDStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ZoneTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ZonebindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MessageSentTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForServiceDevice = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyevent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMachine_IDString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZone = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemFormsg = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMessageSent = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceDeviceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutpuObjectBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.msgTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceDeviceLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyeventLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Machine_IDStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZonebindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MessageSentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForServiceDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyevent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMachine_IDString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemFormsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMessageSent, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarOpenPort, Me.barSendmessage, Me.barCloseComport, Me.barExit, Me.BarStatus})
        Me.BarManager1.MaxItemId = 5
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStatus), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSendmessage, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu)})
        Me.Bar1.Text = "Tools"
        '
        'BarStatus
        '
        Me.BarStatus.Caption = "Status"
        Me.BarStatus.Id = 4
        Me.BarStatus.Name = "BarStatus"
        '
        'barSendmessage
        '
        Me.barSendmessage.Caption = "Send message"
        Me.barSendmessage.CausesValidation = True
        Me.barSendmessage.Id = 1
        Me.barSendmessage.ImageOptions.Image = My.Resources.Resources.Email
        Me.barSendmessage.Name = "barSendmessage"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 3
        Me.barExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1052, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 654)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1052, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 607)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1052, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 607)
        '
        'BarOpenPort
        '
        Me.BarOpenPort.Caption = "Open Connection"
        Me.BarOpenPort.Id = 0
        Me.BarOpenPort.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.BarOpenPort.Name = "BarOpenPort"
        '
        'barCloseComport
        '
        Me.barCloseComport.Caption = "Close Connection"
        Me.barCloseComport.Id = 2
        Me.barCloseComport.ImageOptions.Image = My.Resources.Resources.Minus
        Me.barCloseComport.Name = "barCloseComport"
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(0, 507)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(1052, 147)
        Me.ListBox1.TabIndex = 10
        '
        'ServiceDeviceBindingSource
        '
        Me.ServiceDeviceBindingSource.DataSource = GetType(DAL.OBJ.ServiceDevice)
        '
        'OutpuObjectBindingSource
        '
        Me.OutpuObjectBindingSource.DataSource = GetType(NMLogic.LogicServiceFuncs.OutputObject)
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.msgTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ServiceDeviceLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyeventLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Machine_IDStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZoneTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MessageSentTextEdit)
        Me.DataLayoutControl1.DataSource = Me.OutpuObjectBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(18, 81)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1086, 212, 450, 400))
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(996, 377)
        Me.DataLayoutControl1.TabIndex = 15
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'msgTextEdit
        '
        Me.msgTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.OutpuObjectBindingSource, "msg", True))
        Me.msgTextEdit.Location = New System.Drawing.Point(98, 225)
        Me.msgTextEdit.MenuManager = Me.BarManager1
        Me.msgTextEdit.Name = "msgTextEdit"
        Me.msgTextEdit.Size = New System.Drawing.Size(873, 20)
        Me.msgTextEdit.StyleController = Me.DataLayoutControl1
        Me.msgTextEdit.TabIndex = 4
        '
        'ServiceDeviceLookUpEdit
        '
        Me.ServiceDeviceLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.OutpuObjectBindingSource, "ServiceDevice", True))
        Me.ServiceDeviceLookUpEdit.Location = New System.Drawing.Point(98, 25)
        Me.ServiceDeviceLookUpEdit.MenuManager = Me.BarManager1
        Me.ServiceDeviceLookUpEdit.Name = "ServiceDeviceLookUpEdit"
        Me.ServiceDeviceLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ServiceDeviceLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("DeviceName", "Device Name", 72, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.ServiceDeviceLookUpEdit.Properties.DataSource = Me.ServiceDeviceBindingSource
        Me.ServiceDeviceLookUpEdit.Properties.DisplayMember = "DeviceName"
        Me.ServiceDeviceLookUpEdit.Properties.NullText = ""
        Me.ServiceDeviceLookUpEdit.Size = New System.Drawing.Size(873, 20)
        Me.ServiceDeviceLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ServiceDeviceLookUpEdit.TabIndex = 5
        '
        'NotifyeventLookUpEdit
        '
        Me.NotifyeventLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.OutpuObjectBindingSource, "Notifyevent", True))
        Me.NotifyeventLookUpEdit.Location = New System.Drawing.Point(98, 75)
        Me.NotifyeventLookUpEdit.MenuManager = Me.BarManager1
        Me.NotifyeventLookUpEdit.Name = "NotifyeventLookUpEdit"
        Me.NotifyeventLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyeventLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("NotName", "Not Name", 57, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.NotifyeventLookUpEdit.Properties.DataSource = Me.NotifyEventBindingSource
        Me.NotifyeventLookUpEdit.Properties.DisplayMember = "NotName"
        Me.NotifyeventLookUpEdit.Properties.NullText = ""
        Me.NotifyeventLookUpEdit.Size = New System.Drawing.Size(873, 20)
        Me.NotifyeventLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyeventLookUpEdit.TabIndex = 6
        '
        'Machine_IDStringTextEdit
        '
        Me.Machine_IDStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.OutpuObjectBindingSource, "Machine_IDString", True))
        Me.Machine_IDStringTextEdit.Location = New System.Drawing.Point(98, 125)
        Me.Machine_IDStringTextEdit.MenuManager = Me.BarManager1
        Me.Machine_IDStringTextEdit.Name = "Machine_IDStringTextEdit"
        Me.Machine_IDStringTextEdit.Size = New System.Drawing.Size(873, 20)
        Me.Machine_IDStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.Machine_IDStringTextEdit.TabIndex = 7
        '
        'ZoneTextEdit
        '
        Me.ZoneTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.OutpuObjectBindingSource, "Zone", True))
        Me.ZoneTextEdit.Location = New System.Drawing.Point(98, 175)
        Me.ZoneTextEdit.MenuManager = Me.BarManager1
        Me.ZoneTextEdit.Name = "ZoneTextEdit"
        Me.ZoneTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ZoneTextEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ZoneName", "Zone Name", 64, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.ZoneTextEdit.Properties.DataSource = Me.ZonebindingSource
        Me.ZoneTextEdit.Properties.DisplayMember = "ZoneName"
        Me.ZoneTextEdit.Properties.NullText = ""
        Me.ZoneTextEdit.Size = New System.Drawing.Size(873, 20)
        Me.ZoneTextEdit.StyleController = Me.DataLayoutControl1
        Me.ZoneTextEdit.TabIndex = 8
        '
        'ZonebindingSource
        '
        Me.ZonebindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'MessageSentTextEdit
        '
        Me.MessageSentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.OutpuObjectBindingSource, "MessageSent", True))
        Me.MessageSentTextEdit.Location = New System.Drawing.Point(98, 275)
        Me.MessageSentTextEdit.MenuManager = Me.BarManager1
        Me.MessageSentTextEdit.Name = "MessageSentTextEdit"
        Me.MessageSentTextEdit.Size = New System.Drawing.Size(873, 20)
        Me.MessageSentTextEdit.StyleController = Me.DataLayoutControl1
        Me.MessageSentTextEdit.TabIndex = 9
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(996, 377)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForServiceDevice, Me.ItemForNotifyevent, Me.ItemForMachine_IDString, Me.ItemForZone, Me.ItemFormsg, Me.ItemForMessageSent})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(976, 357)
        '
        'ItemForServiceDevice
        '
        Me.ItemForServiceDevice.Control = Me.ServiceDeviceLookUpEdit
        Me.ItemForServiceDevice.Location = New System.Drawing.Point(0, 0)
        Me.ItemForServiceDevice.Name = "ItemForServiceDevice"
        Me.ItemForServiceDevice.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForServiceDevice.Size = New System.Drawing.Size(976, 50)
        Me.ItemForServiceDevice.Text = "Service Device"
        Me.ItemForServiceDevice.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForNotifyevent
        '
        Me.ItemForNotifyevent.Control = Me.NotifyeventLookUpEdit
        Me.ItemForNotifyevent.Location = New System.Drawing.Point(0, 50)
        Me.ItemForNotifyevent.Name = "ItemForNotifyevent"
        Me.ItemForNotifyevent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNotifyevent.Size = New System.Drawing.Size(976, 50)
        Me.ItemForNotifyevent.Text = "Notifyevent"
        Me.ItemForNotifyevent.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForMachine_IDString
        '
        Me.ItemForMachine_IDString.Control = Me.Machine_IDStringTextEdit
        Me.ItemForMachine_IDString.Location = New System.Drawing.Point(0, 100)
        Me.ItemForMachine_IDString.Name = "ItemForMachine_IDString"
        Me.ItemForMachine_IDString.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMachine_IDString.Size = New System.Drawing.Size(976, 50)
        Me.ItemForMachine_IDString.Text = "Machine_ID "
        Me.ItemForMachine_IDString.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForZone
        '
        Me.ItemForZone.Control = Me.ZoneTextEdit
        Me.ItemForZone.Location = New System.Drawing.Point(0, 150)
        Me.ItemForZone.Name = "ItemForZone"
        Me.ItemForZone.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForZone.Size = New System.Drawing.Size(976, 50)
        Me.ItemForZone.Text = "Zone"
        Me.ItemForZone.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemFormsg
        '
        Me.ItemFormsg.Control = Me.msgTextEdit
        Me.ItemFormsg.Location = New System.Drawing.Point(0, 200)
        Me.ItemFormsg.Name = "ItemFormsg"
        Me.ItemFormsg.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemFormsg.Size = New System.Drawing.Size(976, 50)
        Me.ItemFormsg.Text = "msg"
        Me.ItemFormsg.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForMessageSent
        '
        Me.ItemForMessageSent.Control = Me.MessageSentTextEdit
        Me.ItemForMessageSent.Location = New System.Drawing.Point(0, 250)
        Me.ItemForMessageSent.Name = "ItemForMessageSent"
        Me.ItemForMessageSent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMessageSent.Size = New System.Drawing.Size(976, 107)
        Me.ItemForMessageSent.Text = "Message Sent"
        Me.ItemForMessageSent.TextSize = New System.Drawing.Size(70, 13)
        '
        'frmTestMobileApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1052, 654)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmTestMobileApp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Test Connection"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceDeviceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutpuObjectBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.msgTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceDeviceLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyeventLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Machine_IDStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZonebindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MessageSentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForServiceDevice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyevent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMachine_IDString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemFormsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMessageSent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarOpenPort As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSendmessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCloseComport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ServiceDeviceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents OutpuObjectBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents msgTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ServiceDeviceLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents NotifyeventLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Machine_IDStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemFormsg As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForServiceDevice As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotifyevent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMachine_IDString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZone As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ZoneTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ZonebindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MessageSentTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForMessageSent As DevExpress.XtraLayout.LayoutControlItem
End Class
