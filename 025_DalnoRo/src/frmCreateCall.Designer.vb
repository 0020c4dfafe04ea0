<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateCall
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
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonGroup1 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.barsave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.NewCalInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.btchooseFrmdrop = New DevExpress.XtraEditors.SimpleButton()
        Me.btchooseCHByNum = New DevExpress.XtraEditors.SimpleButton()
        Me.NotifyEvent_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NMMachine_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NMMachineBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MachineNumberTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ZoneNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForNotifyEvent_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZoneName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMachineNumber = New DevExpress.XtraLayout.LayoutControlItem()
        Me.intemForchooseByNumber = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemforChooseFromDrop = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNMMachine_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.barErrorText = New DevExpress.XtraBars.BarStaticItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewCalInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.NotifyEvent_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMMachine_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMMachineBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MachineNumberTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyEvent_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZoneName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMachineNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intemForchooseByNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemforChooseFromDrop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNMMachine_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.BarButtonItem1, Me.BarButtonGroup1, Me.BarButtonItem2, Me.barsave, Me.barExit, Me.barErrorText})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 4
        Me.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.OptionsPageCategories.ShowCaptions = False
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersInFormCaption = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowQatLocationSelector = False
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1149, 126)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Id = 1
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonGroup1
        '
        Me.BarButtonGroup1.Caption = "BarButtonGroup1"
        Me.BarButtonGroup1.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarButtonGroup1.Id = 2
        Me.BarButtonGroup1.Name = "BarButtonGroup1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "BarButtonItem2"
        Me.BarButtonItem2.Id = 3
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'barsave
        '
        Me.barsave.Caption = "Create Call"
        Me.barsave.CausesValidation = True
        Me.barsave.Id = 1
        Me.barsave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barsave.LargeWidth = 100
        Me.barsave.Name = "barsave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 2
        Me.barExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 100
        Me.barExit.Name = "barExit"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barsave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barErrorText)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'NewCalInfoBindingSource
        '
        Me.NewCalInfoBindingSource.DataSource = GetType(NMLogic.Misc.CallCreation.NewCalInfo)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.btchooseFrmdrop)
        Me.DataLayoutControl1.Controls.Add(Me.btchooseCHByNum)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyEvent_ParentLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NMMachine_ParentLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MachineNumberTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZoneNameTextEdit)
        Me.DataLayoutControl1.DataSource = Me.NewCalInfoBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(40, 124)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1035, 152, 450, 400))
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(639, 322)
        Me.DataLayoutControl1.TabIndex = 1
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'btchooseFrmdrop
        '
        Me.btchooseFrmdrop.Location = New System.Drawing.Point(401, 90)
        Me.btchooseFrmdrop.Name = "btchooseFrmdrop"
        Me.btchooseFrmdrop.Size = New System.Drawing.Size(208, 22)
        Me.btchooseFrmdrop.StyleController = Me.DataLayoutControl1
        Me.btchooseFrmdrop.TabIndex = 4
        Me.btchooseFrmdrop.Text = "Choose machine from dropdown"
        '
        'btchooseCHByNum
        '
        Me.btchooseCHByNum.Location = New System.Drawing.Point(401, 152)
        Me.btchooseCHByNum.Name = "btchooseCHByNum"
        Me.btchooseCHByNum.Size = New System.Drawing.Size(208, 22)
        Me.btchooseCHByNum.StyleController = Me.DataLayoutControl1
        Me.btchooseCHByNum.TabIndex = 3
        Me.btchooseCHByNum.Text = "Choose machine by number"
        '
        'NotifyEvent_ParentLookUpEdit
        '
        Me.NotifyEvent_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NewCalInfoBindingSource, "NotifyEvent_Parent", True))
        Me.NotifyEvent_ParentLookUpEdit.Location = New System.Drawing.Point(121, 30)
        Me.NotifyEvent_ParentLookUpEdit.MenuManager = Me.RibbonControl1
        Me.NotifyEvent_ParentLookUpEdit.Name = "NotifyEvent_ParentLookUpEdit"
        Me.NotifyEvent_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyEvent_ParentLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("NotName", "Name", 57, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.NotifyEvent_ParentLookUpEdit.Properties.DataSource = Me.NotifyEventBindingSource
        Me.NotifyEvent_ParentLookUpEdit.Properties.DisplayMember = "NotName"
        Me.NotifyEvent_ParentLookUpEdit.Properties.NullText = ""
        Me.NotifyEvent_ParentLookUpEdit.Properties.ShowFooter = False
        Me.NotifyEvent_ParentLookUpEdit.Size = New System.Drawing.Size(488, 20)
        Me.NotifyEvent_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyEvent_ParentLookUpEdit.TabIndex = 6
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'NMMachine_ParentLookUpEdit
        '
        Me.NMMachine_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NewCalInfoBindingSource, "NMMachine_Parent", True))
        Me.NMMachine_ParentLookUpEdit.Location = New System.Drawing.Point(121, 152)
        Me.NMMachine_ParentLookUpEdit.MenuManager = Me.RibbonControl1
        Me.NMMachine_ParentLookUpEdit.Name = "NMMachine_ParentLookUpEdit"
        Me.NMMachine_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NMMachine_ParentLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("MachineIdentifier", "Machine Identifier", 96, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.NMMachine_ParentLookUpEdit.Properties.DataSource = Me.NMMachineBindingSource
        Me.NMMachine_ParentLookUpEdit.Properties.DisplayMember = "MachineIdentifier"
        Me.NMMachine_ParentLookUpEdit.Properties.NullText = ""
        Me.NMMachine_ParentLookUpEdit.Properties.ShowHeader = False
        Me.NMMachine_ParentLookUpEdit.Size = New System.Drawing.Size(240, 20)
        Me.NMMachine_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.NMMachine_ParentLookUpEdit.TabIndex = 7
        '
        'NMMachineBindingSource
        '
        Me.NMMachineBindingSource.DataSource = GetType(DAL.OBJ.NMMachine)
        '
        'MachineNumberTextEdit
        '
        Me.MachineNumberTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NewCalInfoBindingSource, "MachineNumber", True))
        Me.MachineNumberTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MachineNumberTextEdit.Location = New System.Drawing.Point(121, 90)
        Me.MachineNumberTextEdit.MenuManager = Me.RibbonControl1
        Me.MachineNumberTextEdit.Name = "MachineNumberTextEdit"
        Me.MachineNumberTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MachineNumberTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MachineNumberTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MachineNumberTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.MachineNumberTextEdit.Properties.Mask.EditMask = "N0"
        Me.MachineNumberTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MachineNumberTextEdit.Properties.MaxValue = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.MachineNumberTextEdit.Size = New System.Drawing.Size(240, 20)
        Me.MachineNumberTextEdit.StyleController = Me.DataLayoutControl1
        Me.MachineNumberTextEdit.TabIndex = 8
        '
        'ZoneNameTextEdit
        '
        Me.ZoneNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NewCalInfoBindingSource, "ZoneName", True))
        Me.ZoneNameTextEdit.Location = New System.Drawing.Point(116, 209)
        Me.ZoneNameTextEdit.MenuManager = Me.RibbonControl1
        Me.ZoneNameTextEdit.Name = "ZoneNameTextEdit"
        Me.ZoneNameTextEdit.Properties.ReadOnly = True
        Me.ZoneNameTextEdit.Size = New System.Drawing.Size(498, 20)
        Me.ZoneNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ZoneNameTextEdit.TabIndex = 9
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(639, 322)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForNotifyEvent_Parent, Me.ItemForZoneName, Me.ItemForMachineNumber, Me.intemForchooseByNumber, Me.ItemforChooseFromDrop, Me.ItemForNMMachine_Parent})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(619, 302)
        '
        'ItemForNotifyEvent_Parent
        '
        Me.ItemForNotifyEvent_Parent.Control = Me.NotifyEvent_ParentLookUpEdit
        Me.ItemForNotifyEvent_Parent.Location = New System.Drawing.Point(0, 0)
        Me.ItemForNotifyEvent_Parent.Name = "ItemForNotifyEvent_Parent"
        Me.ItemForNotifyEvent_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForNotifyEvent_Parent.Size = New System.Drawing.Size(619, 60)
        Me.ItemForNotifyEvent_Parent.Text = "Notification"
        Me.ItemForNotifyEvent_Parent.TextSize = New System.Drawing.Size(79, 13)
        '
        'ItemForZoneName
        '
        Me.ItemForZoneName.Control = Me.ZoneNameTextEdit
        Me.ItemForZoneName.Location = New System.Drawing.Point(0, 184)
        Me.ItemForZoneName.Name = "ItemForZoneName"
        Me.ItemForZoneName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForZoneName.Size = New System.Drawing.Size(619, 118)
        Me.ItemForZoneName.Text = "Zone Name"
        Me.ItemForZoneName.TextSize = New System.Drawing.Size(79, 13)
        '
        'ItemForMachineNumber
        '
        Me.ItemForMachineNumber.Control = Me.MachineNumberTextEdit
        Me.ItemForMachineNumber.Location = New System.Drawing.Point(0, 60)
        Me.ItemForMachineNumber.Name = "ItemForMachineNumber"
        Me.ItemForMachineNumber.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForMachineNumber.Size = New System.Drawing.Size(371, 62)
        Me.ItemForMachineNumber.Text = "Machine Number"
        Me.ItemForMachineNumber.TextSize = New System.Drawing.Size(79, 13)
        '
        'intemForchooseByNumber
        '
        Me.intemForchooseByNumber.Control = Me.btchooseCHByNum
        Me.intemForchooseByNumber.Location = New System.Drawing.Point(371, 122)
        Me.intemForchooseByNumber.Name = "intemForchooseByNumber"
        Me.intemForchooseByNumber.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.intemForchooseByNumber.Size = New System.Drawing.Size(248, 62)
        Me.intemForchooseByNumber.TextSize = New System.Drawing.Size(0, 0)
        Me.intemForchooseByNumber.TextVisible = False
        '
        'ItemforChooseFromDrop
        '
        Me.ItemforChooseFromDrop.Control = Me.btchooseFrmdrop
        Me.ItemforChooseFromDrop.Location = New System.Drawing.Point(371, 60)
        Me.ItemforChooseFromDrop.Name = "ItemforChooseFromDrop"
        Me.ItemforChooseFromDrop.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemforChooseFromDrop.Size = New System.Drawing.Size(248, 62)
        Me.ItemforChooseFromDrop.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemforChooseFromDrop.TextVisible = False
        '
        'ItemForNMMachine_Parent
        '
        Me.ItemForNMMachine_Parent.Control = Me.NMMachine_ParentLookUpEdit
        Me.ItemForNMMachine_Parent.Location = New System.Drawing.Point(0, 122)
        Me.ItemForNMMachine_Parent.Name = "ItemForNMMachine_Parent"
        Me.ItemForNMMachine_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForNMMachine_Parent.Size = New System.Drawing.Size(371, 62)
        Me.ItemForNMMachine_Parent.Text = "Machine"
        Me.ItemForNMMachine_Parent.TextSize = New System.Drawing.Size(79, 13)
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'barErrorText
        '
        Me.barErrorText.Caption = "No Zone Selected"
        Me.barErrorText.CausesValidation = True
        Me.barErrorText.Id = 3
        Me.barErrorText.Name = "barErrorText"
        '
        'frmCreateCall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1149, 609)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCreateCall"
        Me.Text = "Create Call"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewCalInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.NotifyEvent_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMMachine_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMMachineBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MachineNumberTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyEvent_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZoneName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMachineNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.intemForchooseByNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemforChooseFromDrop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNMMachine_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonGroup1 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents barsave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NewCalInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents NotifyEvent_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents NMMachine_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents MachineNumberTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForNotifyEvent_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNMMachine_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMachineNumber As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NMMachineBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ZoneNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForZoneName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents intemForchooseByNumber As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btchooseCHByNum As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btchooseFrmdrop As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ItemforChooseFromDrop As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barErrorText As DevExpress.XtraBars.BarStaticItem
End Class
