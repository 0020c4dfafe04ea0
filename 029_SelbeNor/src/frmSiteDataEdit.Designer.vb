<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSiteDataEdit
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
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.MaxMatchSecondsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SiteDataBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDefinitions = New DevExpress.XtraBars.BarButtonItem()
        Me.MatchRecentCardoutsCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.LastCardclearDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForMaxMatchSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMatchRecentCardouts = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLastCardclear = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.MaxMatchSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SiteDataBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MatchRecentCardoutsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastCardclearDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastCardclearDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMaxMatchSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMatchRecentCardouts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLastCardclear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.MaxMatchSecondsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MatchRecentCardoutsCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LastCardclearDateEdit)
        Me.DataLayoutControl1.DataSource = Me.SiteDataBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(19, 69)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.Root
        Me.DataLayoutControl1.Size = New System.Drawing.Size(526, 382)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'MaxMatchSecondsTextEdit
        '
        Me.MaxMatchSecondsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteDataBindingSource, "MaxMatchSeconds", True))
        Me.MaxMatchSecondsTextEdit.Location = New System.Drawing.Point(150, 125)
        Me.MaxMatchSecondsTextEdit.MenuManager = Me.BarManager1
        Me.MaxMatchSecondsTextEdit.Name = "MaxMatchSecondsTextEdit"
        Me.MaxMatchSecondsTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MaxMatchSecondsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MaxMatchSecondsTextEdit.Properties.Mask.EditMask = "N0"
        Me.MaxMatchSecondsTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.MaxMatchSecondsTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MaxMatchSecondsTextEdit.Size = New System.Drawing.Size(351, 20)
        Me.MaxMatchSecondsTextEdit.StyleController = Me.DataLayoutControl1
        Me.MaxMatchSecondsTextEdit.TabIndex = 4
        '
        'SiteDataBindingSource
        '
        Me.SiteDataBindingSource.DataSource = GetType(DAL.OBJ.SiteData)
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.BarDelete, Me.BarExit, Me.BarButtonItem1, Me.BarDefinitions})
        Me.BarManager1.MaxItemId = 5
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.CausesValidation = True
        Me.BarSave.Id = 0
        Me.BarSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.BarSave.Name = "BarSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(633, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 588)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(633, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 548)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(633, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 548)
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete"
        Me.BarDelete.Id = 1
        Me.BarDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
        Me.BarDelete.Name = "BarDelete"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Definitions"
        Me.BarButtonItem1.Id = 3
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarDefinitions
        '
        Me.BarDefinitions.Caption = "Definitions"
        Me.BarDefinitions.Id = 4
        Me.BarDefinitions.ImageOptions.Image = My.Resources.Resources._32_Write_Letter
        Me.BarDefinitions.Name = "BarDefinitions"
        '
        'MatchRecentCardoutsCheckEdit
        '
        Me.MatchRecentCardoutsCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteDataBindingSource, "MatchRecentCardouts", True))
        Me.MatchRecentCardoutsCheckEdit.Location = New System.Drawing.Point(150, 75)
        Me.MatchRecentCardoutsCheckEdit.MenuManager = Me.BarManager1
        Me.MatchRecentCardoutsCheckEdit.Name = "MatchRecentCardoutsCheckEdit"
        Me.MatchRecentCardoutsCheckEdit.Properties.Caption = ""
        Me.MatchRecentCardoutsCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.MatchRecentCardoutsCheckEdit.Size = New System.Drawing.Size(351, 20)
        Me.MatchRecentCardoutsCheckEdit.StyleController = Me.DataLayoutControl1
        Me.MatchRecentCardoutsCheckEdit.TabIndex = 5
        '
        'LastCardclearDateEdit
        '
        Me.LastCardclearDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteDataBindingSource, "LastCardclear", True))
        Me.LastCardclearDateEdit.EditValue = Nothing
        Me.LastCardclearDateEdit.Enabled = False
        Me.LastCardclearDateEdit.Location = New System.Drawing.Point(150, 25)
        Me.LastCardclearDateEdit.MenuManager = Me.BarManager1
        Me.LastCardclearDateEdit.Name = "LastCardclearDateEdit"
        Me.LastCardclearDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LastCardclearDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LastCardclearDateEdit.Size = New System.Drawing.Size(351, 20)
        Me.LastCardclearDateEdit.StyleController = Me.DataLayoutControl1
        Me.LastCardclearDateEdit.TabIndex = 6
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(526, 382)
        Me.Root.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AllowDrawBackground = False
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForMaxMatchSeconds, Me.ItemForMatchRecentCardouts, Me.ItemForLastCardclear})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(506, 362)
        '
        'ItemForMaxMatchSeconds
        '
        Me.ItemForMaxMatchSeconds.Control = Me.MaxMatchSecondsTextEdit
        Me.ItemForMaxMatchSeconds.Location = New System.Drawing.Point(0, 100)
        Me.ItemForMaxMatchSeconds.Name = "ItemForMaxMatchSeconds"
        Me.ItemForMaxMatchSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMaxMatchSeconds.Size = New System.Drawing.Size(506, 262)
        Me.ItemForMaxMatchSeconds.Text = "Max Match Seconds"
        Me.ItemForMaxMatchSeconds.TextSize = New System.Drawing.Size(113, 13)
        '
        'ItemForMatchRecentCardouts
        '
        Me.ItemForMatchRecentCardouts.Control = Me.MatchRecentCardoutsCheckEdit
        Me.ItemForMatchRecentCardouts.Location = New System.Drawing.Point(0, 50)
        Me.ItemForMatchRecentCardouts.Name = "ItemForMatchRecentCardouts"
        Me.ItemForMatchRecentCardouts.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMatchRecentCardouts.Size = New System.Drawing.Size(506, 50)
        Me.ItemForMatchRecentCardouts.Text = "Match Recent Cardouts"
        Me.ItemForMatchRecentCardouts.TextSize = New System.Drawing.Size(113, 13)
        '
        'ItemForLastCardclear
        '
        Me.ItemForLastCardclear.Control = Me.LastCardclearDateEdit
        Me.ItemForLastCardclear.Location = New System.Drawing.Point(0, 0)
        Me.ItemForLastCardclear.Name = "ItemForLastCardclear"
        Me.ItemForLastCardclear.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForLastCardclear.Size = New System.Drawing.Size(506, 50)
        Me.ItemForLastCardclear.Text = "Last Cardclear"
        Me.ItemForLastCardclear.TextSize = New System.Drawing.Size(113, 13)
        '
        'frmSiteDataEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.ClientSize = New System.Drawing.Size(633, 588)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmSiteDataEdit"
        Me.Text = "Miscellaneous Site Settings"
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.MaxMatchSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SiteDataBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MatchRecentCardoutsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastCardclearDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastCardclearDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMaxMatchSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMatchRecentCardouts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLastCardclear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents SiteDataBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarDefinitions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MaxMatchSecondsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MatchRecentCardoutsCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LastCardclearDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents ItemForMaxMatchSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMatchRecentCardouts As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLastCardclear As DevExpress.XtraLayout.LayoutControlItem


End Class
