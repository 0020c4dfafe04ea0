<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAppEventReports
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
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.reTimeGroup = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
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
        Me.DayofWeekEHBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AppeventsEnumHolderBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SidePanel1 = New DevExpress.XtraEditors.SidePanel()
        Me.SidePanel2 = New DevExpress.XtraEditors.SidePanel()
        Me.clbAppevents = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.chkAllAppevents = New DevExpress.XtraEditors.CheckEdit()
        Me.SidePanel3 = New DevExpress.XtraEditors.SidePanel()
        Me.clbDaysOfWeek = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.chkAllDays = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reTimeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.DayofWeekEHBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppeventsEnumHolderBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SidePanel1.SuspendLayout()
        Me.SidePanel2.SuspendLayout()
        CType(Me.clbAppevents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllAppevents.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SidePanel3.SuspendLayout()
        CType(Me.clbDaysOfWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllDays.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarPeriodTimes, Me.BarListItem1, Me.BarStartingTimes, Me.BarDateFromTo, Me.BarStartingDay, Me.BarStartDay, Me.BarExit, Me.BarPrint, Me.barDescription, Me.BarEmail, Me.barSave})
        Me.BarManager1.MaxItemId = 33
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.reTimeGroup})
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
        Me.barSave.Id = 32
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
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(988, 48)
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
        Me.barDockControlTop.Size = New System.Drawing.Size(988, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 659)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(988, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 659)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(988, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 659)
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
        'reTimeGroup
        '
        Me.reTimeGroup.AutoHeight = False
        Me.reTimeGroup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reTimeGroup.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.reTimeGroup.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.reTimeGroup.Name = "reTimeGroup"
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
        Me.DataLayoutControl1.Location = New System.Drawing.Point(12, 19)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.DrawItemBorders = True
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(351, 357)
        Me.DataLayoutControl1.TabIndex = 11
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'StartDateDateEdit
        '
        Me.StartDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportStartProp, True))
        Me.StartDateDateEdit.EditValue = Nothing
        Me.StartDateDateEdit.Location = New System.Drawing.Point(130, 40)
        Me.StartDateDateEdit.Name = "StartDateDateEdit"
        Me.StartDateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateDateEdit.Size = New System.Drawing.Size(181, 20)
        Me.StartDateDateEdit.StyleController = Me.DataLayoutControl1
        Me.StartDateDateEdit.TabIndex = 4
        '
        'StartTimeTimeEdit
        '
        Me.StartTimeTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportStartProp, True))
        Me.StartTimeTimeEdit.EditValue = New Date(2017, 2, 14, 0, 0, 0, 0)
        Me.StartTimeTimeEdit.Location = New System.Drawing.Point(130, 120)
        Me.StartTimeTimeEdit.Name = "StartTimeTimeEdit"
        Me.StartTimeTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartTimeTimeEdit.Size = New System.Drawing.Size(181, 20)
        Me.StartTimeTimeEdit.StyleController = Me.DataLayoutControl1
        Me.StartTimeTimeEdit.TabIndex = 5
        '
        'EndDateDateEdit
        '
        Me.EndDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportEndProp, True))
        Me.EndDateDateEdit.EditValue = Nothing
        Me.EndDateDateEdit.Location = New System.Drawing.Point(130, 200)
        Me.EndDateDateEdit.Name = "EndDateDateEdit"
        Me.EndDateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndDateDateEdit.Size = New System.Drawing.Size(181, 20)
        Me.EndDateDateEdit.StyleController = Me.DataLayoutControl1
        Me.EndDateDateEdit.TabIndex = 6
        '
        'EndTimeTimeEdit
        '
        Me.EndTimeTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportEndProp, True))
        Me.EndTimeTimeEdit.EditValue = New Date(2017, 2, 14, 0, 0, 0, 0)
        Me.EndTimeTimeEdit.Location = New System.Drawing.Point(130, 280)
        Me.EndTimeTimeEdit.Name = "EndTimeTimeEdit"
        Me.EndTimeTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndTimeTimeEdit.Size = New System.Drawing.Size(181, 20)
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
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(351, 357)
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
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(331, 337)
        '
        'ItemForStartDate
        '
        Me.ItemForStartDate.Control = Me.StartDateDateEdit
        Me.ItemForStartDate.CustomizationFormText = "Start Date"
        Me.ItemForStartDate.Location = New System.Drawing.Point(0, 0)
        Me.ItemForStartDate.Name = "ItemForStartDate"
        Me.ItemForStartDate.Padding = New DevExpress.XtraLayout.Utils.Padding(30, 30, 30, 30)
        Me.ItemForStartDate.Size = New System.Drawing.Size(331, 80)
        Me.ItemForStartDate.Text = "Start Date"
        Me.ItemForStartDate.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForStartTime
        '
        Me.ItemForStartTime.Control = Me.StartTimeTimeEdit
        Me.ItemForStartTime.CustomizationFormText = "Start Time"
        Me.ItemForStartTime.Location = New System.Drawing.Point(0, 80)
        Me.ItemForStartTime.Name = "ItemForStartTime"
        Me.ItemForStartTime.Padding = New DevExpress.XtraLayout.Utils.Padding(30, 30, 30, 30)
        Me.ItemForStartTime.Size = New System.Drawing.Size(331, 80)
        Me.ItemForStartTime.Text = "Start Time"
        Me.ItemForStartTime.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForEndDate
        '
        Me.ItemForEndDate.Control = Me.EndDateDateEdit
        Me.ItemForEndDate.CustomizationFormText = "End Date"
        Me.ItemForEndDate.Location = New System.Drawing.Point(0, 160)
        Me.ItemForEndDate.Name = "ItemForEndDate"
        Me.ItemForEndDate.Padding = New DevExpress.XtraLayout.Utils.Padding(30, 30, 30, 30)
        Me.ItemForEndDate.Size = New System.Drawing.Size(331, 80)
        Me.ItemForEndDate.Text = "End Date"
        Me.ItemForEndDate.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForEndTime
        '
        Me.ItemForEndTime.Control = Me.EndTimeTimeEdit
        Me.ItemForEndTime.CustomizationFormText = "End Time"
        Me.ItemForEndTime.Location = New System.Drawing.Point(0, 240)
        Me.ItemForEndTime.Name = "ItemForEndTime"
        Me.ItemForEndTime.Padding = New DevExpress.XtraLayout.Utils.Padding(30, 30, 30, 30)
        Me.ItemForEndTime.Size = New System.Drawing.Size(331, 97)
        Me.ItemForEndTime.Text = "End Time"
        Me.ItemForEndTime.TextSize = New System.Drawing.Size(50, 13)
        '
        'DayofWeekEHBindingSource
        '
        Me.DayofWeekEHBindingSource.DataSource = GetType(DORMERIX.Utilities.EnumHolder)
        '
        'AppeventsEnumHolderBindingSource
        '
        Me.AppeventsEnumHolderBindingSource.DataSource = GetType(DORMERIX.Utilities.EnumHolder)
        '
        'SidePanel1
        '
        Me.SidePanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SidePanel1.Appearance.Options.UseBackColor = True
        Me.SidePanel1.Controls.Add(Me.DataLayoutControl1)
        Me.SidePanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.SidePanel1.Location = New System.Drawing.Point(0, 48)
        Me.SidePanel1.Name = "SidePanel1"
        Me.SidePanel1.Size = New System.Drawing.Size(368, 611)
        Me.SidePanel1.TabIndex = 43
        Me.SidePanel1.Text = "SidePanel1"
        '
        'SidePanel2
        '
        Me.SidePanel2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SidePanel2.Appearance.Options.UseBackColor = True
        Me.SidePanel2.Controls.Add(Me.clbAppevents)
        Me.SidePanel2.Controls.Add(Me.chkAllAppevents)
        Me.SidePanel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.SidePanel2.Location = New System.Drawing.Point(368, 48)
        Me.SidePanel2.Name = "SidePanel2"
        Me.SidePanel2.Size = New System.Drawing.Size(316, 611)
        Me.SidePanel2.TabIndex = 44
        Me.SidePanel2.Text = "SidePanel2"
        '
        'clbAppevents
        '
        Me.clbAppevents.CheckMember = "DisplaySelected"
        Me.clbAppevents.CheckOnClick = True
        Me.clbAppevents.DataSource = Me.AppeventsEnumHolderBindingSource
        Me.clbAppevents.DisplayMember = "DisplayValue"
        Me.clbAppevents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbAppevents.Location = New System.Drawing.Point(0, 20)
        Me.clbAppevents.Name = "clbAppevents"
        Me.clbAppevents.Padding = New System.Windows.Forms.Padding(10)
        Me.clbAppevents.Size = New System.Drawing.Size(315, 591)
        Me.clbAppevents.TabIndex = 1
        Me.clbAppevents.ValueMember = "ValueMember"
        '
        'chkAllAppevents
        '
        Me.chkAllAppevents.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAllAppevents.Location = New System.Drawing.Point(0, 0)
        Me.chkAllAppevents.MenuManager = Me.BarManager1
        Me.chkAllAppevents.Name = "chkAllAppevents"
        Me.chkAllAppevents.Properties.Caption = "All Application events"
        Me.chkAllAppevents.Size = New System.Drawing.Size(315, 20)
        Me.chkAllAppevents.TabIndex = 2
        '
        'SidePanel3
        '
        Me.SidePanel3.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SidePanel3.Appearance.Options.UseBackColor = True
        Me.SidePanel3.Controls.Add(Me.clbDaysOfWeek)
        Me.SidePanel3.Controls.Add(Me.chkAllDays)
        Me.SidePanel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.SidePanel3.Location = New System.Drawing.Point(684, 48)
        Me.SidePanel3.Name = "SidePanel3"
        Me.SidePanel3.Size = New System.Drawing.Size(298, 611)
        Me.SidePanel3.TabIndex = 50
        Me.SidePanel3.Text = "SidePanel3"
        '
        'clbDaysOfWeek
        '
        Me.clbDaysOfWeek.CheckMember = "DisplaySelected"
        Me.clbDaysOfWeek.CheckOnClick = True
        Me.clbDaysOfWeek.DataSource = Me.DayofWeekEHBindingSource
        Me.clbDaysOfWeek.DisplayMember = "DisplayValue"
        Me.clbDaysOfWeek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbDaysOfWeek.Location = New System.Drawing.Point(0, 20)
        Me.clbDaysOfWeek.Name = "clbDaysOfWeek"
        Me.clbDaysOfWeek.Padding = New System.Windows.Forms.Padding(10)
        Me.clbDaysOfWeek.Size = New System.Drawing.Size(297, 591)
        Me.clbDaysOfWeek.TabIndex = 1
        Me.clbDaysOfWeek.ValueMember = "ValueMember"
        '
        'chkAllDays
        '
        Me.chkAllDays.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAllDays.Location = New System.Drawing.Point(0, 0)
        Me.chkAllDays.MenuManager = Me.BarManager1
        Me.chkAllDays.Name = "chkAllDays"
        Me.chkAllDays.Properties.Caption = "All Days"
        Me.chkAllDays.Size = New System.Drawing.Size(297, 20)
        Me.chkAllDays.TabIndex = 2
        '
        'frmAppEventReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(988, 679)
        Me.Controls.Add(Me.SidePanel3)
        Me.Controls.Add(Me.SidePanel2)
        Me.Controls.Add(Me.SidePanel1)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmAppEventReports"
        Me.Text = "Attendant Events Report"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reTimeGroup, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.DayofWeekEHBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppeventsEnumHolderBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SidePanel1.ResumeLayout(False)
        Me.SidePanel2.ResumeLayout(False)
        CType(Me.clbAppevents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllAppevents.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SidePanel3.ResumeLayout(False)
        CType(Me.clbDaysOfWeek, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllDays.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDescription As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEmail As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStartDay As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarPeriodTimes As DevExpress.XtraBars.BarSubItem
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
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DayofWeekEHBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AppeventsEnumHolderBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SidePanel1 As DevExpress.XtraEditors.SidePanel
    Friend WithEvents SidePanel2 As DevExpress.XtraEditors.SidePanel
    Friend WithEvents clbAppevents As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkAllAppevents As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SidePanel3 As DevExpress.XtraEditors.SidePanel
    Friend WithEvents clbDaysOfWeek As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkAllDays As DevExpress.XtraEditors.CheckEdit
End Class
