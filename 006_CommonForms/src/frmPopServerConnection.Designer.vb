<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPopServerConnection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopServerConnection))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSaveme = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.SettingsBindingSource = New System.Windows.Forms.BindingSource()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.UseSSSLCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.HostNameIPTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.UsernameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.InPortTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUseSSSL = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForHostNameIP = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForInPort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUsername = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SettingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.UseSSSLCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HostNameIPTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UsernameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUseSSSL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHostNameIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForInPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUsername, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.barExit, Me.barSaveme})
        Me.BarManager1.MaxItemId = 3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSaveme, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSaveme
        '
        Me.barSaveme.Caption = "Save"
        Me.barSaveme.CausesValidation = True
        Me.barSaveme.Id = 2
        Me.barSaveme.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barSaveme.Name = "barSaveme"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 1
        Me.barExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(686, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 441)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(686, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 394)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(686, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 394)
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barSave.Name = "barSave"
        '
        'SettingsBindingSource
        '
        Me.SettingsBindingSource.DataSource = GetType(NMLogic.Emails.Pop3.Settings)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.UseSSSLCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.HostNameIPTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PasswordTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.UsernameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.InPortTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NameTextEdit)
        Me.DataLayoutControl1.DataSource = Me.SettingsBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(43, 84)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(532, 279)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'UseSSSLCheckEdit
        '
        Me.UseSSSLCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SettingsBindingSource, "UseSSSL", True))
        Me.UseSSSLCheckEdit.Location = New System.Drawing.Point(88, 60)
        Me.UseSSSLCheckEdit.MenuManager = Me.BarManager1
        Me.UseSSSLCheckEdit.Name = "UseSSSLCheckEdit"
        Me.UseSSSLCheckEdit.Properties.Caption = ""
        Me.UseSSSLCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.UseSSSLCheckEdit.Size = New System.Drawing.Size(424, 19)
        Me.UseSSSLCheckEdit.StyleController = Me.DataLayoutControl1
        Me.UseSSSLCheckEdit.TabIndex = 4
        '
        'HostNameIPTextEdit
        '
        Me.HostNameIPTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SettingsBindingSource, "HostNameIP", True))
        Me.HostNameIPTextEdit.Location = New System.Drawing.Point(88, 139)
        Me.HostNameIPTextEdit.MenuManager = Me.BarManager1
        Me.HostNameIPTextEdit.Name = "HostNameIPTextEdit"
        Me.HostNameIPTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.HostNameIPTextEdit.StyleController = Me.DataLayoutControl1
        Me.HostNameIPTextEdit.TabIndex = 5
        '
        'PasswordTextEdit
        '
        Me.PasswordTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SettingsBindingSource, "Password", True))
        Me.PasswordTextEdit.Location = New System.Drawing.Point(88, 219)
        Me.PasswordTextEdit.MenuManager = Me.BarManager1
        Me.PasswordTextEdit.Name = "PasswordTextEdit"
        Me.PasswordTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.PasswordTextEdit.StyleController = Me.DataLayoutControl1
        Me.PasswordTextEdit.TabIndex = 6
        '
        'UsernameTextEdit
        '
        Me.UsernameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SettingsBindingSource, "Username", True))
        Me.UsernameTextEdit.Location = New System.Drawing.Point(88, 179)
        Me.UsernameTextEdit.MenuManager = Me.BarManager1
        Me.UsernameTextEdit.Name = "UsernameTextEdit"
        Me.UsernameTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.UsernameTextEdit.StyleController = Me.DataLayoutControl1
        Me.UsernameTextEdit.TabIndex = 7
        '
        'InPortTextEdit
        '
        Me.InPortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SettingsBindingSource, "InPort", True))
        Me.InPortTextEdit.Location = New System.Drawing.Point(88, 99)
        Me.InPortTextEdit.MenuManager = Me.BarManager1
        Me.InPortTextEdit.Name = "InPortTextEdit"
        Me.InPortTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.InPortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.InPortTextEdit.Properties.Mask.EditMask = "N0"
        Me.InPortTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.InPortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.InPortTextEdit.Properties.ReadOnly = True
        Me.InPortTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.InPortTextEdit.StyleController = Me.DataLayoutControl1
        Me.InPortTextEdit.TabIndex = 8
        '
        'NameTextEdit
        '
        Me.NameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SettingsBindingSource, "Name", True))
        Me.NameTextEdit.Location = New System.Drawing.Point(88, 20)
        Me.NameTextEdit.MenuManager = Me.BarManager1
        Me.NameTextEdit.Name = "NameTextEdit"
        Me.NameTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.NameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NameTextEdit.TabIndex = 9
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(532, 279)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForPassword, Me.ItemForUseSSSL, Me.ItemForHostNameIP, Me.ItemForName, Me.ItemForInPort, Me.ItemForUsername})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(512, 259)
        '
        'ItemForPassword
        '
        Me.ItemForPassword.Control = Me.PasswordTextEdit
        Me.ItemForPassword.Location = New System.Drawing.Point(0, 199)
        Me.ItemForPassword.Name = "ItemForPassword"
        Me.ItemForPassword.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForPassword.Size = New System.Drawing.Size(512, 60)
        Me.ItemForPassword.Text = "Password"
        Me.ItemForPassword.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForUseSSSL
        '
        Me.ItemForUseSSSL.Control = Me.UseSSSLCheckEdit
        Me.ItemForUseSSSL.CustomizationFormText = "Uses SSL"
        Me.ItemForUseSSSL.Location = New System.Drawing.Point(0, 40)
        Me.ItemForUseSSSL.Name = "ItemForUseSSSL"
        Me.ItemForUseSSSL.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForUseSSSL.Size = New System.Drawing.Size(512, 39)
        Me.ItemForUseSSSL.Text = "Uses SSL"
        Me.ItemForUseSSSL.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForHostNameIP
        '
        Me.ItemForHostNameIP.Control = Me.HostNameIPTextEdit
        Me.ItemForHostNameIP.Location = New System.Drawing.Point(0, 119)
        Me.ItemForHostNameIP.Name = "ItemForHostNameIP"
        Me.ItemForHostNameIP.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForHostNameIP.Size = New System.Drawing.Size(512, 40)
        Me.ItemForHostNameIP.Text = "Host Name IP"
        Me.ItemForHostNameIP.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForName
        '
        Me.ItemForName.Control = Me.NameTextEdit
        Me.ItemForName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForName.Name = "ItemForName"
        Me.ItemForName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForName.Size = New System.Drawing.Size(512, 40)
        Me.ItemForName.Text = "Name"
        Me.ItemForName.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForInPort
        '
        Me.ItemForInPort.Control = Me.InPortTextEdit
        Me.ItemForInPort.Location = New System.Drawing.Point(0, 79)
        Me.ItemForInPort.Name = "ItemForInPort"
        Me.ItemForInPort.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForInPort.Size = New System.Drawing.Size(512, 40)
        Me.ItemForInPort.Text = "In Port"
        Me.ItemForInPort.TextSize = New System.Drawing.Size(65, 13)
        '
        'ItemForUsername
        '
        Me.ItemForUsername.Control = Me.UsernameTextEdit
        Me.ItemForUsername.Location = New System.Drawing.Point(0, 159)
        Me.ItemForUsername.Name = "ItemForUsername"
        Me.ItemForUsername.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForUsername.Size = New System.Drawing.Size(512, 40)
        Me.ItemForUsername.Text = "Username"
        Me.ItemForUsername.TextSize = New System.Drawing.Size(65, 13)
        '
        'frmPopServerConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.ClientSize = New System.Drawing.Size(686, 441)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPopServerConnection"
        Me.Text = "Pop Server Connection"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SettingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.UseSSSLCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HostNameIPTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UsernameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InPortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUseSSSL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHostNameIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForInPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUsername, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SettingsBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents UseSSSLCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents HostNameIPTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents UsernameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents InPortTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents NameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForInPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUsername As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUseSSSL As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForHostNameIP As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barSaveme As DevExpress.XtraBars.BarButtonItem
End Class
