<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloatIngCustJoined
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFloatIngCustJoined))
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.baruserfont = New DevExpress.XtraBars.BarButtonItem()
        Me.barMsgFont = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarApply = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SharedDataUiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.JoinedCustInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CUIUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CUIMessageBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.UserColumnHeaderColColorEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.MsgColumnHeaderColColorEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.NEExcludesCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ZonesCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.MesaageGridFontStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.UserGridFontStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ViewUsersCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForUserColumnHeaderCol = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMsgColumnHeaderCol = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNEExcludes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZones = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMesaageGridFontString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUserGridFontString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForViewUsers = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SharedDataUiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JoinedCustInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CUIUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CUIMessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.UserColumnHeaderColColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MsgColumnHeaderColColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NEExcludesCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZonesCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MesaageGridFontStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGridFontStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewUsersCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserColumnHeaderCol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMsgColumnHeaderCol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNEExcludes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMesaageGridFontString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserGridFontString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForViewUsers, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.RibbonControl1.SearchEditItem, Me.barSave, Me.barExit, Me.BarButtonItem1, Me.baruserfont, Me.barMsgFont, Me.BarButtonItem3, Me.BarApply})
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
        Me.RibbonControl1.Size = New System.Drawing.Size(508, 109)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 100
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 1
        Me.barExit.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 80
        Me.barExit.Name = "barExit"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Apply"
        Me.BarButtonItem1.Id = 1
        Me.BarButtonItem1.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Pencil_Colored
        Me.BarButtonItem1.LargeWidth = 90
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'baruserfont
        '
        Me.baruserfont.Caption = "User Grid Font"
        Me.baruserfont.Id = 2
        Me.baruserfont.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Font
        Me.baruserfont.LargeWidth = 80
        Me.baruserfont.Name = "baruserfont"
        '
        'barMsgFont
        '
        Me.barMsgFont.Caption = "Message Grid Font"
        Me.barMsgFont.Id = 3
        Me.barMsgFont.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Ruler
        Me.barMsgFont.LargeWidth = 80
        Me.barMsgFont.Name = "barMsgFont"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "sdffdsfds"
        Me.BarButtonItem3.Id = 4
        Me.BarButtonItem3.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Flag_Blue
        Me.BarButtonItem3.LargeWidth = 100
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarApply
        '
        Me.BarApply.Caption = "Test Changes"
        Me.BarApply.Id = 5
        Me.BarApply.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources.Sound_Fade_Out
        Me.BarApply.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Clipboard
        Me.BarApply.LargeWidth = 90
        Me.BarApply.Name = "BarApply"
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
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarApply)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.baruserfont)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barMsgFont)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'SharedDataUiBindingSource
        '
        Me.SharedDataUiBindingSource.DataSource = GetType(NMControls.Customisation.New.SharedDataUi)
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'JoinedCustInfoBindingSource
        '
        Me.JoinedCustInfoBindingSource.DataSource = GetType(NMControls.Customisation.New.JoinedCustInfo)
        '
        'CUIUserBindingSource
        '
        Me.CUIUserBindingSource.DataSource = GetType(NMControls.Customisation.New.CUIUser)
        '
        'CUIMessageBindingSource
        '
        Me.CUIMessageBindingSource.DataSource = GetType(NMControls.Customisation.New.CUIMessage)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.UserColumnHeaderColColorEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MsgColumnHeaderColColorEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NEExcludesCheckedComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZonesCheckedComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MesaageGridFontStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.UserGridFontStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ViewUsersCheckEdit)
        Me.DataLayoutControl1.DataSource = Me.JoinedCustInfoBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(32, 158)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(441, 377)
        Me.DataLayoutControl1.TabIndex = 1
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'UserColumnHeaderColColorEdit
        '
        Me.UserColumnHeaderColColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.JoinedCustInfoBindingSource, "UserColumnHeaderCol", True))
        Me.UserColumnHeaderColColorEdit.EditValue = System.Drawing.Color.Empty
        Me.UserColumnHeaderColColorEdit.Location = New System.Drawing.Point(169, 25)
        Me.UserColumnHeaderColColorEdit.MenuManager = Me.RibbonControl1
        Me.UserColumnHeaderColColorEdit.Name = "UserColumnHeaderColColorEdit"
        Me.UserColumnHeaderColColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.UserColumnHeaderColColorEdit.Size = New System.Drawing.Size(247, 20)
        Me.UserColumnHeaderColColorEdit.StyleController = Me.DataLayoutControl1
        Me.UserColumnHeaderColColorEdit.TabIndex = 4
        '
        'MsgColumnHeaderColColorEdit
        '
        Me.MsgColumnHeaderColColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.JoinedCustInfoBindingSource, "MsgColumnHeaderCol", True))
        Me.MsgColumnHeaderColColorEdit.EditValue = System.Drawing.Color.Empty
        Me.MsgColumnHeaderColColorEdit.Location = New System.Drawing.Point(169, 75)
        Me.MsgColumnHeaderColColorEdit.MenuManager = Me.RibbonControl1
        Me.MsgColumnHeaderColColorEdit.Name = "MsgColumnHeaderColColorEdit"
        Me.MsgColumnHeaderColColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MsgColumnHeaderColColorEdit.Size = New System.Drawing.Size(247, 20)
        Me.MsgColumnHeaderColColorEdit.StyleController = Me.DataLayoutControl1
        Me.MsgColumnHeaderColColorEdit.TabIndex = 5
        '
        'NEExcludesCheckedComboBoxEdit
        '
        Me.NEExcludesCheckedComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.JoinedCustInfoBindingSource, "NEExcludes", True))
        Me.NEExcludesCheckedComboBoxEdit.Location = New System.Drawing.Point(169, 125)
        Me.NEExcludesCheckedComboBoxEdit.MenuManager = Me.RibbonControl1
        Me.NEExcludesCheckedComboBoxEdit.Name = "NEExcludesCheckedComboBoxEdit"
        Me.NEExcludesCheckedComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NEExcludesCheckedComboBoxEdit.Properties.DataSource = Me.NotifyEventBindingSource
        Me.NEExcludesCheckedComboBoxEdit.Properties.DisplayMember = "NotName"
        Me.NEExcludesCheckedComboBoxEdit.Properties.ShowButtons = False
        Me.NEExcludesCheckedComboBoxEdit.Properties.ShowPopupCloseButton = False
        Me.NEExcludesCheckedComboBoxEdit.Properties.ShowPopupShadow = False
        Me.NEExcludesCheckedComboBoxEdit.Properties.ValueMember = "PrimaryKey"
        Me.NEExcludesCheckedComboBoxEdit.Size = New System.Drawing.Size(247, 20)
        Me.NEExcludesCheckedComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.NEExcludesCheckedComboBoxEdit.TabIndex = 6
        '
        'ZonesCheckedComboBoxEdit
        '
        Me.ZonesCheckedComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.JoinedCustInfoBindingSource, "Zones", True))
        Me.ZonesCheckedComboBoxEdit.Location = New System.Drawing.Point(169, 175)
        Me.ZonesCheckedComboBoxEdit.MenuManager = Me.RibbonControl1
        Me.ZonesCheckedComboBoxEdit.Name = "ZonesCheckedComboBoxEdit"
        Me.ZonesCheckedComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ZonesCheckedComboBoxEdit.Properties.DataSource = Me.ZoneBindingSource
        Me.ZonesCheckedComboBoxEdit.Properties.DisplayMember = "ZoneName"
        Me.ZonesCheckedComboBoxEdit.Properties.ValueMember = "PrimaryKey"
        Me.ZonesCheckedComboBoxEdit.Size = New System.Drawing.Size(247, 20)
        Me.ZonesCheckedComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.ZonesCheckedComboBoxEdit.TabIndex = 7
        '
        'MesaageGridFontStringTextEdit
        '
        Me.MesaageGridFontStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.JoinedCustInfoBindingSource, "MesaageGridFontString", True))
        Me.MesaageGridFontStringTextEdit.Location = New System.Drawing.Point(169, 225)
        Me.MesaageGridFontStringTextEdit.MenuManager = Me.RibbonControl1
        Me.MesaageGridFontStringTextEdit.Name = "MesaageGridFontStringTextEdit"
        Me.MesaageGridFontStringTextEdit.Properties.ReadOnly = True
        Me.MesaageGridFontStringTextEdit.Size = New System.Drawing.Size(247, 20)
        Me.MesaageGridFontStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.MesaageGridFontStringTextEdit.TabIndex = 8
        '
        'UserGridFontStringTextEdit
        '
        Me.UserGridFontStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.JoinedCustInfoBindingSource, "UserGridFontString", True))
        Me.UserGridFontStringTextEdit.Location = New System.Drawing.Point(169, 275)
        Me.UserGridFontStringTextEdit.MenuManager = Me.RibbonControl1
        Me.UserGridFontStringTextEdit.Name = "UserGridFontStringTextEdit"
        Me.UserGridFontStringTextEdit.Properties.ReadOnly = True
        Me.UserGridFontStringTextEdit.Size = New System.Drawing.Size(247, 20)
        Me.UserGridFontStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.UserGridFontStringTextEdit.TabIndex = 9
        '
        'ViewUsersCheckEdit
        '
        Me.ViewUsersCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.JoinedCustInfoBindingSource, "ViewUsers", True))
        Me.ViewUsersCheckEdit.Location = New System.Drawing.Point(169, 325)
        Me.ViewUsersCheckEdit.MenuManager = Me.RibbonControl1
        Me.ViewUsersCheckEdit.Name = "ViewUsersCheckEdit"
        Me.ViewUsersCheckEdit.Properties.Caption = ""
        Me.ViewUsersCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.ViewUsersCheckEdit.Size = New System.Drawing.Size(247, 20)
        Me.ViewUsersCheckEdit.StyleController = Me.DataLayoutControl1
        Me.ViewUsersCheckEdit.TabIndex = 10
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(441, 377)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForUserColumnHeaderCol, Me.ItemForMsgColumnHeaderCol, Me.ItemForNEExcludes, Me.ItemForZones, Me.ItemForMesaageGridFontString, Me.ItemForUserGridFontString, Me.ItemForViewUsers})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(421, 357)
        '
        'ItemForUserColumnHeaderCol
        '
        Me.ItemForUserColumnHeaderCol.Control = Me.UserColumnHeaderColColorEdit
        Me.ItemForUserColumnHeaderCol.Location = New System.Drawing.Point(0, 0)
        Me.ItemForUserColumnHeaderCol.Name = "ItemForUserColumnHeaderCol"
        Me.ItemForUserColumnHeaderCol.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForUserColumnHeaderCol.Size = New System.Drawing.Size(421, 50)
        Me.ItemForUserColumnHeaderCol.Text = "User Column Header Colour"
        Me.ItemForUserColumnHeaderCol.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForMsgColumnHeaderCol
        '
        Me.ItemForMsgColumnHeaderCol.Control = Me.MsgColumnHeaderColColorEdit
        Me.ItemForMsgColumnHeaderCol.Location = New System.Drawing.Point(0, 50)
        Me.ItemForMsgColumnHeaderCol.Name = "ItemForMsgColumnHeaderCol"
        Me.ItemForMsgColumnHeaderCol.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMsgColumnHeaderCol.Size = New System.Drawing.Size(421, 50)
        Me.ItemForMsgColumnHeaderCol.Text = "Msg Column Header Colour"
        Me.ItemForMsgColumnHeaderCol.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForNEExcludes
        '
        Me.ItemForNEExcludes.Control = Me.NEExcludesCheckedComboBoxEdit
        Me.ItemForNEExcludes.Location = New System.Drawing.Point(0, 100)
        Me.ItemForNEExcludes.Name = "ItemForNEExcludes"
        Me.ItemForNEExcludes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNEExcludes.Size = New System.Drawing.Size(421, 50)
        Me.ItemForNEExcludes.Text = "Excluded Notifications"
        Me.ItemForNEExcludes.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForZones
        '
        Me.ItemForZones.Control = Me.ZonesCheckedComboBoxEdit
        Me.ItemForZones.Location = New System.Drawing.Point(0, 150)
        Me.ItemForZones.Name = "ItemForZones"
        Me.ItemForZones.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForZones.Size = New System.Drawing.Size(421, 50)
        Me.ItemForZones.Text = "Zones"
        Me.ItemForZones.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForMesaageGridFontString
        '
        Me.ItemForMesaageGridFontString.Control = Me.MesaageGridFontStringTextEdit
        Me.ItemForMesaageGridFontString.Location = New System.Drawing.Point(0, 200)
        Me.ItemForMesaageGridFontString.Name = "ItemForMesaageGridFontString"
        Me.ItemForMesaageGridFontString.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMesaageGridFontString.Size = New System.Drawing.Size(421, 50)
        Me.ItemForMesaageGridFontString.Text = "Mesaage Grid Font"
        Me.ItemForMesaageGridFontString.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForUserGridFontString
        '
        Me.ItemForUserGridFontString.Control = Me.UserGridFontStringTextEdit
        Me.ItemForUserGridFontString.Location = New System.Drawing.Point(0, 250)
        Me.ItemForUserGridFontString.Name = "ItemForUserGridFontString"
        Me.ItemForUserGridFontString.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForUserGridFontString.Size = New System.Drawing.Size(421, 50)
        Me.ItemForUserGridFontString.Text = "User Grid Font"
        Me.ItemForUserGridFontString.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForViewUsers
        '
        Me.ItemForViewUsers.Control = Me.ViewUsersCheckEdit
        Me.ItemForViewUsers.Location = New System.Drawing.Point(0, 300)
        Me.ItemForViewUsers.Name = "ItemForViewUsers"
        Me.ItemForViewUsers.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForViewUsers.Size = New System.Drawing.Size(421, 57)
        Me.ItemForViewUsers.Text = "View Users"
        Me.ItemForViewUsers.TextSize = New System.Drawing.Size(132, 13)
        '
        'frmFloatIngCustJoined
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.DalnoRo.My.Resources.Resources.aaShadedBackground
        Me.ClientSize = New System.Drawing.Size(508, 558)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFloatIngCustJoined"
        Me.Text = "Customise Screen"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SharedDataUiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JoinedCustInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CUIUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CUIMessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.UserColumnHeaderColColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MsgColumnHeaderColColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NEExcludesCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZonesCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MesaageGridFontStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGridFontStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewUsersCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserColumnHeaderCol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMsgColumnHeaderCol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNEExcludes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMesaageGridFontString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserGridFontString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForViewUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SharedDataUiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents JoinedCustInfoBindingSource As BindingSource
    Friend WithEvents CUIUserBindingSource As BindingSource
    Friend WithEvents CUIMessageBindingSource As BindingSource
    Friend WithEvents baruserfont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMsgFont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents UserColumnHeaderColColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents MsgColumnHeaderColColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents NEExcludesCheckedComboBoxEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ZonesCheckedComboBoxEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForUserColumnHeaderCol As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMsgColumnHeaderCol As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNEExcludes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZones As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarApply As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MesaageGridFontStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents UserGridFontStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForMesaageGridFontString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUserGridFontString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ViewUsersCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForViewUsers As DevExpress.XtraLayout.LayoutControlItem
End Class
