<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZoneUpdate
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
        Dim GridLevelNode2 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ZoneSourceBS = New System.Windows.Forms.BindingSource()
        Me.gvZoneSource = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colZoneName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.pnlZones = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.ZoneTargetBS = New System.Windows.Forms.BindingSource()
        Me.gvZoneTarget = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colZoneName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.BarAddZone = New DevExpress.XtraBars.BarButtonItem()
        Me.barAddAll = New DevExpress.XtraBars.BarButtonItem()
        Me.barRemove = New DevExpress.XtraBars.BarButtonItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneSourceBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvZoneSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlZones.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneTargetBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvZoneTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        GridLevelNode2.LevelTemplate = Me.GridView1
        GridLevelNode2.RelationName = "Level1"
        Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode2})
        Me.GridControl1.Location = New System.Drawing.Point(10, 10)
        Me.GridControl1.MainView = Me.gvZoneSource
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(10)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(425, 434)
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
        'pnlZones
        '
        Me.pnlZones.BackColor = System.Drawing.Color.Transparent
        Me.pnlZones.Controls.Add(Me.TableLayoutPanel3)
        Me.pnlZones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlZones.Location = New System.Drawing.Point(0, 117)
        Me.pnlZones.Name = "pnlZones"
        Me.pnlZones.Size = New System.Drawing.Size(891, 454)
        Me.pnlZones.TabIndex = 7
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.GridControl2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GridControl1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 454.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(891, 454)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'GridControl2
        '
        Me.GridControl2.DataSource = Me.ZoneTargetBS
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.Location = New System.Drawing.Point(455, 10)
        Me.GridControl2.MainView = Me.gvZoneTarget
        Me.GridControl2.Margin = New System.Windows.Forms.Padding(10)
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(426, 434)
        Me.GridControl2.TabIndex = 6
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvZoneTarget})
        '
        'ZoneTargetBS
        '
        Me.ZoneTargetBS.DataSource = GetType(DAL.OBJ.Zone)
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
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        '
        '
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.BarAddZone, Me.barAddAll, Me.barRemove, Me.barSave, Me.barExit})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 6
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowFullScreenButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.ShowOnMultiplePages
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(891, 117)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'BarAddZone
        '
        Me.BarAddZone.Caption = "Add Zone"
        Me.BarAddZone.Glyph = My.Resources.Resources.House_1
        Me.BarAddZone.Id = 1
        Me.BarAddZone.LargeGlyph = My.Resources.Resources.House_1
        Me.BarAddZone.LargeWidth = 100
        Me.BarAddZone.Name = "BarAddZone"
        '
        'barAddAll
        '
        Me.barAddAll.Caption = "Add All Zones"
        Me.barAddAll.Id = 2
        Me.barAddAll.LargeGlyph = My.Resources.Resources.Copy_to
        Me.barAddAll.LargeWidth = 100
        Me.barAddAll.Name = "barAddAll"
        '
        'barRemove
        '
        Me.barRemove.Caption = "Remove Zone"
        Me.barRemove.Id = 3
        Me.barRemove.LargeGlyph = My.Resources.Resources.Delete_2
        Me.barRemove.LargeWidth = 100
        Me.barRemove.Name = "barRemove"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 4
        Me.barSave.LargeGlyph = My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 100
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 5
        Me.barExit.LargeGlyph = My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 100
        Me.barExit.Name = "barExit"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarAddZone)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barAddAll)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barRemove)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Update"
        '
        'frmZoneUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(891, 571)
        Me.Controls.Add(Me.pnlZones)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "frmZoneUpdate"
        Me.Text = "Update Zones"
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneSourceBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvZoneSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlZones.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneTargetBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvZoneTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlZones As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvZoneTarget As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colZoneName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gvZoneSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarAddZone As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barRemove As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ZoneSourceBS As BindingSource
    Friend WithEvents ZoneTargetBS As BindingSource
End Class
