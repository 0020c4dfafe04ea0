<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddServer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddServer))
        Me.ServerChooser_ServerIPBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.sAliasTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ServerTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.AddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IsDefaultCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForsAlias = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForServer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsDefault = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.ServerChooser_ServerIPBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.sAliasTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsDefaultCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForsAlias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ServerChooser_ServerIPBindingSource
        '
        Me.ServerChooser_ServerIPBindingSource.DataSource = GetType(NMLogic.ServerChooser.ServerIP)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.sAliasTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ServerTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsDefaultCheckEdit)
        Me.DataLayoutControl1.DataSource = Me.ServerChooser_ServerIPBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(39, 61)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(394, 202)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'sAliasTextEdit
        '
        Me.sAliasTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServerChooser_ServerIPBindingSource, "sAlias", True))
        Me.sAliasTextEdit.Location = New System.Drawing.Point(124, 20)
        Me.sAliasTextEdit.Name = "sAliasTextEdit"
        Me.sAliasTextEdit.Size = New System.Drawing.Size(250, 20)
        Me.sAliasTextEdit.StyleController = Me.DataLayoutControl1
        Me.sAliasTextEdit.TabIndex = 4
        '
        'ServerTextEdit
        '
        Me.ServerTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServerChooser_ServerIPBindingSource, "Server", True))
        Me.ServerTextEdit.Location = New System.Drawing.Point(124, 100)
        Me.ServerTextEdit.Name = "ServerTextEdit"
        Me.ServerTextEdit.Size = New System.Drawing.Size(250, 20)
        Me.ServerTextEdit.StyleController = Me.DataLayoutControl1
        Me.ServerTextEdit.TabIndex = 5
        '
        'AddressTextEdit
        '
        Me.AddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServerChooser_ServerIPBindingSource, "Address", True))
        Me.AddressTextEdit.Location = New System.Drawing.Point(124, 60)
        Me.AddressTextEdit.Name = "AddressTextEdit"
        Me.AddressTextEdit.Size = New System.Drawing.Size(250, 20)
        Me.AddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.AddressTextEdit.TabIndex = 6
        '
        'IsDefaultCheckEdit
        '
        Me.IsDefaultCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServerChooser_ServerIPBindingSource, "IsDefault", True))
        Me.IsDefaultCheckEdit.Location = New System.Drawing.Point(124, 140)
        Me.IsDefaultCheckEdit.Name = "IsDefaultCheckEdit"
        Me.IsDefaultCheckEdit.Properties.Caption = ""
        Me.IsDefaultCheckEdit.Size = New System.Drawing.Size(250, 19)
        Me.IsDefaultCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsDefaultCheckEdit.TabIndex = 8
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 30
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(394, 202)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForsAlias, Me.ItemForServer, Me.ItemForIsDefault, Me.ItemForAddress})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.OptionsItemText.TextToControlDistance = 30
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(374, 182)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForsAlias
        '
        Me.ItemForsAlias.Control = Me.sAliasTextEdit
        Me.ItemForsAlias.CustomizationFormText = "Alias"
        Me.ItemForsAlias.Location = New System.Drawing.Point(0, 0)
        Me.ItemForsAlias.Name = "ItemForsAlias"
        Me.ItemForsAlias.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForsAlias.Size = New System.Drawing.Size(374, 40)
        Me.ItemForsAlias.Text = "Alias"
        Me.ItemForsAlias.TextSize = New System.Drawing.Size(74, 13)
        '
        'ItemForServer
        '
        Me.ItemForServer.Control = Me.ServerTextEdit
        Me.ItemForServer.CustomizationFormText = "Server"
        Me.ItemForServer.Location = New System.Drawing.Point(0, 80)
        Me.ItemForServer.Name = "ItemForServer"
        Me.ItemForServer.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForServer.Size = New System.Drawing.Size(374, 40)
        Me.ItemForServer.Text = "SQL Instance"
        Me.ItemForServer.TextSize = New System.Drawing.Size(74, 13)
        '
        'ItemForIsDefault
        '
        Me.ItemForIsDefault.Control = Me.IsDefaultCheckEdit
        Me.ItemForIsDefault.CustomizationFormText = "Is Default"
        Me.ItemForIsDefault.Location = New System.Drawing.Point(0, 120)
        Me.ItemForIsDefault.Name = "ItemForIsDefault"
        Me.ItemForIsDefault.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIsDefault.Size = New System.Drawing.Size(374, 62)
        Me.ItemForIsDefault.Text = "Is Default"
        Me.ItemForIsDefault.TextSize = New System.Drawing.Size(74, 13)
        '
        'ItemForAddress
        '
        Me.ItemForAddress.Control = Me.AddressTextEdit
        Me.ItemForAddress.CustomizationFormText = "Address"
        Me.ItemForAddress.Location = New System.Drawing.Point(0, 40)
        Me.ItemForAddress.Name = "ItemForAddress"
        Me.ItemForAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAddress.Size = New System.Drawing.Size(374, 40)
        Me.ItemForAddress.Text = "Server Address"
        Me.ItemForAddress.TextSize = New System.Drawing.Size(74, 13)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.barExit})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Glyph = My.Resources.Resources._32_Save
        Me.barSave.Id = 0
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Glyph = My.Resources.Resources._32_Exit
        Me.barExit.Id = 1
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(462, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 301)
        Me.barDockControlBottom.Size = New System.Drawing.Size(462, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 262)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(462, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 262)
        '
        'frmAddServer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(462, 301)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAddServer"
        Me.Text = "Add Server"
        CType(Me.ServerChooser_ServerIPBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.sAliasTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsDefaultCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForsAlias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsDefault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ServerChooser_ServerIPBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents sAliasTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ServerTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents AddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IsDefaultCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForsAlias As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForServer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIsDefault As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
End Class
