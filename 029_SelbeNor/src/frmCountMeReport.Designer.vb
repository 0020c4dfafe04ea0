<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCountMeReport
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
        Me.DropDownBarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barDescription = New DevExpress.XtraBars.BarStaticItem()
        Me.BarPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEmail = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStartDay = New DevExpress.XtraBars.BarSubItem()
        Me.BarPeriodTimes = New DevExpress.XtraBars.BarSubItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarDateFromTo = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarListItem1 = New DevExpress.XtraBars.BarListItem()
        Me.BarStartingTimes = New DevExpress.XtraBars.BarSubItem()
        Me.BarStartingDay = New DevExpress.XtraBars.BarButtonItem()
        Me.BarTimeGrouping = New DevExpress.XtraBars.BarEditItem()
        Me.reTimeGroup = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BarForceReportBuild = New DevExpress.XtraBars.BarButtonItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.DateControl1 = New NMControls.DateControl()
        Me.CMeZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AnaSensorBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkAllCMeZone = New DevExpress.XtraEditors.CheckEdit()
        Me.cbCMeZone = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.spTimegrouping = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.egbShowParts = New MiveRix.EnumGroupBox()
        Me.LUZones = New DevExpress.XtraEditors.LookUpEdit()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.luPeriod = New DevExpress.XtraEditors.LookUpEdit()
        CType(Me.DropDownBarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reTimeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CMeZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnaSensorBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllCMeZone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCMeZone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spTimegrouping.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LUZones.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.luPeriod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DropDownBarManager
        '
        Me.DropDownBarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar3})
        Me.DropDownBarManager.DockControls.Add(Me.barDockControlTop)
        Me.DropDownBarManager.DockControls.Add(Me.barDockControlBottom)
        Me.DropDownBarManager.DockControls.Add(Me.barDockControlLeft)
        Me.DropDownBarManager.DockControls.Add(Me.barDockControlRight)
        Me.DropDownBarManager.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.DropDownBarManager.Form = Me
        Me.DropDownBarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarPeriodTimes, Me.BarListItem1, Me.BarStartingTimes, Me.BarDateFromTo, Me.BarStartingDay, Me.BarStartDay, Me.BarTimeGrouping, Me.BarExit, Me.BarPrint, Me.barDescription, Me.BarEmail, Me.barSave, Me.BarForceReportBuild})
        Me.DropDownBarManager.MaxItemId = 34
        Me.DropDownBarManager.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.reTimeGroup})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(912, 312)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barDescription), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarPrint, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarEmail, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarStartDay, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarPeriodTimes, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Offset = 2
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        Me.Bar1.Text = "Tools"
        '
        'barDescription
        '
        Me.barDescription.Caption = "Description"
        Me.barDescription.Id = 29
        Me.barDescription.Name = "barDescription"
        '
        'BarPrint
        '
        Me.BarPrint.Caption = "Print"
        Me.BarPrint.Id = 28
        Me.BarPrint.ImageOptions.Image = My.Resources.Resources.Print
        Me.BarPrint.Name = "BarPrint"
        '
        'BarEmail
        '
        Me.BarEmail.Caption = "Schedule Email"
        Me.BarEmail.Id = 30
        Me.BarEmail.ImageOptions.Image = My.Resources.Resources.Email
        Me.BarEmail.Name = "BarEmail"
        '
        'BarStartDay
        '
        Me.BarStartDay.Caption = "Starting Day"
        Me.BarStartDay.Id = 24
        Me.BarStartDay.ImageOptions.Image = My.Resources.Resources.RESOURCES
        Me.BarStartDay.Name = "BarStartDay"
        '
        'BarPeriodTimes
        '
        Me.BarPeriodTimes.Caption = "Period"
        Me.BarPeriodTimes.Id = 0
        Me.BarPeriodTimes.ImageOptions.Image = My.Resources.Resources.CALCULATOR
        Me.BarPeriodTimes.Name = "BarPeriodTimes"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 31
        Me.barSave.ImageOptions.Image = My.Resources.Resources.Save1
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 27
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.DropDownBarManager
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(1053, 48)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Custom 3"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarDateFromTo)})
        Me.Bar3.Text = "Custom 3"
        '
        'BarDateFromTo
        '
        Me.BarDateFromTo.Caption = "DateString"
        Me.BarDateFromTo.Id = 22
        Me.BarDateFromTo.Name = "BarDateFromTo"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.DropDownBarManager
        Me.barDockControlTop.Size = New System.Drawing.Size(1053, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 635)
        Me.barDockControlBottom.Manager = Me.DropDownBarManager
        Me.barDockControlBottom.Size = New System.Drawing.Size(1053, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.DropDownBarManager
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 635)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1053, 0)
        Me.barDockControlRight.Manager = Me.DropDownBarManager
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 635)
        '
        'BarListItem1
        '
        Me.BarListItem1.Caption = "BarListItem1"
        Me.BarListItem1.Id = 4
        Me.BarListItem1.Name = "BarListItem1"
        '
        'BarStartingTimes
        '
        Me.BarStartingTimes.Caption = "Start Times"
        Me.BarStartingTimes.Id = 19
        Me.BarStartingTimes.ImageOptions.Image = My.Resources.Resources.Database_Edit
        Me.BarStartingTimes.Name = "BarStartingTimes"
        '
        'BarStartingDay
        '
        Me.BarStartingDay.Caption = "StartIngDay"
        Me.BarStartingDay.Id = 23
        Me.BarStartingDay.Name = "BarStartingDay"
        '
        'BarTimeGrouping
        '
        Me.BarTimeGrouping.Caption = "Time Grouping in Miutes"
        Me.BarTimeGrouping.Edit = Me.reTimeGroup
        Me.BarTimeGrouping.EditValue = CType(3, Short)
        Me.BarTimeGrouping.EditWidth = 53
        Me.BarTimeGrouping.Id = 26
        Me.BarTimeGrouping.Name = "BarTimeGrouping"
        '
        'reTimeGroup
        '
        Me.reTimeGroup.AutoHeight = False
        Me.reTimeGroup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reTimeGroup.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.reTimeGroup.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.reTimeGroup.Name = "reTimeGroup"
        '
        'BarForceReportBuild
        '
        Me.BarForceReportBuild.Caption = "ForceReportBuild"
        Me.BarForceReportBuild.Id = 33
        Me.BarForceReportBuild.Name = "BarForceReportBuild"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'DateControl1
        '
        Me.DateControl1.BackColor = System.Drawing.Color.Transparent
        Me.DateControl1.BarDateFromTo = Me.BarDateFromTo
        Me.DateControl1.BarPeriodTimes = Me.BarPeriodTimes
        Me.DateControl1.BarStartDay = Me.BarStartDay
        Me.DateControl1.egbGrouping = Nothing
        Me.DateControl1.Location = New System.Drawing.Point(12, 95)
        Me.DateControl1.Name = "DateControl1"
        Me.DateControl1.Size = New System.Drawing.Size(301, 179)
        Me.DateControl1.TabIndex = 5
        '
        'CMeZoneBindingSource
        '
        Me.CMeZoneBindingSource.DataSource = GetType(DAL.OBJ.CMeZone)
        '
        'AnaSensorBindingSource
        '
        Me.AnaSensorBindingSource.DataSource = GetType(DAL.OBJ.AnaSensor)
        '
        'chkAllCMeZone
        '
        Me.chkAllCMeZone.Location = New System.Drawing.Point(715, 105)
        Me.chkAllCMeZone.MenuManager = Me.DropDownBarManager
        Me.chkAllCMeZone.Name = "chkAllCMeZone"
        Me.chkAllCMeZone.Properties.Caption = "All Zones"
        Me.chkAllCMeZone.Size = New System.Drawing.Size(111, 20)
        Me.chkAllCMeZone.TabIndex = 8
        Me.chkAllCMeZone.Visible = False
        '
        'cbCMeZone
        '
        Me.cbCMeZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbCMeZone.DataSource = Me.CMeZoneBindingSource
        Me.cbCMeZone.DisplayMember = "ZoneName"
        Me.cbCMeZone.Location = New System.Drawing.Point(715, 131)
        Me.cbCMeZone.Name = "cbCMeZone"
        Me.cbCMeZone.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.cbCMeZone.Size = New System.Drawing.Size(256, 431)
        Me.cbCMeZone.TabIndex = 9
        Me.cbCMeZone.ValueMember = "ZoneId"
        Me.cbCMeZone.Visible = False
        '
        'spTimegrouping
        '
        Me.spTimegrouping.EditValue = New Decimal(New Integer() {30, 0, 0, 0})
        Me.spTimegrouping.Location = New System.Drawing.Point(174, 458)
        Me.spTimegrouping.MenuManager = Me.DropDownBarManager
        Me.spTimegrouping.Name = "spTimegrouping"
        Me.spTimegrouping.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.spTimegrouping.Properties.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.spTimegrouping.Properties.IsFloatValue = False
        Me.spTimegrouping.Properties.Mask.EditMask = "N00"
        Me.spTimegrouping.Properties.MaxValue = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.spTimegrouping.Size = New System.Drawing.Size(109, 20)
        Me.spTimegrouping.TabIndex = 21
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(30, 461)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(105, 13)
        Me.LabelControl1.TabIndex = 22
        Me.LabelControl1.Text = "Group Time in Minutes"
        '
        'egbShowParts
        '
        Me.egbShowParts.BackColor = System.Drawing.Color.Transparent
        Me.egbShowParts.ColumnCount = 2
        Me.egbShowParts.EditValue = CType(0, MiveRix.EnumGroupBox.TestValues)
        Me.egbShowParts.GroupName = "Show Report Parts"
        Me.egbShowParts.Location = New System.Drawing.Point(30, 306)
        Me.egbShowParts.Name = "egbShowParts"
        Me.egbShowParts.Size = New System.Drawing.Size(267, 104)
        Me.egbShowParts.TabIndex = 28
        Me.egbShowParts.WasInitialised = False
        '
        'LUZones
        '
        Me.LUZones.Location = New System.Drawing.Point(353, 118)
        Me.LUZones.MenuManager = Me.DropDownBarManager
        Me.LUZones.Name = "LUZones"
        Me.LUZones.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LUZones.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ZoneName", "Zone Name", 63, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LUZones.Properties.DataSource = Me.ZoneBindingSource
        Me.LUZones.Properties.DisplayMember = "ZoneName"
        Me.LUZones.Properties.ShowFooter = False
        Me.LUZones.Properties.ShowHeader = False
        Me.LUZones.Size = New System.Drawing.Size(100, 20)
        Me.LUZones.TabIndex = 46
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(319, 121)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl2.TabIndex = 52
        Me.LabelControl2.Text = "Zone:"
        '
        'luPeriod
        '
        Me.luPeriod.Location = New System.Drawing.Point(174, 432)
        Me.luPeriod.MenuManager = Me.DropDownBarManager
        Me.luPeriod.Name = "luPeriod"
        Me.luPeriod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.luPeriod.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ZoneName", "Zone Name", 63, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.luPeriod.Properties.DataSource = Me.ZoneBindingSource
        Me.luPeriod.Properties.DisplayMember = "ZoneName"
        Me.luPeriod.Properties.ShowFooter = False
        Me.luPeriod.Properties.ShowHeader = False
        Me.luPeriod.Size = New System.Drawing.Size(109, 20)
        Me.luPeriod.TabIndex = 58
        '
        'frmCountMeReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1053, 655)
        Me.Controls.Add(Me.luPeriod)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LUZones)
        Me.Controls.Add(Me.egbShowParts)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.spTimegrouping)
        Me.Controls.Add(Me.cbCMeZone)
        Me.Controls.Add(Me.chkAllCMeZone)
        Me.Controls.Add(Me.DateControl1)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmCountMeReport"
        Me.Text = "Count Me Zone Report"
        CType(Me.DropDownBarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reTimeGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CMeZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnaSensorBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllCMeZone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCMeZone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spTimegrouping.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LUZones.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.luPeriod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DropDownBarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDescription As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEmail As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStartDay As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarPeriodTimes As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarTimeGrouping As DevExpress.XtraBars.BarEditItem
    Friend WithEvents reTimeGroup As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents BarDateFromTo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarListItem1 As DevExpress.XtraBars.BarListItem
    Friend WithEvents BarStartingTimes As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarStartingDay As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents DateControl1 As NMControls.DateControl
    Friend WithEvents CMeZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AnaSensorBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents cbCMeZone As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkAllCMeZone As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents spTimegrouping As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents egbShowParts As MiveRix.EnumGroupBox
    Friend WithEvents LUZones As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarForceReportBuild As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents luPeriod As DevExpress.XtraEditors.LookUpEdit
End Class
