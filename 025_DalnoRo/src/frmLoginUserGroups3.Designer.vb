<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoginUserGroups3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoginUserGroups3))
        Me.CHKLBUserGroups = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.UserGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NMUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        CType(Me.CHKLBUserGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CHKLBUserGroups
        '
        Me.CHKLBUserGroups.CheckMember = "IsSelected"
        Me.CHKLBUserGroups.CheckOnClick = True
        Me.CHKLBUserGroups.DataSource = Me.UserGroupBindingSource
        Me.CHKLBUserGroups.DisplayMember = "GroupName"
        Me.CHKLBUserGroups.Location = New System.Drawing.Point(127, 158)
        Me.CHKLBUserGroups.Name = "CHKLBUserGroups"
        Me.CHKLBUserGroups.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.CHKLBUserGroups.Size = New System.Drawing.Size(279, 349)
        Me.CHKLBUserGroups.TabIndex = 0
        Me.CHKLBUserGroups.ValueMember = "PrimaryKey"
        '
        'UserGroupBindingSource
        '
        Me.UserGroupBindingSource.DataSource = GetType(DAL.OBJ.UserGroup)
        '
        'NMUserBindingSource
        '
        Me.NMUserBindingSource.DataSource = GetType(DAL.OBJ.NMUser)
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barSave, Me.barExit})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 3
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.OptionsPageCategories.ShowCaptions = False
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(547, 126)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 1
        Me.barSave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 100
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 2
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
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
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'frmLoginUserGroups3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(547, 551)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.CHKLBUserGroups)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLoginUserGroups3"
        Me.Text = "User Groups"
        CType(Me.CHKLBUserGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CHKLBUserGroups As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents UserGroupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents NMUserBindingSource As System.Windows.Forms.BindingSource
End Class
