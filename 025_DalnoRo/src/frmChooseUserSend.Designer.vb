<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChooseUserSend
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
        Me.barexit = New DevExpress.XtraBars.BarButtonItem()
        Me.barAction = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStatusZones = New DevExpress.XtraBars.BarStaticItem()
        Me.barBack = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.UserAvailableBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAttandantName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colServiceDeviceNames = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NMUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MemoEdit1 = New DevExpress.XtraEditors.MemoEdit()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserAvailableBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barexit, Me.barAction, Me.BarStatusZones, Me.barBack})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RibbonControl1.MaxItemId = 12
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Hide
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1275, 95)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barexit
        '
        Me.barexit.Caption = "Exit"
        Me.barexit.Id = 1
        Me.barexit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barexit.LargeWidth = 100
        Me.barexit.Name = "barexit"
        '
        'barAction
        '
        Me.barAction.Caption = "Select User"
        Me.barAction.Id = 2
        Me.barAction.ImageOptions.LargeImage = My.Resources.Resources.Next_3
        Me.barAction.LargeWidth = 200
        Me.barAction.Name = "barAction"
        '
        'BarStatusZones
        '
        Me.BarStatusZones.Caption = "zones"
        Me.BarStatusZones.Id = 5
        Me.BarStatusZones.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarStatusZones.ItemAppearance.Normal.Options.UseFont = True
        Me.BarStatusZones.Name = "BarStatusZones"
        '
        'barBack
        '
        Me.barBack.Caption = "Change User"
        Me.barBack.Id = 11
        Me.barBack.ImageOptions.LargeImage = My.Resources.Resources.ADMIN_USER
        Me.barBack.LargeWidth = 80
        Me.barBack.Name = "barBack"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "ConvertedFromBarManager"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barAction)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barBack)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barexit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Tools"
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.UserAvailableBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridControl1.Location = New System.Drawing.Point(0, 95)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.MenuManager = Me.RibbonControl1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1275, 475)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'UserAvailableBindingSource
        '
        Me.UserAvailableBindingSource.DataSource = GetType(DAL.OBJ.UserAvailable)
        '
        'GridView1
        '
        Me.GridView1.Appearance.FocusedRow.BackColor = System.Drawing.Color.Navy
        Me.GridView1.Appearance.FocusedRow.BackColor2 = System.Drawing.Color.Navy
        Me.GridView1.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.GridView1.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridView1.Appearance.FocusedRow.Options.UseForeColor = True
        Me.GridView1.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView1.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridView1.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView1.Appearance.Row.Options.UseFont = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAttandantName, Me.colServiceDeviceNames})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsDetail.AllowZoomDetail = False
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsDetail.ShowDetailTabs = False
        Me.GridView1.OptionsView.ShowDetailButtons = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowIndicator = False
        '
        'colAttandantName
        '
        Me.colAttandantName.FieldName = "AttandantName"
        Me.colAttandantName.Name = "colAttandantName"
        Me.colAttandantName.OptionsColumn.AllowEdit = False
        Me.colAttandantName.OptionsColumn.AllowFocus = False
        Me.colAttandantName.OptionsColumn.ReadOnly = True
        Me.colAttandantName.Visible = True
        Me.colAttandantName.VisibleIndex = 0
        '
        'colServiceDeviceNames
        '
        Me.colServiceDeviceNames.Caption = "Devices"
        Me.colServiceDeviceNames.FieldName = "ServiceDeviceNames"
        Me.colServiceDeviceNames.Name = "colServiceDeviceNames"
        Me.colServiceDeviceNames.OptionsColumn.AllowEdit = False
        Me.colServiceDeviceNames.OptionsColumn.AllowFocus = False
        Me.colServiceDeviceNames.OptionsColumn.ReadOnly = True
        Me.colServiceDeviceNames.Visible = True
        Me.colServiceDeviceNames.VisibleIndex = 1
        '
        'NMUserBindingSource
        '
        Me.NMUserBindingSource.DataSource = GetType(DAL.OBJ.NMUser)
        '
        'MemoEdit1
        '
        Me.MemoEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MemoEdit1.Location = New System.Drawing.Point(0, 95)
        Me.MemoEdit1.MenuManager = Me.RibbonControl1
        Me.MemoEdit1.Name = "MemoEdit1"
        Me.MemoEdit1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MemoEdit1.Properties.Appearance.Options.UseFont = True
        Me.MemoEdit1.Properties.NullText = "Please enter a messsage"
        Me.MemoEdit1.Size = New System.Drawing.Size(1275, 475)
        Me.MemoEdit1.TabIndex = 4
        '
        'Timer1
        '
        Me.Timer1.Interval = 3000
        '
        'frmChooseUserSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1275, 570)
        Me.Controls.Add(Me.MemoEdit1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmChooseUserSend"
        Me.Text = "Choose User and Send"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserAvailableBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAction As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStatusZones As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents UserAvailableBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents colServiceDeviceNames As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NMUserBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents colAttandantName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents MemoEdit1 As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Timer1 As Timer
    Friend WithEvents barBack As DevExpress.XtraBars.BarButtonItem
End Class
