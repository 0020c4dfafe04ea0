<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIPOutputEdit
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
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDefinitions = New DevExpress.XtraBars.BarButtonItem()
        Me.IPAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RemotePortTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TimeOutMSTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ListeningPortTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SocketTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIPAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRemotePort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeOutMS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForListeningPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSocketType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.UcOutputItems1 = New SelbeNor.UcOutputItems()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemotePortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOutMSTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SocketTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSocketType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IPAddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RemotePortTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeOutMSTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ListeningPortTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SocketTypeLookUpEdit)
        Me.DataLayoutControl1.DataSource = Me.NMConnectionBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(19, 69)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.Root
        Me.DataLayoutControl1.Size = New System.Drawing.Size(526, 307)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(97, 20)
        Me.DeviceNameTextEdit.MenuManager = Me.BarManager1
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(409, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 5
        '
        'NMConnectionBindingSource
        '
        Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.BarDelete, Me.BarExit, Me.BarButtonItem1, Me.BarDefinitions})
        Me.BarManager1.MaxItemId = 5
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
        Me.BarSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.BarSave.Name = "BarSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(636, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 734)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(636, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 694)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(636, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 694)
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete"
        Me.BarDelete.Id = 1
        Me.BarDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
        Me.BarDelete.Name = "BarDelete"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Definitions"
        Me.BarButtonItem1.Id = 3
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarDefinitions
        '
        Me.BarDefinitions.Caption = "Definitions"
        Me.BarDefinitions.Id = 4
        Me.BarDefinitions.ImageOptions.Image = My.Resources.Resources._32_Write_Letter
        Me.BarDefinitions.Name = "BarDefinitions"
        '
        'IPAddressTextEdit
        '
        Me.IPAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "IPAddress", True))
        Me.IPAddressTextEdit.Location = New System.Drawing.Point(97, 100)
        Me.IPAddressTextEdit.MenuManager = Me.BarManager1
        Me.IPAddressTextEdit.Name = "IPAddressTextEdit"
        Me.IPAddressTextEdit.Size = New System.Drawing.Size(409, 20)
        Me.IPAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IPAddressTextEdit.TabIndex = 6
        '
        'RemotePortTextEdit
        '
        Me.RemotePortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "RemotePort", True))
        Me.RemotePortTextEdit.Location = New System.Drawing.Point(97, 140)
        Me.RemotePortTextEdit.MenuManager = Me.BarManager1
        Me.RemotePortTextEdit.Name = "RemotePortTextEdit"
        Me.RemotePortTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.RemotePortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RemotePortTextEdit.Properties.Mask.EditMask = "N0"
        Me.RemotePortTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RemotePortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.RemotePortTextEdit.Size = New System.Drawing.Size(409, 20)
        Me.RemotePortTextEdit.StyleController = Me.DataLayoutControl1
        Me.RemotePortTextEdit.TabIndex = 7
        '
        'TimeOutMSTextEdit
        '
        Me.TimeOutMSTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "TimeoutMS", True))
        Me.TimeOutMSTextEdit.Location = New System.Drawing.Point(97, 180)
        Me.TimeOutMSTextEdit.MenuManager = Me.BarManager1
        Me.TimeOutMSTextEdit.Name = "TimeOutMSTextEdit"
        Me.TimeOutMSTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.TimeOutMSTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TimeOutMSTextEdit.Properties.Mask.EditMask = "N0"
        Me.TimeOutMSTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TimeOutMSTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TimeOutMSTextEdit.Size = New System.Drawing.Size(409, 20)
        Me.TimeOutMSTextEdit.StyleController = Me.DataLayoutControl1
        Me.TimeOutMSTextEdit.TabIndex = 8
        '
        'ListeningPortTextEdit
        '
        Me.ListeningPortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "ListeningPort", True))
        Me.ListeningPortTextEdit.Location = New System.Drawing.Point(97, 220)
        Me.ListeningPortTextEdit.MenuManager = Me.BarManager1
        Me.ListeningPortTextEdit.Name = "ListeningPortTextEdit"
        Me.ListeningPortTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ListeningPortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ListeningPortTextEdit.Properties.Mask.EditMask = "N0"
        Me.ListeningPortTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.ListeningPortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ListeningPortTextEdit.Size = New System.Drawing.Size(409, 20)
        Me.ListeningPortTextEdit.StyleController = Me.DataLayoutControl1
        Me.ListeningPortTextEdit.TabIndex = 9
        '
        'SocketTypeLookUpEdit
        '
        Me.SocketTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "SocketType", True))
        Me.SocketTypeLookUpEdit.Location = New System.Drawing.Point(97, 60)
        Me.SocketTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.SocketTypeLookUpEdit.Name = "SocketTypeLookUpEdit"
        Me.SocketTypeLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.SocketTypeLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.SocketTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SocketTypeLookUpEdit.Properties.NullText = ""
        Me.SocketTypeLookUpEdit.Properties.PopupSizeable = False
        Me.SocketTypeLookUpEdit.Size = New System.Drawing.Size(409, 20)
        Me.SocketTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.SocketTypeLookUpEdit.TabIndex = 12
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(526, 307)
        Me.Root.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AllowDrawBackground = False
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDeviceName, Me.ItemForIPAddress, Me.ItemForRemotePort, Me.ItemForTimeOutMS, Me.ItemForListeningPort, Me.ItemForSocketType})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(506, 287)
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDeviceName.Size = New System.Drawing.Size(506, 40)
        Me.ItemForDeviceName.Text = "Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForIPAddress
        '
        Me.ItemForIPAddress.Control = Me.IPAddressTextEdit
        Me.ItemForIPAddress.Location = New System.Drawing.Point(0, 80)
        Me.ItemForIPAddress.Name = "ItemForIPAddress"
        Me.ItemForIPAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIPAddress.Size = New System.Drawing.Size(506, 40)
        Me.ItemForIPAddress.Text = "IP Address"
        Me.ItemForIPAddress.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForRemotePort
        '
        Me.ItemForRemotePort.Control = Me.RemotePortTextEdit
        Me.ItemForRemotePort.Location = New System.Drawing.Point(0, 120)
        Me.ItemForRemotePort.Name = "ItemForRemotePort"
        Me.ItemForRemotePort.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForRemotePort.Size = New System.Drawing.Size(506, 40)
        Me.ItemForRemotePort.Text = "Remote Port"
        Me.ItemForRemotePort.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForTimeOutMS
        '
        Me.ItemForTimeOutMS.Control = Me.TimeOutMSTextEdit
        Me.ItemForTimeOutMS.Location = New System.Drawing.Point(0, 160)
        Me.ItemForTimeOutMS.Name = "ItemForTimeOutMS"
        Me.ItemForTimeOutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForTimeOutMS.Size = New System.Drawing.Size(506, 40)
        Me.ItemForTimeOutMS.Text = "Time Out MS"
        Me.ItemForTimeOutMS.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForListeningPort
        '
        Me.ItemForListeningPort.Control = Me.ListeningPortTextEdit
        Me.ItemForListeningPort.Location = New System.Drawing.Point(0, 200)
        Me.ItemForListeningPort.Name = "ItemForListeningPort"
        Me.ItemForListeningPort.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForListeningPort.Size = New System.Drawing.Size(506, 87)
        Me.ItemForListeningPort.Text = "Listening Port"
        Me.ItemForListeningPort.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForSocketType
        '
        Me.ItemForSocketType.Control = Me.SocketTypeLookUpEdit
        Me.ItemForSocketType.Location = New System.Drawing.Point(0, 40)
        Me.ItemForSocketType.Name = "ItemForSocketType"
        Me.ItemForSocketType.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForSocketType.Size = New System.Drawing.Size(506, 40)
        Me.ItemForSocketType.Text = "Socket Type"
        Me.ItemForSocketType.TextSize = New System.Drawing.Size(65, 13)
        '
        'UcOutputItems1
        '
        Me.UcOutputItems1.Location = New System.Drawing.Point(41, 406)
        Me.UcOutputItems1.Name = "UcOutputItems1"
        Me.UcOutputItems1.Size = New System.Drawing.Size(501, 275)
        Me.UcOutputItems1.TabIndex = 5
        '
        'frmIPOutputEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.ClientSize = New System.Drawing.Size(636, 734)
        Me.Controls.Add(Me.UcOutputItems1)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmIPOutputEdit"
        Me.Text = "Edit IP Output"
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IPAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemotePortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOutMSTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListeningPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SocketTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIPAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeOutMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForListeningPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSocketType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents NMConnectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarDefinitions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IPAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RemotePortTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TimeOutMSTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ListeningPortTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRemotePort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeOutMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForListeningPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SocketTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForSocketType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UcOutputItems1 As SelbeNor.UcOutputItems
End Class
