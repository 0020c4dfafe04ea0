<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScheduledEventEdit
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
        Dim Label18 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScheduledEventEdit))
        Me.EventsDescriptionLabel = New System.Windows.Forms.Label()
        Me.ScheduledEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barEditCycle = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDeleteTag = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.PeriodDescriptionLabel1 = New System.Windows.Forms.Label()
        Me.EventPeriodLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NumberofPeriodsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.NotNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ColourColorEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.EscalationGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.TimeofDayDateEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.NotifyGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.PeriodStartSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.DayOfWeekTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.CallDefOnCloseCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ImageNameLookUpEdit = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.FirstEventDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.FirstEventTimeTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.CycleCountSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.CycleLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.OneOffEventCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.Zone_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ReverseIdentifierTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ReverseNotTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.SMachineIDTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForEventPeriod = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPeriodStart = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNumberofPeriods = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeofDay = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDayOfWeek = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForEscalationGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFirstEventTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCycleCount = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCycle = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForOneOffEvent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZone_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFirstEvent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForImageName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCallDefOnClose = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForColour = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReverseNotType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReverseIdentifier = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSMachineID = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CycleDescriptionLabel1 = New System.Windows.Forms.Label()
        Me.EventsDescriptionLabel1 = New System.Windows.Forms.Label()
        Me.ScheduledEvent_NFCTagBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NFCTagGrid = New DevExpress.XtraGrid.GridControl()
        Me.NFCTagGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTagNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Label18 = New System.Windows.Forms.Label()
        CType(Me.ScheduledEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.EventPeriodLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberofPeriodsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeofDayDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodStartSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayOfWeekTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CallDefOnCloseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageNameLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstEventDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstEventDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstEventTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CycleCountSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CycleLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OneOffEventCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zone_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReverseIdentifierTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReverseNotTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SMachineIDTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEventPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPeriodStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNumberofPeriods, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeofDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDayOfWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFirstEventTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCycleCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForOneOffEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZone_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFirstEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForImageName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCallDefOnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReverseNotType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReverseIdentifier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSMachineID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScheduledEvent_NFCTagBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NFCTagGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NFCTagGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label18
        '
        Label18.AutoSize = True
        Label18.BackColor = System.Drawing.Color.Transparent
        Label18.Location = New System.Drawing.Point(58, 630)
        Label18.Name = "CycleDescriptionLabel"
        Label18.Size = New System.Drawing.Size(92, 13)
        Label18.TabIndex = 8
        Label18.Text = "Cycle Description:"
        '
        'EventsDescriptionLabel
        '
        Me.EventsDescriptionLabel.AutoSize = True
        Me.EventsDescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.EventsDescriptionLabel.Location = New System.Drawing.Point(58, 668)
        Me.EventsDescriptionLabel.Name = "EventsDescriptionLabel"
        Me.EventsDescriptionLabel.Size = New System.Drawing.Size(40, 13)
        Me.EventsDescriptionLabel.TabIndex = 9
        Me.EventsDescriptionLabel.Text = "Events"
        '
        'ScheduledEventBindingSource
        '
        Me.ScheduledEventBindingSource.DataSource = GetType(DAL.OBJ.ScheduledEvent)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.BarExit, Me.barEditCycle, Me.BarDeleteTag})
        Me.BarManager1.MaxItemId = 4
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barEditCycle, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDeleteTag, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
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
        'barEditCycle
        '
        Me.barEditCycle.Caption = "Edit Events in Cycle"
        Me.barEditCycle.Id = 2
        Me.barEditCycle.ImageOptions.Image = My.Resources.Resources.Push_Pin_Blue
        Me.barEditCycle.ImageOptions.LargeImage = My.Resources.Resources.Security
        Me.barEditCycle.Name = "barEditCycle"
        '
        'BarDeleteTag
        '
        Me.BarDeleteTag.Caption = "Delete Tag"
        Me.BarDeleteTag.Id = 3
        Me.BarDeleteTag.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.BarDeleteTag.Name = "BarDeleteTag"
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
        Me.barDockControlTop.Location = New System.Drawing.Point(10, 10)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1368, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(10, 739)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1368, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(10, 50)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 689)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1378, 50)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 689)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.PeriodDescriptionLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.EventPeriodLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NumberofPeriodsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ColourColorEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EscalationGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeofDayDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PeriodStartSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DayOfWeekTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CallDefOnCloseCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ImageNameLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FirstEventDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FirstEventTimeTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CycleCountSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CycleLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.OneOffEventCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Zone_ParentLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReverseIdentifierTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReverseNotTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SMachineIDTextEdit)
        Me.DataLayoutControl1.DataSource = Me.ScheduledEventBindingSource
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForEventPeriod, Me.ItemForPeriodStart, Me.ItemForNumberofPeriods, Me.ItemForTimeofDay, Me.ItemForDayOfWeek, Me.LayoutControlItem1})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(45, 55)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(934, 491, 250, 350)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(646, 564)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'PeriodDescriptionLabel1
        '
        Me.PeriodDescriptionLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ScheduledEventBindingSource, "PeriodDescription", True))
        Me.PeriodDescriptionLabel1.Location = New System.Drawing.Point(147, 480)
        Me.PeriodDescriptionLabel1.Name = "PeriodDescriptionLabel1"
        Me.PeriodDescriptionLabel1.Size = New System.Drawing.Size(511, 24)
        Me.PeriodDescriptionLabel1.TabIndex = 9
        Me.PeriodDescriptionLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EventPeriodLookUpEdit
        '
        Me.EventPeriodLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "EventPeriod", True))
        Me.EventPeriodLookUpEdit.Location = New System.Drawing.Point(166, 81)
        Me.EventPeriodLookUpEdit.MenuManager = Me.BarManager1
        Me.EventPeriodLookUpEdit.Name = "EventPeriodLookUpEdit"
        Me.EventPeriodLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.EventPeriodLookUpEdit.Size = New System.Drawing.Size(537, 20)
        Me.EventPeriodLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.EventPeriodLookUpEdit.TabIndex = 4
        '
        'NumberofPeriodsSpinEdit
        '
        Me.NumberofPeriodsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "NumberofPeriods", True))
        Me.NumberofPeriodsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberofPeriodsSpinEdit.Location = New System.Drawing.Point(166, 243)
        Me.NumberofPeriodsSpinEdit.MenuManager = Me.BarManager1
        Me.NumberofPeriodsSpinEdit.Name = "NumberofPeriodsSpinEdit"
        Me.NumberofPeriodsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.NumberofPeriodsSpinEdit.Size = New System.Drawing.Size(537, 20)
        Me.NumberofPeriodsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.NumberofPeriodsSpinEdit.TabIndex = 6
        '
        'NotNameTextEdit
        '
        Me.NotNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "NotName", True))
        Me.NotNameTextEdit.Location = New System.Drawing.Point(192, 20)
        Me.NotNameTextEdit.MenuManager = Me.BarManager1
        Me.NotNameTextEdit.Name = "NotNameTextEdit"
        Me.NotNameTextEdit.Size = New System.Drawing.Size(434, 20)
        Me.NotNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotNameTextEdit.TabIndex = 9
        '
        'ColourColorEdit
        '
        Me.ColourColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "Colour", True))
        Me.ColourColorEdit.EditValue = System.Drawing.Color.Empty
        Me.ColourColorEdit.Location = New System.Drawing.Point(192, 180)
        Me.ColourColorEdit.MenuManager = Me.BarManager1
        Me.ColourColorEdit.Name = "ColourColorEdit"
        Me.ColourColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.ColourColorEdit.Properties.NullColor = System.Drawing.Color.Empty
        Me.ColourColorEdit.Size = New System.Drawing.Size(434, 20)
        Me.ColourColorEdit.StyleController = Me.DataLayoutControl1
        Me.ColourColorEdit.TabIndex = 12
        '
        'EscalationGroup_ParentTextEdit
        '
        Me.EscalationGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "EscalationGroup_Parent", True))
        Me.EscalationGroup_ParentTextEdit.Location = New System.Drawing.Point(192, 60)
        Me.EscalationGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.EscalationGroup_ParentTextEdit.Name = "EscalationGroup_ParentTextEdit"
        Me.EscalationGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.EscalationGroup_ParentTextEdit.Properties.NullText = ""
        Me.EscalationGroup_ParentTextEdit.Size = New System.Drawing.Size(434, 20)
        Me.EscalationGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.EscalationGroup_ParentTextEdit.TabIndex = 10
        '
        'TimeofDayDateEdit
        '
        Me.TimeofDayDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "TimeofDay", True))
        Me.TimeofDayDateEdit.EditValue = Nothing
        Me.TimeofDayDateEdit.Location = New System.Drawing.Point(166, 354)
        Me.TimeofDayDateEdit.MenuManager = Me.BarManager1
        Me.TimeofDayDateEdit.Name = "TimeofDayDateEdit"
        Me.TimeofDayDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.TimeofDayDateEdit.Properties.EditFormat.FormatString = "t"
        Me.TimeofDayDateEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TimeofDayDateEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.TimeofDayDateEdit.Properties.Mask.EditMask = "t"
        Me.TimeofDayDateEdit.Size = New System.Drawing.Size(537, 20)
        Me.TimeofDayDateEdit.StyleController = Me.DataLayoutControl1
        Me.TimeofDayDateEdit.TabIndex = 7
        '
        'NotifyGroup_ParentTextEdit
        '
        Me.NotifyGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "NotifyGroup_Parent", True))
        Me.NotifyGroup_ParentTextEdit.Location = New System.Drawing.Point(192, 100)
        Me.NotifyGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.NotifyGroup_ParentTextEdit.Name = "NotifyGroup_ParentTextEdit"
        Me.NotifyGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.NotifyGroup_ParentTextEdit.Properties.NullText = ""
        Me.NotifyGroup_ParentTextEdit.Size = New System.Drawing.Size(434, 20)
        Me.NotifyGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyGroup_ParentTextEdit.TabIndex = 11
        '
        'PeriodStartSpinEdit
        '
        Me.PeriodStartSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "PeriodStart", True))
        Me.PeriodStartSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.PeriodStartSpinEdit.Location = New System.Drawing.Point(166, 189)
        Me.PeriodStartSpinEdit.MenuManager = Me.BarManager1
        Me.PeriodStartSpinEdit.Name = "PeriodStartSpinEdit"
        Me.PeriodStartSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.PeriodStartSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.PeriodStartSpinEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.PeriodStartSpinEdit.Properties.NullText = "[EditValue is null]"
        Me.PeriodStartSpinEdit.Size = New System.Drawing.Size(537, 20)
        Me.PeriodStartSpinEdit.StyleController = Me.DataLayoutControl1
        Me.PeriodStartSpinEdit.TabIndex = 5
        '
        'DayOfWeekTextEdit
        '
        Me.DayOfWeekTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "DayOfWeek", True))
        Me.DayOfWeekTextEdit.Location = New System.Drawing.Point(166, 135)
        Me.DayOfWeekTextEdit.MenuManager = Me.BarManager1
        Me.DayOfWeekTextEdit.Name = "DayOfWeekTextEdit"
        Me.DayOfWeekTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.DayOfWeekTextEdit.Properties.NullText = ""
        Me.DayOfWeekTextEdit.Size = New System.Drawing.Size(537, 20)
        Me.DayOfWeekTextEdit.StyleController = Me.DataLayoutControl1
        Me.DayOfWeekTextEdit.TabIndex = 13
        '
        'CallDefOnCloseCheckEdit
        '
        Me.CallDefOnCloseCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "CallDefOnClose", True))
        Me.CallDefOnCloseCheckEdit.Location = New System.Drawing.Point(192, 220)
        Me.CallDefOnCloseCheckEdit.MenuManager = Me.BarManager1
        Me.CallDefOnCloseCheckEdit.Name = "CallDefOnCloseCheckEdit"
        Me.CallDefOnCloseCheckEdit.Properties.Caption = ""
        Me.CallDefOnCloseCheckEdit.Size = New System.Drawing.Size(434, 20)
        Me.CallDefOnCloseCheckEdit.StyleController = Me.DataLayoutControl1
        Me.CallDefOnCloseCheckEdit.TabIndex = 15
        '
        'ImageNameLookUpEdit
        '
        Me.ImageNameLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "ImageName", True))
        Me.ImageNameLookUpEdit.Location = New System.Drawing.Point(192, 260)
        Me.ImageNameLookUpEdit.MenuManager = Me.BarManager1
        Me.ImageNameLookUpEdit.Name = "ImageNameLookUpEdit"
        Me.ImageNameLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.ImageNameLookUpEdit.Properties.LargeImages = Me.ImageCollection1
        Me.ImageNameLookUpEdit.Properties.PopupSizeable = True
        Me.ImageNameLookUpEdit.Properties.SmallImages = Me.ImageCollection1
        Me.ImageNameLookUpEdit.Size = New System.Drawing.Size(434, 20)
        Me.ImageNameLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ImageNameLookUpEdit.TabIndex = 8
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'FirstEventDateEdit
        '
        Me.FirstEventDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "FirstEvent", True))
        Me.FirstEventDateEdit.EditValue = Nothing
        Me.FirstEventDateEdit.Location = New System.Drawing.Point(192, 300)
        Me.FirstEventDateEdit.MenuManager = Me.BarManager1
        Me.FirstEventDateEdit.Name = "FirstEventDateEdit"
        Me.FirstEventDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.FirstEventDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.FirstEventDateEdit.Size = New System.Drawing.Size(143, 20)
        Me.FirstEventDateEdit.StyleController = Me.DataLayoutControl1
        Me.FirstEventDateEdit.TabIndex = 19
        '
        'FirstEventTimeTimeEdit
        '
        Me.FirstEventTimeTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "FirstEventTime", True))
        Me.FirstEventTimeTimeEdit.EditValue = New Date(2017, 7, 25, 0, 0, 0, 0)
        Me.FirstEventTimeTimeEdit.Location = New System.Drawing.Point(355, 300)
        Me.FirstEventTimeTimeEdit.MenuManager = Me.BarManager1
        Me.FirstEventTimeTimeEdit.Name = "FirstEventTimeTimeEdit"
        Me.FirstEventTimeTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.FirstEventTimeTimeEdit.Size = New System.Drawing.Size(271, 20)
        Me.FirstEventTimeTimeEdit.StyleController = Me.DataLayoutControl1
        Me.FirstEventTimeTimeEdit.TabIndex = 29
        '
        'CycleCountSpinEdit
        '
        Me.CycleCountSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "CycleCount", True))
        Me.CycleCountSpinEdit.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CycleCountSpinEdit.Location = New System.Drawing.Point(192, 380)
        Me.CycleCountSpinEdit.MenuManager = Me.BarManager1
        Me.CycleCountSpinEdit.Name = "CycleCountSpinEdit"
        Me.CycleCountSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.CycleCountSpinEdit.Properties.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.CycleCountSpinEdit.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CycleCountSpinEdit.Size = New System.Drawing.Size(434, 20)
        Me.CycleCountSpinEdit.StyleController = Me.DataLayoutControl1
        Me.CycleCountSpinEdit.TabIndex = 30
        '
        'CycleLookUpEdit
        '
        Me.CycleLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "Cycle", True))
        Me.CycleLookUpEdit.Location = New System.Drawing.Point(192, 340)
        Me.CycleLookUpEdit.MenuManager = Me.BarManager1
        Me.CycleLookUpEdit.Name = "CycleLookUpEdit"
        Me.CycleLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.CycleLookUpEdit.Size = New System.Drawing.Size(434, 20)
        Me.CycleLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.CycleLookUpEdit.TabIndex = 31
        '
        'OneOffEventCheckEdit
        '
        Me.OneOffEventCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "OneOffEvent", True))
        Me.OneOffEventCheckEdit.Location = New System.Drawing.Point(192, 420)
        Me.OneOffEventCheckEdit.MenuManager = Me.BarManager1
        Me.OneOffEventCheckEdit.Name = "OneOffEventCheckEdit"
        Me.OneOffEventCheckEdit.Properties.Caption = ""
        Me.OneOffEventCheckEdit.Size = New System.Drawing.Size(97, 20)
        Me.OneOffEventCheckEdit.StyleController = Me.DataLayoutControl1
        Me.OneOffEventCheckEdit.TabIndex = 32
        '
        'Zone_ParentLookUpEdit
        '
        Me.Zone_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "Zone_Parent", True))
        Me.Zone_ParentLookUpEdit.Location = New System.Drawing.Point(192, 140)
        Me.Zone_ParentLookUpEdit.MenuManager = Me.BarManager1
        Me.Zone_ParentLookUpEdit.Name = "Zone_ParentLookUpEdit"
        Me.Zone_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.Zone_ParentLookUpEdit.Properties.NullText = ""
        Me.Zone_ParentLookUpEdit.Size = New System.Drawing.Size(434, 20)
        Me.Zone_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.Zone_ParentLookUpEdit.TabIndex = 33
        '
        'ReverseIdentifierTextEdit
        '
        Me.ReverseIdentifierTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "ReverseIdentifier", True))
        Me.ReverseIdentifierTextEdit.Location = New System.Drawing.Point(481, 420)
        Me.ReverseIdentifierTextEdit.MenuManager = Me.BarManager1
        Me.ReverseIdentifierTextEdit.Name = "ReverseIdentifierTextEdit"
        Me.ReverseIdentifierTextEdit.Size = New System.Drawing.Size(145, 20)
        Me.ReverseIdentifierTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReverseIdentifierTextEdit.TabIndex = 34
        '
        'ReverseNotTypeLookUpEdit
        '
        Me.ReverseNotTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "ReverseNotType", True))
        Me.ReverseNotTypeLookUpEdit.Location = New System.Drawing.Point(192, 460)
        Me.ReverseNotTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.ReverseNotTypeLookUpEdit.Name = "ReverseNotTypeLookUpEdit"
        Me.ReverseNotTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.[Default])})
        Me.ReverseNotTypeLookUpEdit.Properties.NullText = ""
        Me.ReverseNotTypeLookUpEdit.Size = New System.Drawing.Size(434, 20)
        Me.ReverseNotTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ReverseNotTypeLookUpEdit.TabIndex = 35
        '
        'SMachineIDTextEdit
        '
        Me.SMachineIDTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "SMachineID", True))
        Me.SMachineIDTextEdit.Location = New System.Drawing.Point(197, 505)
        Me.SMachineIDTextEdit.MenuManager = Me.BarManager1
        Me.SMachineIDTextEdit.Name = "SMachineIDTextEdit"
        Me.SMachineIDTextEdit.Size = New System.Drawing.Size(424, 20)
        Me.SMachineIDTextEdit.StyleController = Me.DataLayoutControl1
        Me.SMachineIDTextEdit.TabIndex = 36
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
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 40
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(646, 564)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForEscalationGroup_Parent, Me.ItemForNotName, Me.ItemForFirstEventTime, Me.ItemForCycleCount, Me.ItemForCycle, Me.ItemForOneOffEvent, Me.ItemForZone_Parent, Me.ItemForFirstEvent, Me.ItemForImageName, Me.ItemForCallDefOnClose, Me.ItemForNotifyGroup_Parent, Me.ItemForColour, Me.ItemForReverseNotType, Me.ItemForReverseIdentifier, Me.ItemForSMachineID})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.OptionsItemText.TextToControlDistance = 40
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(626, 544)
        '
        'ItemForEscalationGroup_Parent
        '
        Me.ItemForEscalationGroup_Parent.Control = Me.EscalationGroup_ParentTextEdit
        Me.ItemForEscalationGroup_Parent.CustomizationFormText = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.Location = New System.Drawing.Point(0, 40)
        Me.ItemForEscalationGroup_Parent.Name = "ItemForEscalationGroup_Parent"
        Me.ItemForEscalationGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForEscalationGroup_Parent.Size = New System.Drawing.Size(626, 40)
        Me.ItemForEscalationGroup_Parent.Text = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForNotName
        '
        Me.ItemForNotName.Control = Me.NotNameTextEdit
        Me.ItemForNotName.CustomizationFormText = "Name"
        Me.ItemForNotName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForNotName.Name = "ItemForNotName"
        Me.ItemForNotName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNotName.Size = New System.Drawing.Size(626, 40)
        Me.ItemForNotName.Text = "Name"
        Me.ItemForNotName.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForFirstEventTime
        '
        Me.ItemForFirstEventTime.Control = Me.FirstEventTimeTimeEdit
        Me.ItemForFirstEventTime.CustomizationFormText = "First Event Time"
        Me.ItemForFirstEventTime.Location = New System.Drawing.Point(335, 280)
        Me.ItemForFirstEventTime.Name = "ItemForFirstEventTime"
        Me.ItemForFirstEventTime.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForFirstEventTime.Size = New System.Drawing.Size(291, 40)
        Me.ItemForFirstEventTime.Text = "First Event Time"
        Me.ItemForFirstEventTime.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForFirstEventTime.TextVisible = False
        '
        'ItemForCycleCount
        '
        Me.ItemForCycleCount.Control = Me.CycleCountSpinEdit
        Me.ItemForCycleCount.CustomizationFormText = "Cycle Count"
        Me.ItemForCycleCount.Location = New System.Drawing.Point(0, 360)
        Me.ItemForCycleCount.Name = "ItemForCycleCount"
        Me.ItemForCycleCount.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForCycleCount.Size = New System.Drawing.Size(626, 40)
        Me.ItemForCycleCount.Text = "Cycle Count"
        Me.ItemForCycleCount.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForCycle
        '
        Me.ItemForCycle.Control = Me.CycleLookUpEdit
        Me.ItemForCycle.CustomizationFormText = "Cycle"
        Me.ItemForCycle.Location = New System.Drawing.Point(0, 320)
        Me.ItemForCycle.Name = "ItemForCycle"
        Me.ItemForCycle.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForCycle.Size = New System.Drawing.Size(626, 40)
        Me.ItemForCycle.Text = "Cycle"
        Me.ItemForCycle.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForOneOffEvent
        '
        Me.ItemForOneOffEvent.Control = Me.OneOffEventCheckEdit
        Me.ItemForOneOffEvent.CustomizationFormText = "One Off Event"
        Me.ItemForOneOffEvent.Location = New System.Drawing.Point(0, 400)
        Me.ItemForOneOffEvent.Name = "ItemForOneOffEvent"
        Me.ItemForOneOffEvent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForOneOffEvent.Size = New System.Drawing.Size(289, 40)
        Me.ItemForOneOffEvent.Text = "One Time In Cycle"
        Me.ItemForOneOffEvent.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForZone_Parent
        '
        Me.ItemForZone_Parent.Control = Me.Zone_ParentLookUpEdit
        Me.ItemForZone_Parent.CustomizationFormText = "Zone"
        Me.ItemForZone_Parent.Location = New System.Drawing.Point(0, 120)
        Me.ItemForZone_Parent.Name = "ItemForZone_Parent"
        Me.ItemForZone_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForZone_Parent.Size = New System.Drawing.Size(626, 40)
        Me.ItemForZone_Parent.Text = "Zone"
        Me.ItemForZone_Parent.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForFirstEvent
        '
        Me.ItemForFirstEvent.Control = Me.FirstEventDateEdit
        Me.ItemForFirstEvent.CustomizationFormText = "First Event"
        Me.ItemForFirstEvent.Location = New System.Drawing.Point(0, 280)
        Me.ItemForFirstEvent.Name = "ItemForFirstEvent"
        Me.ItemForFirstEvent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForFirstEvent.Size = New System.Drawing.Size(335, 40)
        Me.ItemForFirstEvent.Text = "First Event Date and Time"
        Me.ItemForFirstEvent.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForImageName
        '
        Me.ItemForImageName.Control = Me.ImageNameLookUpEdit
        Me.ItemForImageName.CustomizationFormText = "Image"
        Me.ItemForImageName.Location = New System.Drawing.Point(0, 240)
        Me.ItemForImageName.Name = "ItemForImageName"
        Me.ItemForImageName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForImageName.Size = New System.Drawing.Size(626, 40)
        Me.ItemForImageName.Text = "Image"
        Me.ItemForImageName.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForCallDefOnClose
        '
        Me.ItemForCallDefOnClose.Control = Me.CallDefOnCloseCheckEdit
        Me.ItemForCallDefOnClose.CustomizationFormText = "Call Definition on Close"
        Me.ItemForCallDefOnClose.Location = New System.Drawing.Point(0, 200)
        Me.ItemForCallDefOnClose.Name = "ItemForCallDefOnClose"
        Me.ItemForCallDefOnClose.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForCallDefOnClose.Size = New System.Drawing.Size(626, 40)
        Me.ItemForCallDefOnClose.Text = "Call Definition on Close"
        Me.ItemForCallDefOnClose.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForNotifyGroup_Parent
        '
        Me.ItemForNotifyGroup_Parent.Control = Me.NotifyGroup_ParentTextEdit
        Me.ItemForNotifyGroup_Parent.CustomizationFormText = "Notification Group"
        Me.ItemForNotifyGroup_Parent.Location = New System.Drawing.Point(0, 80)
        Me.ItemForNotifyGroup_Parent.Name = "ItemForNotifyGroup_Parent"
        Me.ItemForNotifyGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNotifyGroup_Parent.Size = New System.Drawing.Size(626, 40)
        Me.ItemForNotifyGroup_Parent.Text = "Notification Group"
        Me.ItemForNotifyGroup_Parent.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForColour
        '
        Me.ItemForColour.Control = Me.ColourColorEdit
        Me.ItemForColour.CustomizationFormText = "Colour"
        Me.ItemForColour.Location = New System.Drawing.Point(0, 160)
        Me.ItemForColour.Name = "ItemForColour"
        Me.ItemForColour.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForColour.Size = New System.Drawing.Size(626, 40)
        Me.ItemForColour.Text = "Colour"
        Me.ItemForColour.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForReverseNotType
        '
        Me.ItemForReverseNotType.Control = Me.ReverseNotTypeLookUpEdit
        Me.ItemForReverseNotType.Location = New System.Drawing.Point(0, 440)
        Me.ItemForReverseNotType.Name = "ItemForReverseNotType"
        Me.ItemForReverseNotType.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForReverseNotType.Size = New System.Drawing.Size(626, 40)
        Me.ItemForReverseNotType.Text = "Reversing Notification Type"
        Me.ItemForReverseNotType.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForReverseIdentifier
        '
        Me.ItemForReverseIdentifier.Control = Me.ReverseIdentifierTextEdit
        Me.ItemForReverseIdentifier.Location = New System.Drawing.Point(289, 400)
        Me.ItemForReverseIdentifier.Name = "ItemForReverseIdentifier"
        Me.ItemForReverseIdentifier.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForReverseIdentifier.Size = New System.Drawing.Size(337, 40)
        Me.ItemForReverseIdentifier.Text = "Reverse Identifier"
        Me.ItemForReverseIdentifier.TextSize = New System.Drawing.Size(132, 13)
        '
        'ItemForSMachineID
        '
        Me.ItemForSMachineID.Control = Me.SMachineIDTextEdit
        Me.ItemForSMachineID.Location = New System.Drawing.Point(0, 480)
        Me.ItemForSMachineID.Name = "ItemForSMachineID"
        Me.ItemForSMachineID.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSMachineID.Size = New System.Drawing.Size(626, 64)
        Me.ItemForSMachineID.Text = "Machine ID"
        Me.ItemForSMachineID.TextSize = New System.Drawing.Size(132, 13)
        '
        'CycleDescriptionLabel1
        '
        Me.CycleDescriptionLabel1.AutoSize = True
        Me.CycleDescriptionLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CycleDescriptionLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ScheduledEventBindingSource, "CycleDescription", True))
        Me.CycleDescriptionLabel1.Location = New System.Drawing.Point(232, 630)
        Me.CycleDescriptionLabel1.Name = "CycleDescriptionLabel1"
        Me.CycleDescriptionLabel1.Size = New System.Drawing.Size(39, 13)
        Me.CycleDescriptionLabel1.TabIndex = 9
        Me.CycleDescriptionLabel1.Text = "Label1"
        '
        'EventsDescriptionLabel1
        '
        Me.EventsDescriptionLabel1.AutoSize = True
        Me.EventsDescriptionLabel1.BackColor = System.Drawing.Color.Transparent
        Me.EventsDescriptionLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ScheduledEventBindingSource, "EventsDescription", True))
        Me.EventsDescriptionLabel1.Location = New System.Drawing.Point(232, 668)
        Me.EventsDescriptionLabel1.Name = "EventsDescriptionLabel1"
        Me.EventsDescriptionLabel1.Size = New System.Drawing.Size(39, 13)
        Me.EventsDescriptionLabel1.TabIndex = 10
        Me.EventsDescriptionLabel1.Text = "Label1"
        '
        'ScheduledEvent_NFCTagBindingSource
        '
        Me.ScheduledEvent_NFCTagBindingSource.DataSource = GetType(DAL.OBJ.ScheduledEvent.NFCTag)
        '
        'NFCTagGrid
        '
        Me.NFCTagGrid.DataSource = Me.ScheduledEvent_NFCTagBindingSource
        Me.NFCTagGrid.Location = New System.Drawing.Point(748, 68)
        Me.NFCTagGrid.MainView = Me.NFCTagGridView
        Me.NFCTagGrid.MenuManager = Me.BarManager1
        Me.NFCTagGrid.Name = "NFCTagGrid"
        Me.NFCTagGrid.Size = New System.Drawing.Size(325, 488)
        Me.NFCTagGrid.TabIndex = 17
        Me.NFCTagGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.NFCTagGridView})
        '
        'NFCTagGridView
        '
        Me.NFCTagGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTagNumber})
        Me.NFCTagGridView.GridControl = Me.NFCTagGrid
        Me.NFCTagGridView.Name = "NFCTagGridView"
        Me.NFCTagGridView.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.NFCTagGridView.OptionsView.ShowGroupPanel = False
        '
        'colTagNumber
        '
        Me.colTagNumber.FieldName = "TagNumber"
        Me.colTagNumber.Name = "colTagNumber"
        Me.colTagNumber.Visible = True
        Me.colTagNumber.VisibleIndex = 0
        '
        'frmScheduledEventEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1388, 749)
        Me.Controls.Add(Me.NFCTagGrid)
        Me.Controls.Add(Me.EventsDescriptionLabel)
        Me.Controls.Add(Me.EventsDescriptionLabel1)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Me.CycleDescriptionLabel1)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmScheduledEventEdit"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "Scheduled Event Cycle"
        CType(Me.ScheduledEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.EventPeriodLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberofPeriodsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeofDayDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodStartSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayOfWeekTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CallDefOnCloseCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageNameLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstEventDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstEventDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstEventTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CycleCountSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CycleLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OneOffEventCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zone_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReverseIdentifierTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReverseNotTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SMachineIDTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEventPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPeriodStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNumberofPeriods, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeofDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDayOfWeek, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFirstEventTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCycleCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForOneOffEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZone_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFirstEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForImageName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCallDefOnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReverseNotType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReverseIdentifier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSMachineID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScheduledEvent_NFCTagBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NFCTagGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NFCTagGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ScheduledEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents EventPeriodLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents NumberofPeriodsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents NotNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ColourColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForEventPeriod As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPeriodStart As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNumberofPeriods As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeofDay As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForImageName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEscalationGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotifyGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForColour As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EscalationGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TimeofDayDateEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents NotifyGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents PeriodStartSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForDayOfWeek As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DayOfWeekTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents CallDefOnCloseCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForCallDefOnClose As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ImageNameLookUpEdit As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents PeriodDescriptionLabel1 As System.Windows.Forms.Label
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents FirstEventDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents ItemForFirstEvent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents FirstEventTimeTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents ItemForFirstEventTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CycleCountSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents CycleLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForCycleCount As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForCycle As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barEditCycle As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OneOffEventCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForOneOffEvent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EventsDescriptionLabel1 As System.Windows.Forms.Label
    Friend WithEvents CycleDescriptionLabel1 As System.Windows.Forms.Label
    Friend WithEvents EventsDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents Zone_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForZone_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReverseIdentifierTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ReverseNotTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForReverseIdentifier As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForReverseNotType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ScheduledEvent_NFCTagBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NFCTagGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents NFCTagGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colTagNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarDeleteTag As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SMachineIDTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForSMachineID As DevExpress.XtraLayout.LayoutControlItem
End Class
