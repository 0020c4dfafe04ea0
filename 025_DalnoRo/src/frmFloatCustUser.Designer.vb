<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloatCustUser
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
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.bruserfont = New DevExpress.XtraBars.BarButtonItem()
        Me.barMsgFont = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.barTest = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.CUIUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.HeaderColourColorEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.GridFontStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NEExcludesCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ZonesCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForHeaderColour = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForGridFontString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNEExcludes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZones = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CUIUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.HeaderColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridFontStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NEExcludesCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZonesCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHeaderColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForGridFontString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNEExcludes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.DrawGroupCaptions = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.RibbonControl1.SearchEditItem, Me.barSave, Me.barExit, Me.BarButtonItem1, Me.bruserfont, Me.barMsgFont, Me.BarButtonItem3, Me.barTest})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 6
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowMoreCommandsButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersInFormCaption = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowQatLocationSelector = False
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(476, 109)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 100
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 1
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 80
        Me.barExit.Name = "barExit"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Apply"
        Me.BarButtonItem1.Id = 1
        Me.BarButtonItem1.ImageOptions.LargeImage = My.Resources.Resources._32_Pencil_Colored
        Me.BarButtonItem1.LargeWidth = 90
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'bruserfont
        '
        Me.bruserfont.Caption = "User Grid Font"
        Me.bruserfont.Id = 2
        Me.bruserfont.ImageOptions.LargeImage = My.Resources.Resources.Font
        Me.bruserfont.LargeWidth = 80
        Me.bruserfont.Name = "bruserfont"
        '
        'barMsgFont
        '
        Me.barMsgFont.Caption = "Message Grid Font"
        Me.barMsgFont.Id = 3
        Me.barMsgFont.ImageOptions.LargeImage = My.Resources.Resources.Ruler
        Me.barMsgFont.LargeWidth = 80
        Me.barMsgFont.Name = "barMsgFont"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "sdffdsfds"
        Me.BarButtonItem3.Id = 4
        Me.BarButtonItem3.ImageOptions.LargeImage = My.Resources.Resources._32_Flag_Blue
        Me.BarButtonItem3.LargeWidth = 100
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'barTest
        '
        Me.barTest.Caption = "Test Changes"
        Me.barTest.Id = 5
        Me.barTest.ImageOptions.Image = My.Resources.Resources.Sound_Fade_Out
        Me.barTest.ImageOptions.LargeImage = My.Resources.Resources.Clipboard
        Me.barTest.LargeWidth = 90
        Me.barTest.Name = "barTest"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "ConvertedFromBarManager"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barTest)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.bruserfont)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'CUIUserBindingSource
        '
        Me.CUIUserBindingSource.DataSource = GetType(NMControls.Customisation.[New].CUIUser)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.HeaderColourColorEdit)
        Me.DataLayoutControl1.Controls.Add(Me.GridFontStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NEExcludesCheckedComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZonesCheckedComboBoxEdit)
        Me.DataLayoutControl1.DataSource = Me.CUIUserBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(37, 157)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.Root
        Me.DataLayoutControl1.Size = New System.Drawing.Size(397, 253)
        Me.DataLayoutControl1.TabIndex = 2
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'HeaderColourColorEdit
        '
        Me.HeaderColourColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CUIUserBindingSource, "HeaderColour", True))
        Me.HeaderColourColorEdit.EditValue = System.Drawing.Color.Empty
        Me.HeaderColourColorEdit.Location = New System.Drawing.Point(142, 25)
        Me.HeaderColourColorEdit.MenuManager = Me.RibbonControl1
        Me.HeaderColourColorEdit.Name = "HeaderColourColorEdit"
        Me.HeaderColourColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.HeaderColourColorEdit.Size = New System.Drawing.Size(230, 20)
        Me.HeaderColourColorEdit.StyleController = Me.DataLayoutControl1
        Me.HeaderColourColorEdit.TabIndex = 4
        '
        'GridFontStringTextEdit
        '
        Me.GridFontStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CUIUserBindingSource, "GridFontString", True))
        Me.GridFontStringTextEdit.Location = New System.Drawing.Point(142, 75)
        Me.GridFontStringTextEdit.MenuManager = Me.RibbonControl1
        Me.GridFontStringTextEdit.Name = "GridFontStringTextEdit"
        Me.GridFontStringTextEdit.Properties.ReadOnly = True
        Me.GridFontStringTextEdit.Size = New System.Drawing.Size(230, 20)
        Me.GridFontStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.GridFontStringTextEdit.TabIndex = 5
        '
        'NEExcludesCheckedComboBoxEdit
        '
        Me.NEExcludesCheckedComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CUIUserBindingSource, "NEExcludes", True))
        Me.NEExcludesCheckedComboBoxEdit.Location = New System.Drawing.Point(142, 125)
        Me.NEExcludesCheckedComboBoxEdit.MenuManager = Me.RibbonControl1
        Me.NEExcludesCheckedComboBoxEdit.Name = "NEExcludesCheckedComboBoxEdit"
        Me.NEExcludesCheckedComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NEExcludesCheckedComboBoxEdit.Properties.DataSource = Me.NotifyEventBindingSource
        Me.NEExcludesCheckedComboBoxEdit.Properties.DisplayMember = "NotName"
        Me.NEExcludesCheckedComboBoxEdit.Properties.ValueMember = "PrimaryKey"
        Me.NEExcludesCheckedComboBoxEdit.Size = New System.Drawing.Size(230, 20)
        Me.NEExcludesCheckedComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.NEExcludesCheckedComboBoxEdit.TabIndex = 6
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'ZonesCheckedComboBoxEdit
        '
        Me.ZonesCheckedComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CUIUserBindingSource, "Zones", True))
        Me.ZonesCheckedComboBoxEdit.Location = New System.Drawing.Point(142, 175)
        Me.ZonesCheckedComboBoxEdit.MenuManager = Me.RibbonControl1
        Me.ZonesCheckedComboBoxEdit.Name = "ZonesCheckedComboBoxEdit"
        Me.ZonesCheckedComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ZonesCheckedComboBoxEdit.Properties.DataSource = Me.ZoneBindingSource
        Me.ZonesCheckedComboBoxEdit.Properties.DisplayMember = "ZoneName"
        Me.ZonesCheckedComboBoxEdit.Properties.ValueMember = "PrimaryKey"
        Me.ZonesCheckedComboBoxEdit.Size = New System.Drawing.Size(230, 20)
        Me.ZonesCheckedComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.ZonesCheckedComboBoxEdit.TabIndex = 7
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(397, 253)
        Me.Root.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AllowDrawBackground = False
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForHeaderColour, Me.ItemForGridFontString, Me.ItemForNEExcludes, Me.ItemForZones})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(377, 233)
        '
        'ItemForHeaderColour
        '
        Me.ItemForHeaderColour.Control = Me.HeaderColourColorEdit
        Me.ItemForHeaderColour.Location = New System.Drawing.Point(0, 0)
        Me.ItemForHeaderColour.Name = "ItemForHeaderColour"
        Me.ItemForHeaderColour.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForHeaderColour.Size = New System.Drawing.Size(377, 50)
        Me.ItemForHeaderColour.Text = "Header Colour"
        Me.ItemForHeaderColour.TextSize = New System.Drawing.Size(105, 13)
        '
        'ItemForGridFontString
        '
        Me.ItemForGridFontString.Control = Me.GridFontStringTextEdit
        Me.ItemForGridFontString.Location = New System.Drawing.Point(0, 50)
        Me.ItemForGridFontString.Name = "ItemForGridFontString"
        Me.ItemForGridFontString.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForGridFontString.Size = New System.Drawing.Size(377, 50)
        Me.ItemForGridFontString.Text = "User Grid Font"
        Me.ItemForGridFontString.TextSize = New System.Drawing.Size(105, 13)
        '
        'ItemForNEExcludes
        '
        Me.ItemForNEExcludes.Control = Me.NEExcludesCheckedComboBoxEdit
        Me.ItemForNEExcludes.Location = New System.Drawing.Point(0, 100)
        Me.ItemForNEExcludes.Name = "ItemForNEExcludes"
        Me.ItemForNEExcludes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNEExcludes.Size = New System.Drawing.Size(377, 50)
        Me.ItemForNEExcludes.Text = "Excluded Notifications"
        Me.ItemForNEExcludes.TextSize = New System.Drawing.Size(105, 13)
        '
        'ItemForZones
        '
        Me.ItemForZones.Control = Me.ZonesCheckedComboBoxEdit
        Me.ItemForZones.Location = New System.Drawing.Point(0, 150)
        Me.ItemForZones.Name = "ItemForZones"
        Me.ItemForZones.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForZones.Size = New System.Drawing.Size(377, 83)
        Me.ItemForZones.Text = "Zones"
        Me.ItemForZones.TextSize = New System.Drawing.Size(105, 13)
        '
        'frmFloatCustUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(476, 460)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.DoubleBuffered = True
        Me.Name = "frmFloatCustUser"
        Me.Text = "Customise User Form"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CUIUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.HeaderColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFontStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NEExcludesCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZonesCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHeaderColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForGridFontString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNEExcludes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bruserfont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMsgFont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents CUIUserBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents HeaderColourColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForHeaderColour As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridFontStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForGridFontString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NEExcludesCheckedComboBoxEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ZonesCheckedComboBoxEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ItemForNEExcludes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZones As DevExpress.XtraLayout.LayoutControlItem

End Class
