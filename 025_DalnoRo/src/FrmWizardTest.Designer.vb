<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWizardTest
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
        Dim GridLevelNode2 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcZonesSource = New DevExpress.XtraGrid.GridControl()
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
        Me.gcGroupTarget = New DevExpress.XtraGrid.GridControl()
        Me.gvNotifyGroupTarget = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colGroupName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcGroupSource = New DevExpress.XtraGrid.GridControl()
        Me.gvNotifyGroupSource = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvGroupSource = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcZonesTarget = New DevExpress.XtraGrid.GridControl()
        Me.gvZoneTarget = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colZoneName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcZonesSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneSourceBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvZoneSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SidePanel1.SuspendLayout()
        CType(Me.ZoneTargetBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserAvailUpdateBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroupSourceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroupTargetBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcGroupTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNotifyGroupTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcGroupSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNotifyGroupSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvGroupSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcZonesTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvZoneTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.gcZonesSource
        Me.GridView1.Name = "GridView1"
        '
        'gcZonesSource
        '
        Me.gcZonesSource.DataSource = Me.ZoneSourceBS
        GridLevelNode2.LevelTemplate = Me.GridView1
        GridLevelNode2.RelationName = "Level1"
        Me.gcZonesSource.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode2})
        Me.gcZonesSource.Location = New System.Drawing.Point(19, 167)
        Me.gcZonesSource.MainView = Me.gvZoneSource
        Me.gcZonesSource.Margin = New System.Windows.Forms.Padding(10)
        Me.gcZonesSource.Name = "gcZonesSource"
        Me.gcZonesSource.Size = New System.Drawing.Size(227, 625)
        Me.gcZonesSource.TabIndex = 5
        Me.gcZonesSource.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvZoneSource, Me.GridView1})
        '
        'ZoneSourceBS
        '
        Me.ZoneSourceBS.DataSource = GetType(DAL.OBJ.Zone)
        '
        'gvZoneSource
        '
        Me.gvZoneSource.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colZoneName})
        Me.gvZoneSource.GridControl = Me.gcZonesSource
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
        Me.BarAdd.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources.Plus
        Me.BarAdd.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Plus
        Me.BarAdd.LargeWidth = 120
        Me.BarAdd.Name = "BarAdd"
        '
        'barRemove
        '
        Me.barRemove.Caption = "Remove"
        Me.barRemove.Id = 18
        Me.barRemove.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources._32_Delete_Red
        Me.barRemove.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Delete_Red
        Me.barRemove.LargeWidth = 120
        Me.barRemove.Name = "barRemove"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.Id = 20
        Me.BarSave.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources._32_Save
        Me.BarSave.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Save
        Me.BarSave.LargeWidth = 120
        Me.BarSave.Name = "BarSave"
        '
        'barnext
        '
        Me.barnext.Caption = "Next"
        Me.barnext.Id = 21
        Me.barnext.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources._32_Forward
        Me.barnext.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Forward
        Me.barnext.LargeWidth = 120
        Me.barnext.Name = "barnext"
        '
        'barAddAllNots
        '
        Me.barAddAllNots.Caption = "Add All"
        Me.barAddAllNots.Id = 22
        Me.barAddAllNots.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources.Layers
        Me.barAddAllNots.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Layers
        Me.barAddAllNots.LargeWidth = 120
        Me.barAddAllNots.Name = "barAddAllNots"
        '
        'barexit
        '
        Me.barexit.Caption = "Exit"
        Me.barexit.Id = 24
        Me.barexit.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources._32_Exit
        Me.barexit.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Exit
        Me.barexit.LargeWidth = 100
        Me.barexit.Name = "barexit"
        '
        'barchangeUserGrpoup
        '
        Me.barchangeUserGrpoup.Caption = "Change User Groups"
        Me.barchangeUserGrpoup.Id = 25
        Me.barchangeUserGrpoup.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources._32_Users
        Me.barchangeUserGrpoup.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Users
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
        'gcGroupTarget
        '
        Me.gcGroupTarget.DataSource = Me.NotifyGroupTargetBindingSource
        Me.gcGroupTarget.Location = New System.Drawing.Point(631, 154)
        Me.gcGroupTarget.MainView = Me.gvNotifyGroupTarget
        Me.gcGroupTarget.Margin = New System.Windows.Forms.Padding(10)
        Me.gcGroupTarget.Name = "gcGroupTarget"
        Me.gcGroupTarget.Size = New System.Drawing.Size(317, 610)
        Me.gcGroupTarget.TabIndex = 6
        Me.gcGroupTarget.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifyGroupTarget})
        '
        'gvNotifyGroupTarget
        '
        Me.gvNotifyGroupTarget.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvNotifyGroupTarget.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvNotifyGroupTarget.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvNotifyGroupTarget.Appearance.Row.Options.UseFont = True
        Me.gvNotifyGroupTarget.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGroupName1})
        Me.gvNotifyGroupTarget.GridControl = Me.gcGroupTarget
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
        Me.gcGroupSource.Location = New System.Drawing.Point(1032, 167)
        Me.gcGroupSource.MainView = Me.gvNotifyGroupSource
        Me.gcGroupSource.Margin = New System.Windows.Forms.Padding(10)
        Me.gcGroupSource.Name = "gcGroupSource"
        Me.gcGroupSource.Size = New System.Drawing.Size(264, 617)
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
        'gcZonesTarget
        '
        Me.gcZonesTarget.DataSource = Me.ZoneTargetBS
        Me.gcZonesTarget.Location = New System.Drawing.Point(238, 167)
        Me.gcZonesTarget.MainView = Me.gvZoneTarget
        Me.gcZonesTarget.Margin = New System.Windows.Forms.Padding(10)
        Me.gcZonesTarget.Name = "gcZonesTarget"
        Me.gcZonesTarget.Size = New System.Drawing.Size(346, 594)
        Me.gcZonesTarget.TabIndex = 6
        Me.gcZonesTarget.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvZoneTarget})
        '
        'gvZoneTarget
        '
        Me.gvZoneTarget.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colZoneName1})
        Me.gvZoneTarget.GridControl = Me.gcZonesTarget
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
        'FrmWizardTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.DalnoRo.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1346, 784)
        Me.Controls.Add(Me.gcGroupTarget)
        Me.Controls.Add(Me.gcZonesTarget)
        Me.Controls.Add(Me.gcGroupSource)
        Me.Controls.Add(Me.gcZonesSource)
        Me.Controls.Add(Me.SidePanel1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.DoubleBuffered = True
        Me.Name = "FrmWizardTest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Login Wizard"
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcZonesSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneSourceBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvZoneSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SidePanel1.ResumeLayout(False)
        Me.SidePanel1.PerformLayout()
        CType(Me.ZoneTargetBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserAvailUpdateBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroupSourceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroupTargetBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcGroupTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNotifyGroupTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcGroupSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNotifyGroupSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvGroupSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcZonesTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvZoneTarget, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents gcGroupTarget As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifyGroupTarget As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGroupName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcGroupSource As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifyGroupSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gvGroupSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gcZonesTarget As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvZoneTarget As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colZoneName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcZonesSource As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gvZoneSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barchangeUserGrpoup As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lbUserGroups As DevExpress.XtraEditors.LabelControl

End Class
