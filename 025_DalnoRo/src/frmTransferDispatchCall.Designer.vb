<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransferDispatchCall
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
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.UserAvailableBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvUser = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAttandantName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserGroups = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserGroupImages = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserAvailableBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.DrawGroupCaptions = DevExpress.Utils.DefaultBoolean.[True]
        '
        '
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barSave, Me.barExit})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 19
        Me.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Never
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Hide
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1032, 77)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barSave
        '
        Me.barSave.Caption = "Transfer"
        Me.barSave.Id = 17
        Me.barSave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 200
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 18
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 90
        Me.barExit.Name = "barExit"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.UserAvailableBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 77)
        Me.GridControl1.MainView = Me.gvUser
        Me.GridControl1.MenuManager = Me.RibbonControl1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1032, 446)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvUser})
        '
        'UserAvailableBindingSource
        '
        Me.UserAvailableBindingSource.DataSource = GetType(DAL.OBJ.UserAvailable)
        '
        'gvUser
        '
        Me.gvUser.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.gvUser.Appearance.Row.Options.UseFont = True
        Me.gvUser.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAttandantName, Me.colUserGroups, Me.colUserGroupImages})
        Me.gvUser.GridControl = Me.GridControl1
        Me.gvUser.Name = "gvUser"
        Me.gvUser.OptionsDetail.AllowZoomDetail = False
        Me.gvUser.OptionsDetail.EnableMasterViewMode = False
        Me.gvUser.OptionsDetail.ShowDetailTabs = False
        Me.gvUser.OptionsView.ShowDetailButtons = False
        Me.gvUser.OptionsView.ShowGroupPanel = False
        Me.gvUser.OptionsView.ShowIndicator = False
        '
        'colAttandantName
        '
        Me.colAttandantName.FieldName = "NMUserName"
        Me.colAttandantName.Name = "colAttandantName"
        Me.colAttandantName.OptionsColumn.AllowEdit = False
        Me.colAttandantName.OptionsColumn.ReadOnly = True
        Me.colAttandantName.Visible = True
        Me.colAttandantName.VisibleIndex = 0
        Me.colAttandantName.Width = 244
        '
        'colUserGroups
        '
        Me.colUserGroups.FieldName = "UserGroups"
        Me.colUserGroups.Name = "colUserGroups"
        Me.colUserGroups.OptionsColumn.AllowEdit = False
        Me.colUserGroups.OptionsColumn.AllowFocus = False
        Me.colUserGroups.OptionsColumn.ReadOnly = True
        Me.colUserGroups.Visible = True
        Me.colUserGroups.VisibleIndex = 1
        Me.colUserGroups.Width = 427
        '
        'colUserGroupImages
        '
        Me.colUserGroupImages.FieldName = "UserGroupImages"
        Me.colUserGroupImages.Name = "colUserGroupImages"
        Me.colUserGroupImages.OptionsColumn.AllowEdit = False
        Me.colUserGroupImages.OptionsColumn.AllowFocus = False
        Me.colUserGroupImages.OptionsColumn.ReadOnly = True
        Me.colUserGroupImages.Visible = True
        Me.colUserGroupImages.VisibleIndex = 2
        Me.colUserGroupImages.Width = 359
        '
        'frmTransferDispatchCall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1032, 523)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IsMdiContainer = True
        Me.Name = "frmTransferDispatchCall"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserAvailableBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvUser As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAttandantName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UserAvailableBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents colUserGroups As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUserGroupImages As DevExpress.XtraGrid.Columns.GridColumn
End Class
