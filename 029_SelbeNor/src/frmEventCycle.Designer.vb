<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEventCycle
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventCycle))
        Me.ScheduleCycleBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.PeriodDescriptionLabel1 = New System.Windows.Forms.Label()
        Me.EventPeriodLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NumberofPeriodsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ColourColorEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.TimeofDayDateEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.PeriodStartSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.DayOfWeekTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.CallDefOnCloseCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IsMonthlyCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.NumberOfDaysSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.NumberOfMonthsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.NumberOfEventsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.IsMaximumCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.NumberOfMinutesSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.NumberOfHoursSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ItemForEventPeriod = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPeriodStart = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumberofPeriods = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeofDay = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDayOfWeek = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCallDefOnClose = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForColour = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.itemforEvetTimeperiodLabel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumberOfDays = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsMonthly = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumberOfMonths = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsMaximum = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumberOfEvents = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumberOfMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumberOfHours = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.ScheduleCycleBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.EventPeriodLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberofPeriodsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeofDayDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodStartSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayOfWeekTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CallDefOnCloseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsMonthlyCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfDaysSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfMonthsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfEventsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsMaximumCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfMinutesSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfHoursSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEventPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPeriodStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNumberofPeriods, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeofDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDayOfWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCallDefOnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemforEvetTimeperiodLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNumberOfDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsMonthly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNumberOfMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsMaximum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNumberOfEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNumberOfMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNumberOfHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ScheduleCycleBindingSource
        '
        Me.ScheduleCycleBindingSource.DataSource = GetType(DAL.OBJ.ScheduleCycle)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.LabelControl1)
        Me.DataLayoutControl1.Controls.Add(Me.PeriodDescriptionLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.EventPeriodLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NumberofPeriodsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ColourColorEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeofDayDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PeriodStartSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DayOfWeekTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CallDefOnCloseCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsMonthlyCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NumberOfDaysSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NumberOfMonthsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NumberOfEventsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsMaximumCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NumberOfMinutesSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NumberOfHoursSpinEdit)
        Me.DataLayoutControl1.DataSource = Me.ScheduleCycleBindingSource
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForEventPeriod, Me.ItemForPeriodStart, Me.ItemForNumberofPeriods, Me.ItemForTimeofDay, Me.ItemForDayOfWeek, Me.ItemForCallDefOnClose, Me.ItemForColour, Me.LayoutControlItem1})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(57, 58)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(934, 491, 250, 350)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(788, 308)
        Me.DataLayoutControl1.TabIndex = 6
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(22, 146)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(113, 13)
        Me.LabelControl1.StyleController = Me.DataLayoutControl1
        Me.LabelControl1.TabIndex = 9
        Me.LabelControl1.Text = "Event Time Period         "
        '
        'PeriodDescriptionLabel1
        '
        Me.PeriodDescriptionLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ScheduleCycleBindingSource, "PeriodDescription", True))
        Me.PeriodDescriptionLabel1.Location = New System.Drawing.Point(147, 480)
        Me.PeriodDescriptionLabel1.Name = "PeriodDescriptionLabel1"
        Me.PeriodDescriptionLabel1.Size = New System.Drawing.Size(511, 24)
        Me.PeriodDescriptionLabel1.TabIndex = 9
        Me.PeriodDescriptionLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EventPeriodLookUpEdit
        '
        Me.EventPeriodLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "EventPeriod", True))
        Me.EventPeriodLookUpEdit.Location = New System.Drawing.Point(166, 81)
        Me.EventPeriodLookUpEdit.Name = "EventPeriodLookUpEdit"
        Me.EventPeriodLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EventPeriodLookUpEdit.Size = New System.Drawing.Size(537, 20)
        Me.EventPeriodLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.EventPeriodLookUpEdit.TabIndex = 4
        '
        'NumberofPeriodsSpinEdit
        '
        Me.NumberofPeriodsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "NumberofPeriods", True))
        Me.NumberofPeriodsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberofPeriodsSpinEdit.Location = New System.Drawing.Point(166, 243)
        Me.NumberofPeriodsSpinEdit.Name = "NumberofPeriodsSpinEdit"
        Me.NumberofPeriodsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NumberofPeriodsSpinEdit.Size = New System.Drawing.Size(537, 20)
        Me.NumberofPeriodsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.NumberofPeriodsSpinEdit.TabIndex = 6
        '
        'ColourColorEdit
        '
        Me.ColourColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "Colour", True))
        Me.ColourColorEdit.EditValue = System.Drawing.Color.Empty
        Me.ColourColorEdit.Location = New System.Drawing.Point(149, 330)
        Me.ColourColorEdit.Name = "ColourColorEdit"
        Me.ColourColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColourColorEdit.Properties.NullColor = System.Drawing.Color.Empty
        Me.ColourColorEdit.Size = New System.Drawing.Size(507, 20)
        Me.ColourColorEdit.StyleController = Me.DataLayoutControl1
        Me.ColourColorEdit.TabIndex = 12
        '
        'TimeofDayDateEdit
        '
        Me.TimeofDayDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "TimeofDay", True))
        Me.TimeofDayDateEdit.EditValue = Nothing
        Me.TimeofDayDateEdit.Location = New System.Drawing.Point(166, 354)
        Me.TimeofDayDateEdit.Name = "TimeofDayDateEdit"
        Me.TimeofDayDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeofDayDateEdit.Properties.EditFormat.FormatString = "t"
        Me.TimeofDayDateEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TimeofDayDateEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.TimeofDayDateEdit.Properties.Mask.EditMask = "t"
        Me.TimeofDayDateEdit.Size = New System.Drawing.Size(537, 20)
        Me.TimeofDayDateEdit.StyleController = Me.DataLayoutControl1
        Me.TimeofDayDateEdit.TabIndex = 7
        '
        'PeriodStartSpinEdit
        '
        Me.PeriodStartSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "PeriodStart", True))
        Me.PeriodStartSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.PeriodStartSpinEdit.Location = New System.Drawing.Point(166, 189)
        Me.PeriodStartSpinEdit.Name = "PeriodStartSpinEdit"
        Me.PeriodStartSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PeriodStartSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.PeriodStartSpinEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.PeriodStartSpinEdit.Properties.NullText = "[EditValue is null]"
        Me.PeriodStartSpinEdit.Size = New System.Drawing.Size(537, 20)
        Me.PeriodStartSpinEdit.StyleController = Me.DataLayoutControl1
        Me.PeriodStartSpinEdit.TabIndex = 5
        '
        'DayOfWeekTextEdit
        '
        Me.DayOfWeekTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "DayOfWeek", True))
        Me.DayOfWeekTextEdit.Location = New System.Drawing.Point(166, 135)
        Me.DayOfWeekTextEdit.Name = "DayOfWeekTextEdit"
        Me.DayOfWeekTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DayOfWeekTextEdit.Properties.NullText = ""
        Me.DayOfWeekTextEdit.Size = New System.Drawing.Size(537, 20)
        Me.DayOfWeekTextEdit.StyleController = Me.DataLayoutControl1
        Me.DayOfWeekTextEdit.TabIndex = 13
        '
        'CallDefOnCloseCheckEdit
        '
        Me.CallDefOnCloseCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "CallDefOnClose", True))
        Me.CallDefOnCloseCheckEdit.Location = New System.Drawing.Point(166, 453)
        Me.CallDefOnCloseCheckEdit.Name = "CallDefOnCloseCheckEdit"
        Me.CallDefOnCloseCheckEdit.Properties.Caption = ""
        Me.CallDefOnCloseCheckEdit.Size = New System.Drawing.Size(490, 20)
        Me.CallDefOnCloseCheckEdit.StyleController = Me.DataLayoutControl1
        Me.CallDefOnCloseCheckEdit.TabIndex = 15
        '
        'IsMonthlyCheckEdit
        '
        Me.IsMonthlyCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "IsMonthly", True))
        Me.IsMonthlyCheckEdit.Location = New System.Drawing.Point(152, 104)
        Me.IsMonthlyCheckEdit.Name = "IsMonthlyCheckEdit"
        Me.IsMonthlyCheckEdit.Properties.Caption = ""
        Me.IsMonthlyCheckEdit.Size = New System.Drawing.Size(233, 20)
        Me.IsMonthlyCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsMonthlyCheckEdit.TabIndex = 17
        '
        'NumberOfDaysSpinEdit
        '
        Me.NumberOfDaysSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "NumberOfDays", True))
        Me.NumberOfDaysSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberOfDaysSpinEdit.Location = New System.Drawing.Point(152, 181)
        Me.NumberOfDaysSpinEdit.Name = "NumberOfDaysSpinEdit"
        Me.NumberOfDaysSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NumberOfDaysSpinEdit.Properties.IsFloatValue = False
        Me.NumberOfDaysSpinEdit.Properties.Mask.EditMask = "N00"
        Me.NumberOfDaysSpinEdit.Size = New System.Drawing.Size(616, 20)
        Me.NumberOfDaysSpinEdit.StyleController = Me.DataLayoutControl1
        Me.NumberOfDaysSpinEdit.TabIndex = 22
        '
        'NumberOfMonthsSpinEdit
        '
        Me.NumberOfMonthsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "NumberOfMonths", True))
        Me.NumberOfMonthsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberOfMonthsSpinEdit.Location = New System.Drawing.Point(537, 104)
        Me.NumberOfMonthsSpinEdit.Name = "NumberOfMonthsSpinEdit"
        Me.NumberOfMonthsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NumberOfMonthsSpinEdit.Properties.IsFloatValue = False
        Me.NumberOfMonthsSpinEdit.Properties.Mask.EditMask = "N00"
        Me.NumberOfMonthsSpinEdit.Size = New System.Drawing.Size(231, 20)
        Me.NumberOfMonthsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.NumberOfMonthsSpinEdit.TabIndex = 25
        '
        'NumberOfEventsSpinEdit
        '
        Me.NumberOfEventsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "NumberOfEvents", True))
        Me.NumberOfEventsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberOfEventsSpinEdit.Location = New System.Drawing.Point(152, 64)
        Me.NumberOfEventsSpinEdit.Name = "NumberOfEventsSpinEdit"
        Me.NumberOfEventsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NumberOfEventsSpinEdit.Properties.IsFloatValue = False
        Me.NumberOfEventsSpinEdit.Properties.Mask.EditMask = "N00"
        Me.NumberOfEventsSpinEdit.Size = New System.Drawing.Size(616, 20)
        Me.NumberOfEventsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.NumberOfEventsSpinEdit.TabIndex = 34
        '
        'IsMaximumCheckEdit
        '
        Me.IsMaximumCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "IsMaximum", True))
        Me.IsMaximumCheckEdit.Location = New System.Drawing.Point(154, 22)
        Me.IsMaximumCheckEdit.Name = "IsMaximumCheckEdit"
        Me.IsMaximumCheckEdit.Properties.Caption = ""
        Me.IsMaximumCheckEdit.Size = New System.Drawing.Size(612, 20)
        Me.IsMaximumCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsMaximumCheckEdit.TabIndex = 35
        '
        'NumberOfMinutesSpinEdit
        '
        Me.NumberOfMinutesSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "NumberOfMinutes", True))
        Me.NumberOfMinutesSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberOfMinutesSpinEdit.Location = New System.Drawing.Point(152, 261)
        Me.NumberOfMinutesSpinEdit.MenuManager = Me.BarManager1
        Me.NumberOfMinutesSpinEdit.Name = "NumberOfMinutesSpinEdit"
        Me.NumberOfMinutesSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NumberOfMinutesSpinEdit.Properties.IsFloatValue = False
        Me.NumberOfMinutesSpinEdit.Properties.Mask.EditMask = "N00"
        Me.NumberOfMinutesSpinEdit.Size = New System.Drawing.Size(616, 20)
        Me.NumberOfMinutesSpinEdit.StyleController = Me.DataLayoutControl1
        Me.NumberOfMinutesSpinEdit.TabIndex = 36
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
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.Image = My.Resources.Resources.Save1
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 1
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(865, 32)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 458)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(865, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 32)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 426)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(865, 32)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 426)
        '
        'NumberOfHoursSpinEdit
        '
        Me.NumberOfHoursSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduleCycleBindingSource, "NumberOfHours", True))
        Me.NumberOfHoursSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberOfHoursSpinEdit.Location = New System.Drawing.Point(152, 221)
        Me.NumberOfHoursSpinEdit.MenuManager = Me.BarManager1
        Me.NumberOfHoursSpinEdit.Name = "NumberOfHoursSpinEdit"
        Me.NumberOfHoursSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NumberOfHoursSpinEdit.Properties.IsFloatValue = False
        Me.NumberOfHoursSpinEdit.Properties.Mask.EditMask = "N00"
        Me.NumberOfHoursSpinEdit.Size = New System.Drawing.Size(616, 20)
        Me.NumberOfHoursSpinEdit.StyleController = Me.DataLayoutControl1
        Me.NumberOfHoursSpinEdit.TabIndex = 37
        '
        'ItemForEventPeriod
        '
        Me.ItemForEventPeriod.Control = Me.EventPeriodLookUpEdit
        Me.ItemForEventPeriod.CustomizationFormText = "Event Period"
        Me.ItemForEventPeriod.Location = New System.Drawing.Point(0, 54)
        Me.ItemForEventPeriod.Name = "ItemForEventPeriod"
        Me.ItemForEventPeriod.Size = New System.Drawing.Size(710, 54)
        Me.ItemForEventPeriod.Spacing = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEventPeriod.Text = "Event Period"
        Me.ItemForEventPeriod.TextSize = New System.Drawing.Size(109, 13)
        '
        'ItemForPeriodStart
        '
        Me.ItemForPeriodStart.Control = Me.PeriodStartSpinEdit
        Me.ItemForPeriodStart.CustomizationFormText = "Period Start"
        Me.ItemForPeriodStart.Location = New System.Drawing.Point(0, 162)
        Me.ItemForPeriodStart.Name = "ItemForPeriodStart"
        Me.ItemForPeriodStart.Size = New System.Drawing.Size(710, 54)
        Me.ItemForPeriodStart.Spacing = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForPeriodStart.Text = "Period Start"
        Me.ItemForPeriodStart.TextSize = New System.Drawing.Size(109, 13)
        '
        'ItemForNumberofPeriods
        '
        Me.ItemForNumberofPeriods.Control = Me.NumberofPeriodsSpinEdit
        Me.ItemForNumberofPeriods.CustomizationFormText = "Numberof Periods"
        Me.ItemForNumberofPeriods.Location = New System.Drawing.Point(0, 162)
        Me.ItemForNumberofPeriods.Name = "ItemForNumberofPeriods"
        Me.ItemForNumberofPeriods.Size = New System.Drawing.Size(710, 108)
        Me.ItemForNumberofPeriods.Spacing = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNumberofPeriods.Text = "Numberof Periods"
        Me.ItemForNumberofPeriods.TextSize = New System.Drawing.Size(109, 13)
        '
        'ItemForTimeofDay
        '
        Me.ItemForTimeofDay.Control = Me.TimeofDayDateEdit
        Me.ItemForTimeofDay.CustomizationFormText = "Timeof Day"
        Me.ItemForTimeofDay.Location = New System.Drawing.Point(0, 327)
        Me.ItemForTimeofDay.Name = "ItemForTimeofDay"
        Me.ItemForTimeofDay.Size = New System.Drawing.Size(710, 54)
        Me.ItemForTimeofDay.Spacing = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTimeofDay.Text = "Timeof Day"
        Me.ItemForTimeofDay.TextSize = New System.Drawing.Size(109, 13)
        '
        'ItemForDayOfWeek
        '
        Me.ItemForDayOfWeek.Control = Me.DayOfWeekTextEdit
        Me.ItemForDayOfWeek.CustomizationFormText = "Day Of Week"
        Me.ItemForDayOfWeek.Location = New System.Drawing.Point(0, 54)
        Me.ItemForDayOfWeek.Name = "ItemForDayOfWeek"
        Me.ItemForDayOfWeek.Size = New System.Drawing.Size(710, 108)
        Me.ItemForDayOfWeek.Spacing = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDayOfWeek.Text = "Day Of Week"
        Me.ItemForDayOfWeek.TextSize = New System.Drawing.Size(109, 13)
        '
        'ItemForCallDefOnClose
        '
        Me.ItemForCallDefOnClose.Control = Me.CallDefOnCloseCheckEdit
        Me.ItemForCallDefOnClose.CustomizationFormText = "Call Definition on Close"
        Me.ItemForCallDefOnClose.Location = New System.Drawing.Point(0, 426)
        Me.ItemForCallDefOnClose.Name = "ItemForCallDefOnClose"
        Me.ItemForCallDefOnClose.Size = New System.Drawing.Size(663, 53)
        Me.ItemForCallDefOnClose.Spacing = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForCallDefOnClose.Text = "Call Definition on Close"
        Me.ItemForCallDefOnClose.TextSize = New System.Drawing.Size(109, 13)
        '
        'ItemForColour
        '
        Me.ItemForColour.Control = Me.ColourColorEdit
        Me.ItemForColour.CustomizationFormText = "Colour"
        Me.ItemForColour.Location = New System.Drawing.Point(0, 303)
        Me.ItemForColour.Name = "ItemForColour"
        Me.ItemForColour.Size = New System.Drawing.Size(663, 54)
        Me.ItemForColour.Spacing = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForColour.Text = "Colour"
        Me.ItemForColour.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.PeriodDescriptionLabel1
        Me.LayoutControlItem1.CustomizationFormText = "Period Description"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(663, 54)
        Me.LayoutControlItem1.Text = "Period Description"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 40
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(788, 308)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.itemforEvetTimeperiodLabel, Me.ItemForNumberOfDays, Me.ItemForIsMonthly, Me.ItemForNumberOfMonths, Me.ItemForIsMaximum, Me.ItemForNumberOfEvents, Me.ItemForNumberOfMinutes, Me.ItemForNumberOfHours})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.OptionsItemText.TextToControlDistance = 40
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(768, 288)
        '
        'itemforEvetTimeperiodLabel
        '
        Me.itemforEvetTimeperiodLabel.Control = Me.LabelControl1
        Me.itemforEvetTimeperiodLabel.CustomizationFormText = "LayoutControlItem2"
        Me.itemforEvetTimeperiodLabel.Location = New System.Drawing.Point(0, 124)
        Me.itemforEvetTimeperiodLabel.Name = "itemforEvetTimeperiodLabel"
        Me.itemforEvetTimeperiodLabel.Size = New System.Drawing.Size(768, 37)
        Me.itemforEvetTimeperiodLabel.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.itemforEvetTimeperiodLabel.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.itemforEvetTimeperiodLabel.TextSize = New System.Drawing.Size(0, 0)
        Me.itemforEvetTimeperiodLabel.TextToControlDistance = 0
        Me.itemforEvetTimeperiodLabel.TextVisible = False
        '
        'ItemForNumberOfDays
        '
        Me.ItemForNumberOfDays.BestFitWeight = 90
        Me.ItemForNumberOfDays.Control = Me.NumberOfDaysSpinEdit
        Me.ItemForNumberOfDays.CustomizationFormText = "Number Of Days"
        Me.ItemForNumberOfDays.Location = New System.Drawing.Point(0, 161)
        Me.ItemForNumberOfDays.Name = "ItemForNumberOfDays"
        Me.ItemForNumberOfDays.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNumberOfDays.Size = New System.Drawing.Size(768, 40)
        Me.ItemForNumberOfDays.Text = "Days"
        Me.ItemForNumberOfDays.TextSize = New System.Drawing.Size(92, 13)
        '
        'ItemForIsMonthly
        '
        Me.ItemForIsMonthly.Control = Me.IsMonthlyCheckEdit
        Me.ItemForIsMonthly.CustomizationFormText = "Is Monthly"
        Me.ItemForIsMonthly.Location = New System.Drawing.Point(0, 84)
        Me.ItemForIsMonthly.Name = "ItemForIsMonthly"
        Me.ItemForIsMonthly.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIsMonthly.Size = New System.Drawing.Size(385, 40)
        Me.ItemForIsMonthly.Text = "Is Monthly"
        Me.ItemForIsMonthly.TextSize = New System.Drawing.Size(92, 13)
        '
        'ItemForNumberOfMonths
        '
        Me.ItemForNumberOfMonths.Control = Me.NumberOfMonthsSpinEdit
        Me.ItemForNumberOfMonths.CustomizationFormText = "Number Of Months"
        Me.ItemForNumberOfMonths.Location = New System.Drawing.Point(385, 84)
        Me.ItemForNumberOfMonths.Name = "ItemForNumberOfMonths"
        Me.ItemForNumberOfMonths.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNumberOfMonths.Size = New System.Drawing.Size(383, 40)
        Me.ItemForNumberOfMonths.Text = "Duration in Months"
        Me.ItemForNumberOfMonths.TextSize = New System.Drawing.Size(92, 13)
        '
        'ItemForIsMaximum
        '
        Me.ItemForIsMaximum.Control = Me.IsMaximumCheckEdit
        Me.ItemForIsMaximum.CustomizationFormText = "Is Unlimited"
        Me.ItemForIsMaximum.Location = New System.Drawing.Point(0, 0)
        Me.ItemForIsMaximum.Name = "ItemForIsMaximum"
        Me.ItemForIsMaximum.Size = New System.Drawing.Size(768, 44)
        Me.ItemForIsMaximum.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIsMaximum.Text = "Maximum in Cycle"
        Me.ItemForIsMaximum.TextSize = New System.Drawing.Size(92, 13)
        '
        'ItemForNumberOfEvents
        '
        Me.ItemForNumberOfEvents.Control = Me.NumberOfEventsSpinEdit
        Me.ItemForNumberOfEvents.CustomizationFormText = "Number Of Events"
        Me.ItemForNumberOfEvents.Location = New System.Drawing.Point(0, 44)
        Me.ItemForNumberOfEvents.Name = "ItemForNumberOfEvents"
        Me.ItemForNumberOfEvents.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNumberOfEvents.Size = New System.Drawing.Size(768, 40)
        Me.ItemForNumberOfEvents.Text = "Number Of Events"
        Me.ItemForNumberOfEvents.TextSize = New System.Drawing.Size(92, 13)
        '
        'ItemForNumberOfMinutes
        '
        Me.ItemForNumberOfMinutes.Control = Me.NumberOfMinutesSpinEdit
        Me.ItemForNumberOfMinutes.CustomizationFormText = "Number Of Minutes"
        Me.ItemForNumberOfMinutes.Location = New System.Drawing.Point(0, 241)
        Me.ItemForNumberOfMinutes.Name = "ItemForNumberOfMinutes"
        Me.ItemForNumberOfMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNumberOfMinutes.Size = New System.Drawing.Size(768, 47)
        Me.ItemForNumberOfMinutes.Text = "Number Of Minutes"
        Me.ItemForNumberOfMinutes.TextSize = New System.Drawing.Size(92, 13)
        '
        'ItemForNumberOfHours
        '
        Me.ItemForNumberOfHours.Control = Me.NumberOfHoursSpinEdit
        Me.ItemForNumberOfHours.CustomizationFormText = "Number Of Hours"
        Me.ItemForNumberOfHours.Location = New System.Drawing.Point(0, 201)
        Me.ItemForNumberOfHours.Name = "ItemForNumberOfHours"
        Me.ItemForNumberOfHours.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNumberOfHours.Size = New System.Drawing.Size(768, 40)
        Me.ItemForNumberOfHours.Text = "Number Of Hours"
        Me.ItemForNumberOfHours.TextSize = New System.Drawing.Size(92, 13)
        '
        'frmEventCycle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(865, 458)
        Me.ControlBox = False
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEventCycle"
        Me.Text = "Yearly Event Cycle"
        CType(Me.ScheduleCycleBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.EventPeriodLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberofPeriodsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeofDayDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodStartSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayOfWeekTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CallDefOnCloseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsMonthlyCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfDaysSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfMonthsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfEventsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsMaximumCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfMinutesSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfHoursSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEventPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPeriodStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNumberofPeriods, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeofDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDayOfWeek, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCallDefOnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemforEvetTimeperiodLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNumberOfDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsMonthly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNumberOfMonths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsMaximum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNumberOfEvents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNumberOfMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNumberOfHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ScheduleCycleBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PeriodDescriptionLabel1 As Label
    Friend WithEvents EventPeriodLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents NumberofPeriodsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ColourColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents TimeofDayDateEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents PeriodStartSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents DayOfWeekTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents CallDefOnCloseCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IsMonthlyCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents NumberOfDaysSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents NumberOfMonthsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents NumberOfEventsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents IsMaximumCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForEventPeriod As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPeriodStart As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNumberofPeriods As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeofDay As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDayOfWeek As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForCallDefOnClose As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForColour As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForIsMonthly As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNumberOfMonths As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNumberOfDays As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents itemforEvetTimeperiodLabel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNumberOfEvents As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIsMaximum As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents NumberOfMinutesSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForNumberOfMinutes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NumberOfHoursSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForNumberOfHours As DevExpress.XtraLayout.LayoutControlItem
End Class
