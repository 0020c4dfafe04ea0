<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchiveSettings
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
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.Registry_ArchivingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.LastArchivedDateStringLabel1 = New System.Windows.Forms.Label()
        Me.ArchivePeriodMonthsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LastArchivedPKSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ArchivingDatabaseTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForArchivePeriodMonths = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLastArchivedPK = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForArchivingDatabase = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Registry_ArchivingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.ArchivePeriodMonthsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastArchivedPKSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArchivingDatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForArchivePeriodMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLastArchivedPK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForArchivingDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.BarExit})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Glyph = Global.SelbeNor.My.Resources.Resources.Save1
        Me.barSave.Id = 0
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Glyph = Global.SelbeNor.My.Resources.Resources._Exit
        Me.BarExit.Id = 1
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(679, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 416)
        Me.barDockControlBottom.Size = New System.Drawing.Size(679, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 377)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(679, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 377)
        '
        'Registry_ArchivingBindingSource
        '
        Me.Registry_ArchivingBindingSource.DataSource = GetType(NMApp.Registry.Archiving)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.LastArchivedDateStringLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.ArchivePeriodMonthsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LastArchivedPKSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ArchivingDatabaseTextEdit)
        Me.DataLayoutControl1.DataSource = Me.Registry_ArchivingBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(75, 82)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(506, 262)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'LastArchivedDateStringLabel1
        '
        Me.LastArchivedDateStringLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.Registry_ArchivingBindingSource, "LastArchivedDateString", True))
        Me.LastArchivedDateStringLabel1.Location = New System.Drawing.Point(185, 210)
        Me.LastArchivedDateStringLabel1.Name = "LastArchivedDateStringLabel1"
        Me.LastArchivedDateStringLabel1.Size = New System.Drawing.Size(291, 22)
        Me.LastArchivedDateStringLabel1.TabIndex = 9
        Me.LastArchivedDateStringLabel1.Text = "Label1"
        Me.LastArchivedDateStringLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ArchivePeriodMonthsSpinEdit
        '
        Me.ArchivePeriodMonthsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.Registry_ArchivingBindingSource, "ArchivePeriodMonths", True))
        Me.ArchivePeriodMonthsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ArchivePeriodMonthsSpinEdit.Location = New System.Drawing.Point(185, 30)
        Me.ArchivePeriodMonthsSpinEdit.MenuManager = Me.BarManager1
        Me.ArchivePeriodMonthsSpinEdit.Name = "ArchivePeriodMonthsSpinEdit"
        Me.ArchivePeriodMonthsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ArchivePeriodMonthsSpinEdit.Size = New System.Drawing.Size(291, 20)
        Me.ArchivePeriodMonthsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.ArchivePeriodMonthsSpinEdit.TabIndex = 4
        '
        'LastArchivedPKSpinEdit
        '
        Me.LastArchivedPKSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.Registry_ArchivingBindingSource, "LastArchivedPK", True))
        Me.LastArchivedPKSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.LastArchivedPKSpinEdit.Location = New System.Drawing.Point(185, 90)
        Me.LastArchivedPKSpinEdit.MenuManager = Me.BarManager1
        Me.LastArchivedPKSpinEdit.Name = "LastArchivedPKSpinEdit"
        Me.LastArchivedPKSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LastArchivedPKSpinEdit.Size = New System.Drawing.Size(291, 20)
        Me.LastArchivedPKSpinEdit.StyleController = Me.DataLayoutControl1
        Me.LastArchivedPKSpinEdit.TabIndex = 5
        '
        'ArchivingDatabaseTextEdit
        '
        Me.ArchivingDatabaseTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.Registry_ArchivingBindingSource, "ArchivingDatabase", True))
        Me.ArchivingDatabaseTextEdit.Location = New System.Drawing.Point(185, 150)
        Me.ArchivingDatabaseTextEdit.MenuManager = Me.BarManager1
        Me.ArchivingDatabaseTextEdit.Name = "ArchivingDatabaseTextEdit"
        Me.ArchivingDatabaseTextEdit.Size = New System.Drawing.Size(291, 20)
        Me.ArchivingDatabaseTextEdit.StyleController = Me.DataLayoutControl1
        Me.ArchivingDatabaseTextEdit.TabIndex = 6
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 30
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(506, 262)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForArchivePeriodMonths, Me.ItemForLastArchivedPK, Me.ItemForArchivingDatabase, Me.LayoutControlItem1})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(486, 242)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForArchivePeriodMonths
        '
        Me.ItemForArchivePeriodMonths.Control = Me.ArchivePeriodMonthsSpinEdit
        Me.ItemForArchivePeriodMonths.CustomizationFormText = "Archive Period Months"
        Me.ItemForArchivePeriodMonths.Location = New System.Drawing.Point(0, 0)
        Me.ItemForArchivePeriodMonths.Name = "ItemForArchivePeriodMonths"
        Me.ItemForArchivePeriodMonths.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForArchivePeriodMonths.Size = New System.Drawing.Size(486, 60)
        Me.ItemForArchivePeriodMonths.Text = "Archive Period Months"
        Me.ItemForArchivePeriodMonths.TextSize = New System.Drawing.Size(125, 13)
        '
        'ItemForLastArchivedPK
        '
        Me.ItemForLastArchivedPK.Control = Me.LastArchivedPKSpinEdit
        Me.ItemForLastArchivedPK.CustomizationFormText = "Last Archived PK"
        Me.ItemForLastArchivedPK.Location = New System.Drawing.Point(0, 60)
        Me.ItemForLastArchivedPK.Name = "ItemForLastArchivedPK"
        Me.ItemForLastArchivedPK.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForLastArchivedPK.Size = New System.Drawing.Size(486, 60)
        Me.ItemForLastArchivedPK.Text = "Last Archived Primary Key"
        Me.ItemForLastArchivedPK.TextSize = New System.Drawing.Size(125, 13)
        '
        'ItemForArchivingDatabase
        '
        Me.ItemForArchivingDatabase.Control = Me.ArchivingDatabaseTextEdit
        Me.ItemForArchivingDatabase.CustomizationFormText = "Archiving Database"
        Me.ItemForArchivingDatabase.Location = New System.Drawing.Point(0, 120)
        Me.ItemForArchivingDatabase.Name = "ItemForArchivingDatabase"
        Me.ItemForArchivingDatabase.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForArchivingDatabase.Size = New System.Drawing.Size(486, 60)
        Me.ItemForArchivingDatabase.Text = "Archiving Database"
        Me.ItemForArchivingDatabase.TextSize = New System.Drawing.Size(125, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.LastArchivedDateStringLabel1
        Me.LayoutControlItem1.CustomizationFormText = "Last Archive Date"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 180)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(486, 62)
        Me.LayoutControlItem1.Text = "Last Archive Date"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(125, 13)
        '
        'frmArchiveSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(679, 416)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmArchiveSettings"
        Me.Text = "Archiving Settings"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Registry_ArchivingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.ArchivePeriodMonthsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastArchivedPKSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArchivingDatabaseTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForArchivePeriodMonths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLastArchivedPK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForArchivingDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents Registry_ArchivingBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents ArchivePeriodMonthsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LastArchivedPKSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ArchivingDatabaseTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForArchivePeriodMonths As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLastArchivedPK As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForArchivingDatabase As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LastArchivedDateStringLabel1 As Label
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
End Class
