<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoginWizard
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
Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
Me.ZoneSourceBS = New System.Windows.Forms.BindingSource(Me.components)
Me.gvZoneSource = New DevExpress.XtraGrid.Views.Grid.GridView()
Me.colZoneName = New DevExpress.XtraGrid.Columns.GridColumn()
Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
Me.barRemove = New DevExpress.XtraBars.BarButtonItem()
Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
Me.barnext = New DevExpress.XtraBars.BarButtonItem()
Me.barAddAllNots = New DevExpress.XtraBars.BarButtonItem()
Me.barexit = New DevExpress.XtraBars.BarButtonItem()
Me.barchangeUserGrpoup = New DevExpress.XtraBars.BarButtonItem()
Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
Me.SidePanel1 = New DevExpress.XtraEditors.SidePanel()
Me.lbUserGroups = New DevExpress.XtraEditors.LabelControl()
Me.ZoneTargetBS = New System.Windows.Forms.BindingSource(Me.components)
Me.UserAvailUpdateBindingSource = New System.Windows.Forms.BindingSource(Me.components)
Me.NotifyGroupSourceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
Me.NotifyGroupTargetBindingSource = New System.Windows.Forms.BindingSource(Me.components)
Me.pnlNotGroup = New System.Windows.Forms.Panel()
Me.tabZones = New System.Windows.Forms.TableLayoutPanel()
Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
Me.gvZoneTarget = New DevExpress.XtraGrid.Views.Grid.GridView()
Me.colZoneName1 = New DevExpress.XtraGrid.Columns.GridColumn()
Me.tabnotgroups = New System.Windows.Forms.TableLayoutPanel()
Me.gvgoupTarget = New DevExpress.XtraGrid.GridControl()
Me.gvNotifyGroupTarget = New DevExpress.XtraGrid.Views.Grid.GridView()
Me.colGroupName1 = New DevExpress.XtraGrid.Columns.GridColumn()
Me.gcGroupSource = New DevExpress.XtraGrid.GridControl()
Me.gvNotifyGroupSource = New DevExpress.XtraGrid.Views.Grid.GridView()
Me.colGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
Me.gvGroupSource = New DevExpress.XtraGrid.Views.Grid.GridView()
CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.ZoneSourceBS, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.gvZoneSource, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SidePanel1.SuspendLayout()
CType(Me.ZoneTargetBS, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.UserAvailUpdateBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.NotifyGroupSourceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.NotifyGroupTargetBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
Me.pnlNotGroup.SuspendLayout()
Me.tabZones.SuspendLayout()
CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.gvZoneTarget, System.ComponentModel.ISupportInitialize).BeginInit()
Me.tabnotgroups.SuspendLayout()
CType(Me.gvgoupTarget, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.gvNotifyGroupTarget, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.gcGroupSource, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.gvNotifyGroupSource, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.gvGroupSource, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'GridView1
'
Me.GridView1.GridControl = Me.GridControl1
Me.GridView1.Name = "GridView1"
'
'GridControl1
'
Me.GridControl1.DataSource = Me.ZoneSourceBS
Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
GridLevelNode1.LevelTemplate = Me.GridView1
GridLevelNode1.RelationName = "Level1"
Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
Me.GridControl1.Location = New System.Drawing.Point(10, 10)
Me.GridControl1.MainView = Me.gvZoneSource
Me.GridControl1.Margin = New System.Windows.Forms.Padding(10)
Me.GridControl1.Name = "GridControl1"
Me.GridControl1.Size = New System.Drawing.Size(617, 610)
Me.GridControl1.TabIndex = 5
Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvZoneSource, Me.GridView1})
'
'ZoneSourceBS
'
Me.ZoneSourceBS.DataSource = GetType(DAL.OBJ.Zone)
'
'gvZoneSource
'
Me.gvZoneSource.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colZoneName})
Me.gvZoneSource.GridControl = Me.GridControl1
Me.gvZoneSource.Name = "gvZoneSource"
Me.gvZoneSource.OptionsView.ShowGroupExpandCollapseButtons = False
Me.gvZoneSource.OptionsView.ShowGroupPanel = False
Me.gvZoneSource.OptionsView.ShowIndicator = False
'
'colZoneName
'
Me.colZoneName.FieldName = "ZoneName"
Me.colZoneName.Name = "colZoneName"
Me.colZoneName.OptionsColumn.AllowEdit = False
Me.colZoneName.OptionsColumn.AllowFocus = False
Me.colZoneName.Visible = True
Me.colZoneName.VisibleIndex = 0
'
'RibbonControl1
'
Me.RibbonControl1.AllowKeyTips = False
Me.RibbonControl1.AllowMdiChildButtons = False
Me.RibbonControl1.AllowMinimizeRibbon = False
Me.RibbonControl1.AllowTrimPageText = False
Me.RibbonControl1.ExpandCollapseItem.Id = 0
Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.BarAdd, Me.barRemove, Me.BarSave, Me.barnext, Me.barAddAllNots, Me.barexit, Me.barchangeUserGrpoup})
Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
Me.RibbonControl1.MaxItemId = 26
Me.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always
Me.RibbonControl1.Name = "RibbonControl1"
Me.RibbonControl1.OptionsPageCategories.ShowCaptions = False
Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
Me.RibbonControl1.ShowToolbarCustomizeItem = False
Me.RibbonControl1.Size = New System.Drawing.Size(1346, 126)
Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
'
'BarAdd
'
Me.BarAdd.Caption = "Add"
Me.BarAdd.Id = 17
Me.BarAdd.ImageOptions.Image = My.Resources.Resources.Plus
Me.BarAdd.ImageOptions.LargeImage = My.Resources.Resources.Plus
Me.BarAdd.LargeWidth = 120
Me.BarAdd.Name = "BarAdd"
'
'barRemove
'
Me.barRemove.Caption = "Remove"
Me.barRemove.Id = 18
Me.barRemove.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
Me.barRemove.ImageOptions.LargeImage = My.Resources.Resources._32_Delete_Red
Me.barRemove.LargeWidth = 120
Me.barRemove.Name = "barRemove"
'
'BarSave
'
Me.BarSave.Caption = "Save"
Me.BarSave.Id = 20
Me.BarSave.ImageOptions.Image = My.Resources.Resources._32_Save
Me.BarSave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
Me.BarSave.LargeWidth = 120
Me.BarSave.Name = "BarSave"
'
'barnext
'
Me.barnext.Caption = "Next"
Me.barnext.Id = 21
Me.barnext.ImageOptions.Image = My.Resources.Resources._32_Forward
Me.barnext.ImageOptions.LargeImage = My.Resources.Resources._32_Forward
Me.barnext.LargeWidth = 120
Me.barnext.Name = "barnext"
'
'barAddAllNots
'
Me.barAddAllNots.Caption = "Add All"
Me.barAddAllNots.Id = 22
Me.barAddAllNots.ImageOptions.Image = My.Resources.Resources.Layers
Me.barAddAllNots.ImageOptions.LargeImage = My.Resources.Resources.Layers
Me.barAddAllNots.LargeWidth = 120
Me.barAddAllNots.Name = "barAddAllNots"
'
'barexit
'
Me.barexit.Caption = "Exit"
Me.barexit.Id = 24
Me.barexit.ImageOptions.Image = My.Resources.Resources._32_Exit
Me.barexit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
Me.barexit.LargeWidth = 100
Me.barexit.Name = "barexit"
'
'barchangeUserGrpoup
'
Me.barchangeUserGrpoup.Caption = "Change User Groups"
Me.barchangeUserGrpoup.Id = 25
Me.barchangeUserGrpoup.ImageOptions.Image = My.Resources.Resources._32_Users
Me.barchangeUserGrpoup.ImageOptions.LargeImage = My.Resources.Resources._32_Users
Me.barchangeUserGrpoup.Name = "barchangeUserGrpoup"
'
'RibbonPage1
'
Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup2, Me.RibbonPageGroup3})
Me.RibbonPage1.Name = "RibbonPage1"
Me.RibbonPage1.Text = "RibbonPage1"
'
'RibbonPageGroup2
'
Me.RibbonPageGroup2.ItemLinks.Add(Me.BarAdd)
Me.RibbonPageGroup2.ItemLinks.Add(Me.barAddAllNots)
Me.RibbonPageGroup2.ItemLinks.Add(Me.barRemove)
Me.RibbonPageGroup2.ItemLinks.Add(Me.barnext)
Me.RibbonPageGroup2.ItemLinks.Add(Me.barchangeUserGrpoup)
Me.RibbonPageGroup2.ItemLinks.Add(Me.BarSave)
Me.RibbonPageGroup2.ItemLinks.Add(Me.barexit)
Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
'
'RibbonPageGroup3
'
Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
'
'SidePanel1
'
Me.SidePanel1.Controls.Add(Me.lbUserGroups)
Me.SidePanel1.Dock = System.Windows.Forms.DockStyle.Top
Me.SidePanel1.Location = New System.Drawing.Point(0, 126)
Me.SidePanel1.Name = "SidePanel1"
Me.SidePanel1.Size = New System.Drawing.Size(1346, 28)
Me.SidePanel1.TabIndex = 1
Me.SidePanel1.Text = "SidePanel1"
'
'lbUserGroups
'
Me.lbUserGroups.Appearance.Font = New System.Drawing.Font("Tahoma", 9.25!)
Me.lbUserGroups.Appearance.Options.UseFont = True
Me.lbUserGroups.Dock = System.Windows.Forms.DockStyle.Left
Me.lbUserGroups.Location = New System.Drawing.Point(0, 0)
Me.lbUserGroups.Name = "lbUserGroups"
Me.lbUserGroups.Padding = New System.Windows.Forms.Padding(3)
Me.lbUserGroups.Size = New System.Drawing.Size(80, 20)
Me.lbUserGroups.TabIndex = 0
Me.lbUserGroups.Text = "LabelControl1"
'
'ZoneTargetBS
'
Me.ZoneTargetBS.DataSource = GetType(DAL.OBJ.Zone)
'
'UserAvailUpdateBindingSource
'
Me.UserAvailUpdateBindingSource.DataSource = GetType(DAL.OBJ.UserAvailUpdate)
'
'NotifyGroupSourceBindingSource
'
Me.NotifyGroupSourceBindingSource.DataSource = GetType(DAL.OBJ.NotifyGroup)
'
'NotifyGroupTargetBindingSource
'
Me.NotifyGroupTargetBindingSource.DataSource = GetType(DAL.OBJ.NotifyGroup)
'
'pnlNotGroup
'
Me.pnlNotGroup.BackColor = System.Drawing.Color.Transparent
Me.pnlNotGroup.Controls.Add(Me.tabZones)
Me.pnlNotGroup.Controls.Add(Me.tabnotgroups)
Me.pnlNotGroup.Dock = System.Windows.Forms.DockStyle.Fill
Me.pnlNotGroup.Location = New System.Drawing.Point(0, 154)
Me.pnlNotGroup.Name = "pnlNotGroup"
Me.pnlNotGroup.Size = New System.Drawing.Size(1346, 630)
Me.pnlNotGroup.TabIndex = 16
'
'tabZones
'
Me.tabZones.ColumnCount = 2
Me.tabZones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.3997!))
Me.tabZones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.6003!))
Me.tabZones.Controls.Add(Me.GridControl2, 0, 0)
Me.tabZones.Controls.Add(Me.GridControl1, 0, 0)
Me.tabZones.Dock = System.Windows.Forms.DockStyle.Fill
Me.tabZones.Location = New System.Drawing.Point(0, 0)
Me.tabZones.Name = "tabZones"
Me.tabZones.RowCount = 1
Me.tabZones.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.tabZones.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 630.0!))
Me.tabZones.Size = New System.Drawing.Size(1346, 630)
Me.tabZones.TabIndex = 2
'
'GridControl2
'
Me.GridControl2.DataSource = Me.ZoneTargetBS
Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
Me.GridControl2.Location = New System.Drawing.Point(647, 10)
Me.GridControl2.MainView = Me.gvZoneTarget
Me.GridControl2.Margin = New System.Windows.Forms.Padding(10)
Me.GridControl2.Name = "GridControl2"
Me.GridControl2.Size = New System.Drawing.Size(689, 610)
Me.GridControl2.TabIndex = 6
Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvZoneTarget})
'
'gvZoneTarget
'
Me.gvZoneTarget.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colZoneName1})
Me.gvZoneTarget.GridControl = Me.GridControl2
Me.gvZoneTarget.Name = "gvZoneTarget"
Me.gvZoneTarget.OptionsView.ShowGroupExpandCollapseButtons = False
Me.gvZoneTarget.OptionsView.ShowGroupPanel = False
Me.gvZoneTarget.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[True]
Me.gvZoneTarget.OptionsView.ShowIndicator = False
'
'colZoneName1
'
Me.colZoneName1.FieldName = "ZoneName"
Me.colZoneName1.Name = "colZoneName1"
Me.colZoneName1.OptionsColumn.AllowEdit = False
Me.colZoneName1.OptionsColumn.AllowFocus = False
Me.colZoneName1.Visible = True
Me.colZoneName1.VisibleIndex = 0
'
'tabnotgroups
'
Me.tabnotgroups.ColumnCount = 2
Me.tabnotgroups.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
Me.tabnotgroups.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
Me.tabnotgroups.Controls.Add(Me.gvgoupTarget, 0, 0)
Me.tabnotgroups.Controls.Add(Me.gcGroupSource, 0, 0)
Me.tabnotgroups.Dock = System.Windows.Forms.DockStyle.Fill
Me.tabnotgroups.Location = New System.Drawing.Point(0, 0)
Me.tabnotgroups.Name = "tabnotgroups"
Me.tabnotgroups.RowCount = 1
Me.tabnotgroups.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.tabnotgroups.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 648.0!))
Me.tabnotgroups.Size = New System.Drawing.Size(1346, 630)
Me.tabnotgroups.TabIndex = 1
'
'gvgoupTarget
'
Me.gvgoupTarget.DataSource = Me.NotifyGroupTargetBindingSource
Me.gvgoupTarget.Dock = System.Windows.Forms.DockStyle.Fill
Me.gvgoupTarget.Location = New System.Drawing.Point(683, 10)
Me.gvgoupTarget.MainView = Me.gvNotifyGroupTarget
Me.gvgoupTarget.Margin = New System.Windows.Forms.Padding(10)
Me.gvgoupTarget.Name = "gvgoupTarget"
Me.gvgoupTarget.Size = New System.Drawing.Size(653, 610)
Me.gvgoupTarget.TabIndex = 6
Me.gvgoupTarget.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifyGroupTarget})
'
'gvNotifyGroupTarget
'
Me.gvNotifyGroupTarget.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.gvNotifyGroupTarget.Appearance.HeaderPanel.Options.UseFont = True
Me.gvNotifyGroupTarget.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.gvNotifyGroupTarget.Appearance.Row.Options.UseFont = True
Me.gvNotifyGroupTarget.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGroupName1})
Me.gvNotifyGroupTarget.GridControl = Me.gvgoupTarget
Me.gvNotifyGroupTarget.Name = "gvNotifyGroupTarget"
Me.gvNotifyGroupTarget.OptionsDetail.AllowZoomDetail = False
Me.gvNotifyGroupTarget.OptionsDetail.EnableMasterViewMode = False
Me.gvNotifyGroupTarget.OptionsDetail.ShowDetailTabs = False
Me.gvNotifyGroupTarget.OptionsView.ShowGroupExpandCollapseButtons = False
Me.gvNotifyGroupTarget.OptionsView.ShowGroupPanel = False
Me.gvNotifyGroupTarget.OptionsView.ShowIndicator = False
'
'colGroupName1
'
Me.colGroupName1.FieldName = "GroupName"
Me.colGroupName1.Name = "colGroupName1"
Me.colGroupName1.OptionsColumn.AllowEdit = False
Me.colGroupName1.OptionsColumn.ReadOnly = True
Me.colGroupName1.Visible = True
Me.colGroupName1.VisibleIndex = 0
'
'gcGroupSource
'
Me.gcGroupSource.DataSource = Me.NotifyGroupSourceBindingSource
Me.gcGroupSource.Dock = System.Windows.Forms.DockStyle.Fill
Me.gcGroupSource.Location = New System.Drawing.Point(10, 10)
Me.gcGroupSource.MainView = Me.gvNotifyGroupSource
Me.gcGroupSource.Margin = New System.Windows.Forms.Padding(10)
Me.gcGroupSource.Name = "gcGroupSource"
Me.gcGroupSource.Size = New System.Drawing.Size(653, 610)
Me.gcGroupSource.TabIndex = 5
Me.gcGroupSource.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifyGroupSource, Me.gvGroupSource})
'
'gvNotifyGroupSource
'
Me.gvNotifyGroupSource.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.gvNotifyGroupSource.Appearance.HeaderPanel.Options.UseFont = True
Me.gvNotifyGroupSource.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.gvNotifyGroupSource.Appearance.Row.Options.UseFont = True
Me.gvNotifyGroupSource.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGroupName})
Me.gvNotifyGroupSource.GridControl = Me.gcGroupSource
Me.gvNotifyGroupSource.Name = "gvNotifyGroupSource"
Me.gvNotifyGroupSource.OptionsDetail.AllowZoomDetail = False
Me.gvNotifyGroupSource.OptionsDetail.EnableMasterViewMode = False
Me.gvNotifyGroupSource.OptionsDetail.ShowDetailTabs = False
Me.gvNotifyGroupSource.OptionsView.ShowGroupExpandCollapseButtons = False
Me.gvNotifyGroupSource.OptionsView.ShowGroupPanel = False
Me.gvNotifyGroupSource.OptionsView.ShowIndicator = False
'
'colGroupName
'
Me.colGroupName.FieldName = "GroupName"
Me.colGroupName.Name = "colGroupName"
Me.colGroupName.OptionsColumn.AllowEdit = False
Me.colGroupName.OptionsColumn.ReadOnly = True
Me.colGroupName.Visible = True
Me.colGroupName.VisibleIndex = 0
'
'gvGroupSource
'
Me.gvGroupSource.GridControl = Me.gcGroupSource
Me.gvGroupSource.Name = "gvGroupSource"
'
'frmLoginWizard
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
Me.ClientSize = New System.Drawing.Size(1346, 784)
Me.Controls.Add(Me.pnlNotGroup)
Me.Controls.Add(Me.SidePanel1)
Me.Controls.Add(Me.RibbonControl1)
Me.DoubleBuffered = True
Me.Name = "frmLoginWizard"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Login Wizard"
CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.ZoneSourceBS, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.gvZoneSource, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
Me.SidePanel1.ResumeLayout(False)
Me.SidePanel1.PerformLayout()
CType(Me.ZoneTargetBS, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.UserAvailUpdateBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.NotifyGroupSourceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.NotifyGroupTargetBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
Me.pnlNotGroup.ResumeLayout(False)
Me.tabZones.ResumeLayout(False)
CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.gvZoneTarget, System.ComponentModel.ISupportInitialize).EndInit()
Me.tabnotgroups.ResumeLayout(False)
CType(Me.gvgoupTarget, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.gvNotifyGroupTarget, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.gcGroupSource, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.gvNotifyGroupSource, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.gvGroupSource, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barRemove As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barnext As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddAllNots As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SidePanel1 As DevExpress.XtraEditors.SidePanel
    Friend WithEvents ZoneSourceBS As System.Windows.Forms.BindingSource
    Friend WithEvents ZoneTargetBS As System.Windows.Forms.BindingSource
    Friend WithEvents UserAvailUpdateBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NotifyGroupSourceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NotifyGroupTargetBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents pnlNotGroup As System.Windows.Forms.Panel
    Friend WithEvents tabnotgroups As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gvgoupTarget As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifyGroupTarget As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGroupName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcGroupSource As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifyGroupSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gvGroupSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabZones As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvZoneTarget As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colZoneName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gvZoneSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barchangeUserGrpoup As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lbUserGroups As DevExpress.XtraEditors.LabelControl

End Class
