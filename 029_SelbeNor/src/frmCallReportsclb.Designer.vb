<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallReportsclb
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
    Public WithEvents clbEscGroups As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents EscalationGroupBindingSource As System.Windows.Forms.BindingSource

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItem1 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem2 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem3 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem4 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem5 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Dim GalleryItem6 As DevExpress.XtraBars.Ribbon.GalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem()
        Me.StartEndTimesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.StartDateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.StartTimeTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.EndDateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.EndTimeTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForStartDate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForStartTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEndDate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEndTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barDescription = New DevExpress.XtraBars.BarStaticItem()
        Me.BarPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEmail = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStartDay = New DevExpress.XtraBars.BarSubItem()
        Me.BarPeriodTimes = New DevExpress.XtraBars.BarSubItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarTimeGrouping = New DevExpress.XtraBars.BarEditItem()
        Me.reTimeGroup = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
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
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.GalleryDropDown3 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.ButtonEdit1 = New DevExpress.XtraEditors.ButtonEdit()
        Me.DropDownButton2 = New DevExpress.XtraEditors.DropDownButton()
        Me.ListBoxControl1 = New DevExpress.XtraEditors.ListBoxControl()
        Me.pnlDates = New System.Windows.Forms.Panel()
        Me.clbEscGroups = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.EscalationGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ecgNots = New MiveRix.EnumCheckGroup()
        Me.ecgNotGroups = New MiveRix.EnumCheckGroup()
        Me.ecgZones = New MiveRix.EnumCheckGroup()
        Me.ecbDays = New MiveRix.EnumCheckGroup()
        Me.egbGrouping = New MiveRix.EnumGroupBox()
        Me.gbEscNum = New System.Windows.Forms.GroupBox()
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.StartEndTimesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.StartDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reTimeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDates.SuspendLayout()
        CType(Me.clbEscGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StartEndTimesBindingSource
        '
        Me.StartEndTimesBindingSource.DataSource = GetType(DevReports.DevStartEndDates)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.StartDateDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.StartTimeTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EndDateDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EndTimeTimeEdit)
        Me.DataLayoutControl1.DataSource = Me.StartEndTimesBindingSource
        Me.DataLayoutControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataLayoutControl1.Location = New System.Drawing.Point(3, 54)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.DrawItemBorders = True
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(293, 271)
        Me.DataLayoutControl1.TabIndex = 1
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'StartDateDateEdit
        '
        Me.StartDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportStartProp, True))
        Me.StartDateDateEdit.EditValue = Nothing
        Me.StartDateDateEdit.Location = New System.Drawing.Point(120, 30)
        Me.StartDateDateEdit.Name = "StartDateDateEdit"
        Me.StartDateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateDateEdit.Size = New System.Drawing.Size(143, 20)
        Me.StartDateDateEdit.StyleController = Me.DataLayoutControl1
        Me.StartDateDateEdit.TabIndex = 4
        '
        'StartTimeTimeEdit
        '
        Me.StartTimeTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportStartProp, True))
        Me.StartTimeTimeEdit.EditValue = New Date(2017, 2, 14, 0, 0, 0, 0)
        Me.StartTimeTimeEdit.Location = New System.Drawing.Point(120, 90)
        Me.StartTimeTimeEdit.Name = "StartTimeTimeEdit"
        Me.StartTimeTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartTimeTimeEdit.Size = New System.Drawing.Size(143, 20)
        Me.StartTimeTimeEdit.StyleController = Me.DataLayoutControl1
        Me.StartTimeTimeEdit.TabIndex = 5
        '
        'EndDateDateEdit
        '
        Me.EndDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportEndProp, True))
        Me.EndDateDateEdit.EditValue = Nothing
        Me.EndDateDateEdit.Location = New System.Drawing.Point(120, 150)
        Me.EndDateDateEdit.Name = "EndDateDateEdit"
        Me.EndDateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndDateDateEdit.Size = New System.Drawing.Size(143, 20)
        Me.EndDateDateEdit.StyleController = Me.DataLayoutControl1
        Me.EndDateDateEdit.TabIndex = 6
        '
        'EndTimeTimeEdit
        '
        Me.EndTimeTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportEndProp, True))
        Me.EndTimeTimeEdit.EditValue = New Date(2017, 2, 14, 0, 0, 0, 0)
        Me.EndTimeTimeEdit.Location = New System.Drawing.Point(120, 210)
        Me.EndTimeTimeEdit.Name = "EndTimeTimeEdit"
        Me.EndTimeTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndTimeTimeEdit.Size = New System.Drawing.Size(143, 20)
        Me.EndTimeTimeEdit.StyleController = Me.DataLayoutControl1
        Me.EndTimeTimeEdit.TabIndex = 7
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 40
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(293, 271)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForStartDate, Me.ItemForStartTime, Me.ItemForEndDate, Me.ItemForEndTime})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.OptionsItemText.TextToControlDistance = 30
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(273, 251)
        '
        'ItemForStartDate
        '
        Me.ItemForStartDate.Control = Me.StartDateDateEdit
        Me.ItemForStartDate.CustomizationFormText = "Start Date"
        Me.ItemForStartDate.Location = New System.Drawing.Point(0, 0)
        Me.ItemForStartDate.Name = "ItemForStartDate"
        Me.ItemForStartDate.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForStartDate.Size = New System.Drawing.Size(273, 60)
        Me.ItemForStartDate.Text = "Start Date"
        Me.ItemForStartDate.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForStartTime
        '
        Me.ItemForStartTime.Control = Me.StartTimeTimeEdit
        Me.ItemForStartTime.CustomizationFormText = "Start Time"
        Me.ItemForStartTime.Location = New System.Drawing.Point(0, 60)
        Me.ItemForStartTime.Name = "ItemForStartTime"
        Me.ItemForStartTime.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForStartTime.Size = New System.Drawing.Size(273, 60)
        Me.ItemForStartTime.Text = "Start Time"
        Me.ItemForStartTime.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForEndDate
        '
        Me.ItemForEndDate.Control = Me.EndDateDateEdit
        Me.ItemForEndDate.CustomizationFormText = "End Date"
        Me.ItemForEndDate.Location = New System.Drawing.Point(0, 120)
        Me.ItemForEndDate.Name = "ItemForEndDate"
        Me.ItemForEndDate.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForEndDate.Size = New System.Drawing.Size(273, 60)
        Me.ItemForEndDate.Text = "End Date"
        Me.ItemForEndDate.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForEndTime
        '
        Me.ItemForEndTime.Control = Me.EndTimeTimeEdit
        Me.ItemForEndTime.CustomizationFormText = "End Time"
        Me.ItemForEndTime.Location = New System.Drawing.Point(0, 180)
        Me.ItemForEndTime.Name = "ItemForEndTime"
        Me.ItemForEndTime.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForEndTime.Size = New System.Drawing.Size(273, 71)
        Me.ItemForEndTime.Text = "End Time"
        Me.ItemForEndTime.TextSize = New System.Drawing.Size(50, 13)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarPeriodTimes, Me.BarListItem1, Me.BarStartingTimes, Me.BarDateFromTo, Me.BarStartingDay, Me.BarStartDay, Me.BarTimeGrouping, Me.BarExit, Me.BarPrint, Me.barDescription, Me.BarEmail, Me.barSave})
        Me.BarManager1.MaxItemId = 32
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.reTimeGroup})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(912, 312)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barDescription), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarPrint, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarEmail, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarStartDay, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarPeriodTimes, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarTimeGrouping, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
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
        'BarTimeGrouping
        '
        Me.BarTimeGrouping.Caption = "Time Grouping in Miutes"
        Me.BarTimeGrouping.Edit = Me.reTimeGroup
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
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(1443, 48)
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
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1443, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 735)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1443, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 735)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1443, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 735)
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
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'GalleryDropDown3
        '
        GalleryItemGroup1.Caption = "Group7"
        GalleryItem1.Caption = "Item2"
        GalleryItem1.ImageOptions.Image = My.Resources.Resources.Item_Add
        GalleryItem2.Caption = "Item3"
        GalleryItem2.ImageOptions.Image = My.Resources.Resources.CALCULATOR
        GalleryItem3.Caption = "Item4"
        GalleryItem3.ImageOptions.Image = My.Resources.Resources.Database_Edit
        GalleryItem4.Caption = "Item5"
        GalleryItem5.Caption = "Item6"
        GalleryItem6.Caption = "Item7"
        GalleryItemGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {GalleryItem1, GalleryItem2, GalleryItem3, GalleryItem4, GalleryItem5, GalleryItem6})
        Me.GalleryDropDown3.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup1})
        Me.GalleryDropDown3.Manager = Nothing
        Me.GalleryDropDown3.Name = "GalleryDropDown3"
        '
        'ButtonEdit1
        '
        Me.ButtonEdit1.Location = New System.Drawing.Point(37, 39)
        Me.ButtonEdit1.MenuManager = Me.BarManager1
        Me.ButtonEdit1.Name = "ButtonEdit1"
        Me.ButtonEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ButtonEdit1.Size = New System.Drawing.Size(100, 20)
        Me.ButtonEdit1.TabIndex = 0
        '
        'DropDownButton2
        '
        Me.DropDownButton2.ImageOptions.Image = My.Resources.Resources.CALCULATOR
        Me.DropDownButton2.Location = New System.Drawing.Point(37, 77)
        Me.DropDownButton2.MenuManager = Me.BarManager1
        Me.DropDownButton2.Name = "DropDownButton2"
        Me.DropDownButton2.Size = New System.Drawing.Size(151, 23)
        Me.DropDownButton2.TabIndex = 16
        Me.DropDownButton2.Text = "DropDownButton2"
        '
        'ListBoxControl1
        '
        Me.ListBoxControl1.Items.AddRange(New Object() {"gfdfdgfg", "fdgdfgfdggfdfdgfdgfdg", "fddffdggfdfdggfdfdg"})
        Me.ListBoxControl1.Location = New System.Drawing.Point(139, -66)
        Me.ListBoxControl1.Name = "ListBoxControl1"
        Me.ListBoxControl1.Size = New System.Drawing.Size(342, 114)
        Me.ListBoxControl1.TabIndex = 29
        '
        'pnlDates
        '
        Me.pnlDates.BackColor = System.Drawing.Color.Transparent
        Me.pnlDates.Controls.Add(Me.clbEscGroups)
        Me.pnlDates.Controls.Add(Me.ecgNots)
        Me.pnlDates.Controls.Add(Me.ecgNotGroups)
        Me.pnlDates.Controls.Add(Me.ecgZones)
        Me.pnlDates.Controls.Add(Me.ecbDays)
        Me.pnlDates.Controls.Add(Me.egbGrouping)
        Me.pnlDates.Controls.Add(Me.gbEscNum)
        Me.pnlDates.Controls.Add(Me.StandaloneBarDockControl1)
        Me.pnlDates.Controls.Add(Me.DataLayoutControl1)
        Me.pnlDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDates.Location = New System.Drawing.Point(0, 0)
        Me.pnlDates.Name = "pnlDates"
        Me.pnlDates.Size = New System.Drawing.Size(1443, 735)
        Me.pnlDates.TabIndex = 40
        '
        'clbEscGroups
        '
        Me.clbEscGroups.CheckOnClick = True
        Me.clbEscGroups.DataSource = Me.EscalationGroupBindingSource
        Me.clbEscGroups.DisplayMember = "GroupName"
        Me.clbEscGroups.Location = New System.Drawing.Point(856, 63)
        Me.clbEscGroups.Name = "clbEscGroups"
        Me.clbEscGroups.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.clbEscGroups.Size = New System.Drawing.Size(174, 210)
        Me.clbEscGroups.TabIndex = 39
        Me.clbEscGroups.ValueMember = "PrimaryKey"
        '
        'EscalationGroupBindingSource
        '
        Me.EscalationGroupBindingSource.DataSource = GetType(DAL.OBJ.EscalationGroup)
        '
        'ecgNots
        '
        Me.ecgNots.BackColor = System.Drawing.Color.Transparent
        Me.ecgNots.ColumnCount = 1
        Me.ecgNots.EditValue = "0,1,2,3,4,5"
        Me.ecgNots.GroupName = "Notification Events"
        Me.ecgNots.Location = New System.Drawing.Point(480, 54)
        Me.ecgNots.Name = "ecgNots"
        Me.ecgNots.Size = New System.Drawing.Size(144, 579)
        Me.ecgNots.TabIndex = 37
        Me.ecgNots.WasInitialised = False
        '
        'ecgNotGroups
        '
        Me.ecgNotGroups.BackColor = System.Drawing.Color.Transparent
        Me.ecgNotGroups.ColumnCount = 1
        Me.ecgNotGroups.EditValue = "0,1,2,3,4,5"
        Me.ecgNotGroups.GroupName = "Notification Event Groups"
        Me.ecgNotGroups.Location = New System.Drawing.Point(302, 54)
        Me.ecgNotGroups.Name = "ecgNotGroups"
        Me.ecgNotGroups.Size = New System.Drawing.Size(172, 259)
        Me.ecgNotGroups.TabIndex = 35
        Me.ecgNotGroups.WasInitialised = False
        '
        'ecgZones
        '
        Me.ecgZones.BackColor = System.Drawing.Color.Transparent
        Me.ecgZones.ColumnCount = 1
        Me.ecgZones.EditValue = "0,1,2,3,4,5"
        Me.ecgZones.GroupName = "Zones"
        Me.ecgZones.Location = New System.Drawing.Point(630, 54)
        Me.ecgZones.Name = "ecgZones"
        Me.ecgZones.Size = New System.Drawing.Size(204, 382)
        Me.ecgZones.TabIndex = 31
        Me.ecgZones.WasInitialised = False
        '
        'ecbDays
        '
        Me.ecbDays.BackColor = System.Drawing.Color.Transparent
        Me.ecbDays.ColumnCount = 2
        Me.ecbDays.EditValue = "0,1,2,3,4,5"
        Me.ecbDays.GroupName = "Filter by Days of the Week"
        Me.ecbDays.Location = New System.Drawing.Point(630, 442)
        Me.ecbDays.Name = "ecbDays"
        Me.ecbDays.Size = New System.Drawing.Size(204, 191)
        Me.ecbDays.TabIndex = 29
        Me.ecbDays.WasInitialised = False
        '
        'egbGrouping
        '
        Me.egbGrouping.BackColor = System.Drawing.Color.Transparent
        Me.egbGrouping.ColumnCount = 2
        Me.egbGrouping.EditValue = CType(MiveRix.EnumGroupBox.TestValues.Value0, Object)
        Me.egbGrouping.GroupName = "Grouping"
        Me.egbGrouping.Location = New System.Drawing.Point(12, 331)
        Me.egbGrouping.Name = "egbGrouping"
        Me.egbGrouping.Size = New System.Drawing.Size(279, 302)
        Me.egbGrouping.TabIndex = 27
        Me.egbGrouping.WasInitialised = False
        '
        'gbEscNum
        '
        Me.gbEscNum.Location = New System.Drawing.Point(840, 442)
        Me.gbEscNum.Name = "gbEscNum"
        Me.gbEscNum.Size = New System.Drawing.Size(204, 191)
        Me.gbEscNum.TabIndex = 14
        Me.gbEscNum.TabStop = False
        Me.gbEscNum.Text = "Escalation Levels"
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'frmCallReportsclb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1443, 755)
        Me.Controls.Add(Me.pnlDates)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmCallReportsclb"
        Me.Text = "Reports"
        CType(Me.StartEndTimesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.StartDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reTimeGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDates.ResumeLayout(False)
        CType(Me.clbEscGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StartEndTimesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents StartDateDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents StartTimeTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents EndDateDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents EndTimeTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForStartDate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForStartTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEndDate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEndTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarPeriodTimes As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarListItem1 As DevExpress.XtraBars.BarListItem
    Friend WithEvents BarStartingTimes As DevExpress.XtraBars.BarSubItem
    Friend WithEvents GalleryDropDown3 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents ButtonEdit1 As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents DropDownButton2 As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents ListBoxControl1 As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents pnlDates As System.Windows.Forms.Panel
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents BarDateFromTo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStartDay As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarStartingDay As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarTimeGrouping As DevExpress.XtraBars.BarEditItem
    Friend WithEvents reTimeGroup As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents gbEscNum As System.Windows.Forms.GroupBox
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDescription As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarEmail As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents egbGrouping As MiveRix.EnumGroupBox
    Friend WithEvents ecbDays As MiveRix.EnumCheckGroup
    Friend WithEvents ecgZones As MiveRix.EnumCheckGroup
    Friend WithEvents ecgNotGroups As MiveRix.EnumCheckGroup
    Friend WithEvents ecgNots As MiveRix.EnumCheckGroup
End Class
