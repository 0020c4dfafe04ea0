Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars.Ribbon.Gallery
Imports DevExpress.XtraBars.Ribbon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotificationChange2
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
        Me.barAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.BarRemove = New DevExpress.XtraBars.BarButtonItem()
        Me.barchkViewGroups = New DevExpress.XtraBars.BarCheckItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barAddAllNots = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.NotifyEventTargetBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotifyEventSourceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.UserAvailUpdateBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotifyGroupSourceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotifyGroupTargetBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.tlpnotgrop = New System.Windows.Forms.TableLayoutPanel()
        Me.GridControl3 = New DevExpress.XtraGrid.GridControl()
        Me.gvNotifyGroupTarget = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colGroupName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl5 = New DevExpress.XtraGrid.GridControl()
        Me.gvNotifyGroupSource = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tlpNots = New System.Windows.Forms.TableLayoutPanel()
        Me.GridControl4 = New DevExpress.XtraGrid.GridControl()
        Me.gvNotifyEventTarget = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNotName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.gvNotifyEventSource = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNotName = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventTargetBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventSourceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserAvailUpdateBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroupSourceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroupTargetBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpnotgrop.SuspendLayout()
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNotifyGroupTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNotifyGroupSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpNots.SuspendLayout()
        CType(Me.GridControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNotifyEventTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNotifyEventSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barAdd, Me.BarRemove, Me.barchkViewGroups, Me.barSave, Me.barExit, Me.barAddAllNots})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 10
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(888, 95)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barAdd
        '
        Me.barAdd.Caption = "Add Notification Type"
        Me.barAdd.Id = 1
        Me.barAdd.ImageOptions.LargeImage = My.Resources.Resources._Option
        Me.barAdd.LargeWidth = 100
        Me.barAdd.Name = "barAdd"
        '
        'BarRemove
        '
        Me.BarRemove.Caption = "Remove Notification Type"
        Me.BarRemove.Id = 4
        Me.BarRemove.ImageOptions.LargeImage = My.Resources.Resources.Delete_2
        Me.BarRemove.Name = "BarRemove"
        '
        'barchkViewGroups
        '
        Me.barchkViewGroups.Caption = "View Groups"
        Me.barchkViewGroups.Id = 6
        Me.barchkViewGroups.ImageOptions.LargeImage = My.Resources.Resources.Chart_1
        Me.barchkViewGroups.Name = "barchkViewGroups"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 7
        Me.barSave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 100
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 8
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 100
        Me.barExit.Name = "barExit"
        '
        'barAddAllNots
        '
        Me.barAddAllNots.Caption = "Add All Notifications"
        Me.barAddAllNots.Id = 9
        Me.barAddAllNots.ImageOptions.LargeImage = My.Resources.Resources.Copy_to
        Me.barAddAllNots.LargeWidth = 100
        Me.barAddAllNots.Name = "barAddAllNots"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barAdd)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarRemove)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barchkViewGroups)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barAddAllNots)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Update"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "Exit and Save"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Caption = "Check"
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'NotifyEventTargetBindingSource
        '
        Me.NotifyEventTargetBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'NotifyEventSourceBindingSource
        '
        Me.NotifyEventSourceBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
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
        'tlpnotgrop
        '
        Me.tlpnotgrop.BackColor = System.Drawing.Color.Transparent
        Me.tlpnotgrop.ColumnCount = 2
        Me.tlpnotgrop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpnotgrop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpnotgrop.Controls.Add(Me.GridControl3, 1, 0)
        Me.tlpnotgrop.Controls.Add(Me.GridControl5, 0, 0)
        Me.tlpnotgrop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlpnotgrop.Location = New System.Drawing.Point(0, 333)
        Me.tlpnotgrop.Name = "tlpnotgrop"
        Me.tlpnotgrop.RowCount = 1
        Me.tlpnotgrop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpnotgrop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 217.0!))
        Me.tlpnotgrop.Size = New System.Drawing.Size(888, 217)
        Me.tlpnotgrop.TabIndex = 2
        '
        'GridControl3
        '
        Me.GridControl3.DataSource = Me.NotifyGroupTargetBindingSource
        Me.GridControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl3.Location = New System.Drawing.Point(454, 10)
        Me.GridControl3.MainView = Me.gvNotifyGroupTarget
        Me.GridControl3.Margin = New System.Windows.Forms.Padding(10)
        Me.GridControl3.Name = "GridControl3"
        Me.GridControl3.Size = New System.Drawing.Size(424, 197)
        Me.GridControl3.TabIndex = 6
        Me.GridControl3.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifyGroupTarget})
        '
        'gvNotifyGroupTarget
        '
        Me.gvNotifyGroupTarget.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvNotifyGroupTarget.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvNotifyGroupTarget.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvNotifyGroupTarget.Appearance.Row.Options.UseFont = True
        Me.gvNotifyGroupTarget.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGroupName1})
        Me.gvNotifyGroupTarget.GridControl = Me.GridControl3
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
        'GridControl5
        '
        Me.GridControl5.DataSource = Me.NotifyGroupSourceBindingSource
        Me.GridControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl5.Location = New System.Drawing.Point(10, 10)
        Me.GridControl5.MainView = Me.gvNotifyGroupSource
        Me.GridControl5.Margin = New System.Windows.Forms.Padding(10)
        Me.GridControl5.Name = "GridControl5"
        Me.GridControl5.Size = New System.Drawing.Size(424, 197)
        Me.GridControl5.TabIndex = 5
        Me.GridControl5.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifyGroupSource, Me.GridView3})
        '
        'gvNotifyGroupSource
        '
        Me.gvNotifyGroupSource.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvNotifyGroupSource.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvNotifyGroupSource.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvNotifyGroupSource.Appearance.Row.Options.UseFont = True
        Me.gvNotifyGroupSource.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGroupName})
        Me.gvNotifyGroupSource.GridControl = Me.GridControl5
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
        'GridView3
        '
        Me.GridView3.GridControl = Me.GridControl5
        Me.GridView3.Name = "GridView3"
        '
        'tlpNots
        '
        Me.tlpNots.BackColor = System.Drawing.Color.Transparent
        Me.tlpNots.ColumnCount = 3
        Me.tlpNots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpNots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpNots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpNots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpNots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpNots.Controls.Add(Me.GridControl4, 1, 0)
        Me.tlpNots.Controls.Add(Me.GridControl1, 0, 0)
        Me.tlpNots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpNots.Location = New System.Drawing.Point(0, 95)
        Me.tlpNots.Name = "tlpNots"
        Me.tlpNots.RowCount = 1
        Me.tlpNots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpNots.Size = New System.Drawing.Size(888, 238)
        Me.tlpNots.TabIndex = 6
        '
        'GridControl4
        '
        Me.GridControl4.DataSource = Me.NotifyEventTargetBindingSource
        Me.GridControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl4.Location = New System.Drawing.Point(444, 10)
        Me.GridControl4.MainView = Me.gvNotifyEventTarget
        Me.GridControl4.Margin = New System.Windows.Forms.Padding(10)
        Me.GridControl4.Name = "GridControl4"
        Me.GridControl4.Padding = New System.Windows.Forms.Padding(5)
        Me.GridControl4.Size = New System.Drawing.Size(414, 218)
        Me.GridControl4.TabIndex = 18
        Me.GridControl4.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifyEventTarget})
        '
        'gvNotifyEventTarget
        '
        Me.gvNotifyEventTarget.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNotName1})
        Me.gvNotifyEventTarget.GridControl = Me.GridControl4
        Me.gvNotifyEventTarget.Name = "gvNotifyEventTarget"
        Me.gvNotifyEventTarget.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.gvNotifyEventTarget.OptionsView.ShowGroupPanel = False
        Me.gvNotifyEventTarget.OptionsView.ShowIndicator = False
        '
        'colNotName1
        '
        Me.colNotName1.FieldName = "NotName"
        Me.colNotName1.Name = "colNotName1"
        Me.colNotName1.OptionsColumn.AllowEdit = False
        Me.colNotName1.OptionsColumn.AllowFocus = False
        Me.colNotName1.Visible = True
        Me.colNotName1.VisibleIndex = 0
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.NotifyEventSourceBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(10, 10)
        Me.GridControl1.MainView = Me.gvNotifyEventSource
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(10)
        Me.GridControl1.MenuManager = Me.RibbonControl1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(414, 218)
        Me.GridControl1.TabIndex = 14
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifyEventSource})
        '
        'gvNotifyEventSource
        '
        Me.gvNotifyEventSource.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNotName})
        Me.gvNotifyEventSource.GridControl = Me.GridControl1
        Me.gvNotifyEventSource.Name = "gvNotifyEventSource"
        Me.gvNotifyEventSource.OptionsView.ShowGroupPanel = False
        Me.gvNotifyEventSource.OptionsView.ShowIndicator = False
        '
        'colNotName
        '
        Me.colNotName.FieldName = "NotName"
        Me.colNotName.Name = "colNotName"
        Me.colNotName.OptionsColumn.AllowEdit = False
        Me.colNotName.OptionsColumn.AllowFocus = False
        Me.colNotName.OptionsColumn.ReadOnly = True
        Me.colNotName.Visible = True
        Me.colNotName.VisibleIndex = 0
        '
        'frmNotificationChange2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(888, 550)
        Me.Controls.Add(Me.tlpNots)
        Me.Controls.Add(Me.tlpnotgrop)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "frmNotificationChange2"
        Me.Text = "Change Notification Events"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventTargetBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventSourceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserAvailUpdateBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroupSourceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroupTargetBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpnotgrop.ResumeLayout(False)
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNotifyGroupTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNotifyGroupSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpNots.ResumeLayout(False)
        CType(Me.GridControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNotifyEventTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNotifyEventSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As RibbonControl
    Friend WithEvents RibbonPage1 As RibbonPage
    Friend WithEvents RibbonPageGroup1 As RibbonPageGroup
    Friend WithEvents barAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarRemove As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barchkViewGroups As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddAllNots As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NotifyEventTargetBindingSource As BindingSource
    Friend WithEvents NotifyEventSourceBindingSource As BindingSource
    Friend WithEvents UserAvailUpdateBindingSource As BindingSource
    Friend WithEvents NotifyGroupSourceBindingSource As BindingSource
    Friend WithEvents NotifyGroupTargetBindingSource As BindingSource
    Friend WithEvents tlpnotgrop As TableLayoutPanel
    Friend WithEvents GridControl3 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifyGroupTarget As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGroupName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControl5 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifyGroupSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tlpNots As TableLayoutPanel
    Friend WithEvents GridControl4 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifyEventTarget As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colNotName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNotifyEventSource As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colNotName As DevExpress.XtraGrid.Columns.GridColumn
End Class
