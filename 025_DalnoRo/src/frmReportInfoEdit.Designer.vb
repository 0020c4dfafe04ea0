<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportInfoEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportInfoEdit))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barCancel = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ReportInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.ReportPeriodLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.TimeofDayTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.DayOfWeekLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.MonthOfYearLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ReportTypeStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ReportNMUsersCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.DayofMonthSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForReportPeriod = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeofDay = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMonthOfYear = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReportTypeString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDayOfWeek = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReportNMUsers = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDayofMonth = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ReportNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForReportName = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.ReportPeriodLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeofDayTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayOfWeekLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthOfYearLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportTypeStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportNMUsersCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayofMonthSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReportPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeofDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMonthOfYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReportTypeString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDayOfWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReportNMUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDayofMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReportName, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.barCancel})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barCancel, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barSave.Name = "barSave"
        '
        'barCancel
        '
        Me.barCancel.Caption = "Cancel"
        Me.barCancel.Id = 1
        Me.barCancel.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.barCancel.Name = "barCancel"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(781, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 563)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(781, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 523)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(781, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 523)
        '
        'ReportInfoBindingSource
        '
        Me.ReportInfoBindingSource.DataSource = GetType(Global.DAL.OBJ.ReportInfo)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.ReportPeriodLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeofDayTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DayOfWeekLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MonthOfYearLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReportTypeStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReportNMUsersCheckedComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DayofMonthSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReportNameTextEdit)
        Me.DataLayoutControl1.DataSource = Me.ReportInfoBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(68, 71)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.Root
        Me.DataLayoutControl1.Size = New System.Drawing.Size(511, 424)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'ReportPeriodLookUpEdit
        '
        Me.ReportPeriodLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "ReportPeriod", True))
        Me.ReportPeriodLookUpEdit.Location = New System.Drawing.Point(127, 175)
        Me.ReportPeriodLookUpEdit.MenuManager = Me.BarManager1
        Me.ReportPeriodLookUpEdit.Name = "ReportPeriodLookUpEdit"
        Me.ReportPeriodLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ReportPeriodLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ReportPeriodLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReportPeriodLookUpEdit.Properties.NullText = ""
        Me.ReportPeriodLookUpEdit.Properties.PopupSizeable = False
        Me.ReportPeriodLookUpEdit.Size = New System.Drawing.Size(359, 20)
        Me.ReportPeriodLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ReportPeriodLookUpEdit.TabIndex = 5
        '
        'TimeofDayTimeEdit
        '
        Me.TimeofDayTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "TimeofDay", True))
        Me.TimeofDayTimeEdit.EditValue = New Date(2024, 11, 10, 0, 0, 0, 0)
        Me.TimeofDayTimeEdit.Location = New System.Drawing.Point(127, 225)
        Me.TimeofDayTimeEdit.MenuManager = Me.BarManager1
        Me.TimeofDayTimeEdit.Name = "TimeofDayTimeEdit"
        Me.TimeofDayTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeofDayTimeEdit.Properties.DisplayFormat.FormatString = "t"
        Me.TimeofDayTimeEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TimeofDayTimeEdit.Properties.EditFormat.FormatString = "t"
        Me.TimeofDayTimeEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TimeofDayTimeEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.TimeofDayTimeEdit.Properties.MaskSettings.Set("mask", "t")
        Me.TimeofDayTimeEdit.Size = New System.Drawing.Size(359, 20)
        Me.TimeofDayTimeEdit.StyleController = Me.DataLayoutControl1
        Me.TimeofDayTimeEdit.TabIndex = 6
        '
        'DayOfWeekLookUpEdit
        '
        Me.DayOfWeekLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "DayOfWeek", True))
        Me.DayOfWeekLookUpEdit.Location = New System.Drawing.Point(127, 275)
        Me.DayOfWeekLookUpEdit.MenuManager = Me.BarManager1
        Me.DayOfWeekLookUpEdit.Name = "DayOfWeekLookUpEdit"
        Me.DayOfWeekLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.DayOfWeekLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.DayOfWeekLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DayOfWeekLookUpEdit.Properties.NullText = ""
        Me.DayOfWeekLookUpEdit.Properties.PopupSizeable = False
        Me.DayOfWeekLookUpEdit.Size = New System.Drawing.Size(359, 20)
        Me.DayOfWeekLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.DayOfWeekLookUpEdit.TabIndex = 8
        '
        'MonthOfYearLookUpEdit
        '
        Me.MonthOfYearLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "MonthOfYear", True))
        Me.MonthOfYearLookUpEdit.Location = New System.Drawing.Point(127, 325)
        Me.MonthOfYearLookUpEdit.MenuManager = Me.BarManager1
        Me.MonthOfYearLookUpEdit.Name = "MonthOfYearLookUpEdit"
        Me.MonthOfYearLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MonthOfYearLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MonthOfYearLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MonthOfYearLookUpEdit.Properties.NullText = ""
        Me.MonthOfYearLookUpEdit.Properties.PopupSizeable = False
        Me.MonthOfYearLookUpEdit.Size = New System.Drawing.Size(359, 20)
        Me.MonthOfYearLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.MonthOfYearLookUpEdit.TabIndex = 9
        '
        'ReportTypeStringTextEdit
        '
        Me.ReportTypeStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "ReportTypeString", True))
        Me.ReportTypeStringTextEdit.Location = New System.Drawing.Point(127, 75)
        Me.ReportTypeStringTextEdit.MenuManager = Me.BarManager1
        Me.ReportTypeStringTextEdit.Name = "ReportTypeStringTextEdit"
        Me.ReportTypeStringTextEdit.Properties.ReadOnly = True
        Me.ReportTypeStringTextEdit.Size = New System.Drawing.Size(359, 20)
        Me.ReportTypeStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReportTypeStringTextEdit.TabIndex = 10
        '
        'ReportNMUsersCheckedComboBoxEdit
        '
        Me.ReportNMUsersCheckedComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "ReportNMUsers", True))
        Me.ReportNMUsersCheckedComboBoxEdit.Location = New System.Drawing.Point(127, 125)
        Me.ReportNMUsersCheckedComboBoxEdit.MenuManager = Me.BarManager1
        Me.ReportNMUsersCheckedComboBoxEdit.Name = "ReportNMUsersCheckedComboBoxEdit"
        Me.ReportNMUsersCheckedComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReportNMUsersCheckedComboBoxEdit.Size = New System.Drawing.Size(359, 20)
        Me.ReportNMUsersCheckedComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.ReportNMUsersCheckedComboBoxEdit.TabIndex = 11
        '
        'DayofMonthSpinEdit
        '
        Me.DayofMonthSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "DayofMonth", True))
        Me.DayofMonthSpinEdit.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DayofMonthSpinEdit.Location = New System.Drawing.Point(127, 375)
        Me.DayofMonthSpinEdit.MenuManager = Me.BarManager1
        Me.DayofMonthSpinEdit.Name = "DayofMonthSpinEdit"
        Me.DayofMonthSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.DayofMonthSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.DayofMonthSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DayofMonthSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.DayofMonthSpinEdit.Properties.IsFloatValue = False
        Me.DayofMonthSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DayofMonthSpinEdit.Properties.MaskSettings.Set("mask", "N0")
        Me.DayofMonthSpinEdit.Properties.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.DayofMonthSpinEdit.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DayofMonthSpinEdit.Size = New System.Drawing.Size(359, 20)
        Me.DayofMonthSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DayofMonthSpinEdit.TabIndex = 12
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(511, 424)
        Me.Root.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AllowDrawBackground = False
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForReportPeriod, Me.ItemForTimeofDay, Me.ItemForMonthOfYear, Me.ItemForReportTypeString, Me.ItemForDayOfWeek, Me.ItemForReportNMUsers, Me.ItemForDayofMonth, Me.ItemForReportName})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(491, 404)
        '
        'ItemForReportPeriod
        '
        Me.ItemForReportPeriod.Control = Me.ReportPeriodLookUpEdit
        Me.ItemForReportPeriod.Location = New System.Drawing.Point(0, 150)
        Me.ItemForReportPeriod.Name = "ItemForReportPeriod"
        Me.ItemForReportPeriod.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReportPeriod.Size = New System.Drawing.Size(491, 50)
        Me.ItemForReportPeriod.Text = "Report Period"
        Me.ItemForReportPeriod.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForTimeofDay
        '
        Me.ItemForTimeofDay.Control = Me.TimeofDayTimeEdit
        Me.ItemForTimeofDay.Location = New System.Drawing.Point(0, 200)
        Me.ItemForTimeofDay.Name = "ItemForTimeofDay"
        Me.ItemForTimeofDay.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTimeofDay.Size = New System.Drawing.Size(491, 50)
        Me.ItemForTimeofDay.Text = "Timeof Day"
        Me.ItemForTimeofDay.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForMonthOfYear
        '
        Me.ItemForMonthOfYear.Control = Me.MonthOfYearLookUpEdit
        Me.ItemForMonthOfYear.Location = New System.Drawing.Point(0, 300)
        Me.ItemForMonthOfYear.Name = "ItemForMonthOfYear"
        Me.ItemForMonthOfYear.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMonthOfYear.Size = New System.Drawing.Size(491, 50)
        Me.ItemForMonthOfYear.Text = "Month Of Year"
        Me.ItemForMonthOfYear.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForReportTypeString
        '
        Me.ItemForReportTypeString.Control = Me.ReportTypeStringTextEdit
        Me.ItemForReportTypeString.Location = New System.Drawing.Point(0, 50)
        Me.ItemForReportTypeString.Name = "ItemForReportTypeString"
        Me.ItemForReportTypeString.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReportTypeString.Size = New System.Drawing.Size(491, 50)
        Me.ItemForReportTypeString.Text = "Report Type "
        Me.ItemForReportTypeString.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForDayOfWeek
        '
        Me.ItemForDayOfWeek.Control = Me.DayOfWeekLookUpEdit
        Me.ItemForDayOfWeek.Location = New System.Drawing.Point(0, 250)
        Me.ItemForDayOfWeek.Name = "ItemForDayOfWeek"
        Me.ItemForDayOfWeek.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDayOfWeek.Size = New System.Drawing.Size(491, 50)
        Me.ItemForDayOfWeek.Text = "Day Of Week"
        Me.ItemForDayOfWeek.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForReportNMUsers
        '
        Me.ItemForReportNMUsers.Control = Me.ReportNMUsersCheckedComboBoxEdit
        Me.ItemForReportNMUsers.Location = New System.Drawing.Point(0, 100)
        Me.ItemForReportNMUsers.Name = "ItemForReportNMUsers"
        Me.ItemForReportNMUsers.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReportNMUsers.Size = New System.Drawing.Size(491, 50)
        Me.ItemForReportNMUsers.Text = "Report Email Users"
        Me.ItemForReportNMUsers.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForDayofMonth
        '
        Me.ItemForDayofMonth.Control = Me.DayofMonthSpinEdit
        Me.ItemForDayofMonth.Location = New System.Drawing.Point(0, 350)
        Me.ItemForDayofMonth.Name = "ItemForDayofMonth"
        Me.ItemForDayofMonth.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDayofMonth.Size = New System.Drawing.Size(491, 54)
        Me.ItemForDayofMonth.Text = "Dayof Month"
        Me.ItemForDayofMonth.TextSize = New System.Drawing.Size(90, 13)
        '
        'ReportNameTextEdit
        '
        Me.ReportNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "ReportName", True))
        Me.ReportNameTextEdit.Location = New System.Drawing.Point(127, 25)
        Me.ReportNameTextEdit.MenuManager = Me.BarManager1
        Me.ReportNameTextEdit.Name = "ReportNameTextEdit"
        Me.ReportNameTextEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.ReportNameTextEdit.Size = New System.Drawing.Size(359, 20)
        Me.ReportNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReportNameTextEdit.TabIndex = 13
        '
        'ItemForReportName
        '
        Me.ItemForReportName.Control = Me.ReportNameTextEdit
        Me.ItemForReportName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForReportName.Name = "ItemForReportName"
        Me.ItemForReportName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReportName.Size = New System.Drawing.Size(491, 50)
        Me.ItemForReportName.Text = "Report Name"
        Me.ItemForReportName.TextSize = New System.Drawing.Size(90, 13)
        '
        'frmCCReportInfoEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(781, 563)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCCReportInfoEdit"
        Me.Text = "Scheduled Report Closed call data"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.ReportPeriodLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeofDayTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayOfWeekLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthOfYearLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportTypeStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportNMUsersCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayofMonthSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReportPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeofDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMonthOfYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReportTypeString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDayOfWeek, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReportNMUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDayofMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReportName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCancel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ReportInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ReportPeriodLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TimeofDayTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents DayOfWeekLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents MonthOfYearLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ReportTypeStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ReportNMUsersCheckedComboBoxEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ItemForReportPeriod As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeofDay As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDayOfWeek As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMonthOfYear As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForReportNMUsers As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForReportTypeString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DayofMonthSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForDayofMonth As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReportNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForReportName As DevExpress.XtraLayout.LayoutControlItem
End Class
