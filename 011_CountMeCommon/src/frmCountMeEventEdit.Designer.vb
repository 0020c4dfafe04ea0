<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCountMeEventEdit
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
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.UseCMShiftTimesCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.CMENotificationBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.EndTimeDateEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.StartTimeDateEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.NotifyGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.EscalationGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.FrequencyMinutesTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ZonePKsTextEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForEscalationGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUseCMShiftTimes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZonePKs = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFrequencyMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForStartTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEndTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbMsgScipt = New System.Windows.Forms.TextBox()
        Me.ToolboxItem1 = New DevExpress.XtraToolbox.ToolboxItem()
        Me.ToolboxItem2 = New DevExpress.XtraToolbox.ToolboxItem()
        Me.ToolboxItem3 = New DevExpress.XtraToolbox.ToolboxItem()
        Me.ToolboxItem4 = New DevExpress.XtraToolbox.ToolboxItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbizoneName = New System.Windows.Forms.ToolStripButton()
        Me.tbiCount = New System.Windows.Forms.ToolStripButton()
        Me.tbiCrititcal = New System.Windows.Forms.ToolStripButton()
        Me.tbiAbovebelow = New System.Windows.Forms.ToolStripButton()
        Me.tbiwarning = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tbmessageCritical = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.UseCMShiftTimesCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CMENotificationBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndTimeDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTimeDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FrequencyMinutesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZonePKsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUseCMShiftTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZonePKs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFrequencyMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.barDelete, Me.BarExit, Me.barSave})
        Me.BarManager1.MaxItemId = 4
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
        Me.barSave.Id = 3
        Me.barSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barSave.Name = "barSave"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(861, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 742)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(861, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 695)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(861, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 695)
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Notification"
        Me.BarAdd.Id = 0
        Me.BarAdd.ImageOptions.Image = My.Resources.Resources.Plus
        Me.BarAdd.Name = "BarAdd"
        '
        'barDelete
        '
        Me.barDelete.Caption = "Delete Notification"
        Me.barDelete.Id = 1
        Me.barDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
        Me.barDelete.Name = "barDelete"
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.UseCMShiftTimesCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EndTimeDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.StartTimeDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EscalationGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FrequencyMinutesTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZonePKsTextEdit)
        Me.DataLayoutControl1.DataSource = Me.CMENotificationBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(55, 53)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(739, 223)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'UseCMShiftTimesCheckEdit
        '
        Me.UseCMShiftTimesCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "UseCMShiftTimes", True))
        Me.UseCMShiftTimesCheckEdit.Location = New System.Drawing.Point(114, 180)
        Me.UseCMShiftTimesCheckEdit.MenuManager = Me.BarManager1
        Me.UseCMShiftTimesCheckEdit.Name = "UseCMShiftTimesCheckEdit"
        Me.UseCMShiftTimesCheckEdit.Properties.Caption = ""
        Me.UseCMShiftTimesCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.UseCMShiftTimesCheckEdit.Size = New System.Drawing.Size(245, 19)
        Me.UseCMShiftTimesCheckEdit.StyleController = Me.DataLayoutControl1
        Me.UseCMShiftTimesCheckEdit.TabIndex = 7
        '
        'CMENotificationBindingSource
        '
        Me.CMENotificationBindingSource.DataSource = GetType(DAL.OBJ.CMENotification)
        '
        'NotNameTextEdit
        '
        Me.NotNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "NotName", True))
        Me.NotNameTextEdit.Location = New System.Drawing.Point(114, 20)
        Me.NotNameTextEdit.MenuManager = Me.BarManager1
        Me.NotNameTextEdit.Name = "NotNameTextEdit"
        Me.NotNameTextEdit.Size = New System.Drawing.Size(605, 20)
        Me.NotNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotNameTextEdit.TabIndex = 0
        '
        'EndTimeDateEdit
        '
        Me.EndTimeDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "EndTime", True))
        Me.EndTimeDateEdit.EditValue = Nothing
        Me.EndTimeDateEdit.Location = New System.Drawing.Point(473, 140)
        Me.EndTimeDateEdit.MenuManager = Me.BarManager1
        Me.EndTimeDateEdit.Name = "EndTimeDateEdit"
        Me.EndTimeDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndTimeDateEdit.Properties.DisplayFormat.FormatString = "t"
        Me.EndTimeDateEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.EndTimeDateEdit.Properties.EditFormat.FormatString = "t"
        Me.EndTimeDateEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.EndTimeDateEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.EndTimeDateEdit.Properties.Mask.EditMask = "t"
        Me.EndTimeDateEdit.Size = New System.Drawing.Size(246, 20)
        Me.EndTimeDateEdit.StyleController = Me.DataLayoutControl1
        Me.EndTimeDateEdit.TabIndex = 6
        '
        'StartTimeDateEdit
        '
        Me.StartTimeDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "StartTime", True))
        Me.StartTimeDateEdit.EditValue = Nothing
        Me.StartTimeDateEdit.Location = New System.Drawing.Point(114, 140)
        Me.StartTimeDateEdit.MenuManager = Me.BarManager1
        Me.StartTimeDateEdit.Name = "StartTimeDateEdit"
        Me.StartTimeDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartTimeDateEdit.Properties.DisplayFormat.FormatString = "t"
        Me.StartTimeDateEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.StartTimeDateEdit.Properties.EditFormat.FormatString = "t"
        Me.StartTimeDateEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.StartTimeDateEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.StartTimeDateEdit.Properties.Mask.EditMask = "t"
        Me.StartTimeDateEdit.Size = New System.Drawing.Size(245, 20)
        Me.StartTimeDateEdit.StyleController = Me.DataLayoutControl1
        Me.StartTimeDateEdit.TabIndex = 5
        '
        'NotifyGroup_ParentTextEdit
        '
        Me.NotifyGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "NotifyGroup_Parent", True))
        Me.NotifyGroup_ParentTextEdit.Location = New System.Drawing.Point(114, 60)
        Me.NotifyGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.NotifyGroup_ParentTextEdit.Name = "NotifyGroup_ParentTextEdit"
        Me.NotifyGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyGroup_ParentTextEdit.Properties.NullText = ""
        Me.NotifyGroup_ParentTextEdit.Size = New System.Drawing.Size(245, 20)
        Me.NotifyGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyGroup_ParentTextEdit.TabIndex = 2
        '
        'EscalationGroup_ParentTextEdit
        '
        Me.EscalationGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "EscalationGroup_Parent", True))
        Me.EscalationGroup_ParentTextEdit.Location = New System.Drawing.Point(114, 100)
        Me.EscalationGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.EscalationGroup_ParentTextEdit.Name = "EscalationGroup_ParentTextEdit"
        Me.EscalationGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EscalationGroup_ParentTextEdit.Properties.NullText = ""
        Me.EscalationGroup_ParentTextEdit.Size = New System.Drawing.Size(605, 20)
        Me.EscalationGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.EscalationGroup_ParentTextEdit.TabIndex = 4
        '
        'FrequencyMinutesTextEdit
        '
        Me.FrequencyMinutesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "FrequencyMinutes", True))
        Me.FrequencyMinutesTextEdit.EditValue = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.FrequencyMinutesTextEdit.Location = New System.Drawing.Point(473, 180)
        Me.FrequencyMinutesTextEdit.MenuManager = Me.BarManager1
        Me.FrequencyMinutesTextEdit.Name = "FrequencyMinutesTextEdit"
        Me.FrequencyMinutesTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.FrequencyMinutesTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.FrequencyMinutesTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FrequencyMinutesTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.FrequencyMinutesTextEdit.Properties.Mask.EditMask = "N0"
        Me.FrequencyMinutesTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.FrequencyMinutesTextEdit.Properties.MaxValue = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.FrequencyMinutesTextEdit.Size = New System.Drawing.Size(246, 20)
        Me.FrequencyMinutesTextEdit.StyleController = Me.DataLayoutControl1
        Me.FrequencyMinutesTextEdit.TabIndex = 8
        '
        'ZonePKsTextEdit
        '
        Me.ZonePKsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "ZonePKs", True))
        Me.ZonePKsTextEdit.Location = New System.Drawing.Point(473, 60)
        Me.ZonePKsTextEdit.MenuManager = Me.BarManager1
        Me.ZonePKsTextEdit.Name = "ZonePKsTextEdit"
        Me.ZonePKsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ZonePKsTextEdit.Properties.DataSource = Me.ZoneBindingSource
        Me.ZonePKsTextEdit.Properties.DisplayMember = "ZoneName"
        Me.ZonePKsTextEdit.Properties.ValueMember = "PrimaryKey"
        Me.ZonePKsTextEdit.Size = New System.Drawing.Size(246, 20)
        Me.ZonePKsTextEdit.StyleController = Me.DataLayoutControl1
        Me.ZonePKsTextEdit.TabIndex = 3
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(739, 223)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForEscalationGroup_Parent, Me.ItemForNotName, Me.ItemForNotifyGroup_Parent, Me.ItemForUseCMShiftTimes, Me.ItemForZonePKs, Me.ItemForFrequencyMinutes, Me.ItemForStartTime, Me.ItemForEndTime})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(719, 203)
        '
        'ItemForEscalationGroup_Parent
        '
        Me.ItemForEscalationGroup_Parent.Control = Me.EscalationGroup_ParentTextEdit
        Me.ItemForEscalationGroup_Parent.Location = New System.Drawing.Point(0, 80)
        Me.ItemForEscalationGroup_Parent.Name = "ItemForEscalationGroup_Parent"
        Me.ItemForEscalationGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForEscalationGroup_Parent.Size = New System.Drawing.Size(719, 40)
        Me.ItemForEscalationGroup_Parent.Text = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForNotName
        '
        Me.ItemForNotName.Control = Me.NotNameTextEdit
        Me.ItemForNotName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForNotName.Name = "ItemForNotName"
        Me.ItemForNotName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNotName.Size = New System.Drawing.Size(719, 40)
        Me.ItemForNotName.Text = "Name"
        Me.ItemForNotName.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForNotifyGroup_Parent
        '
        Me.ItemForNotifyGroup_Parent.Control = Me.NotifyGroup_ParentTextEdit
        Me.ItemForNotifyGroup_Parent.Location = New System.Drawing.Point(0, 40)
        Me.ItemForNotifyGroup_Parent.Name = "ItemForNotifyGroup_Parent"
        Me.ItemForNotifyGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNotifyGroup_Parent.Size = New System.Drawing.Size(359, 40)
        Me.ItemForNotifyGroup_Parent.Text = "Notify Group"
        Me.ItemForNotifyGroup_Parent.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForUseCMShiftTimes
        '
        Me.ItemForUseCMShiftTimes.Control = Me.UseCMShiftTimesCheckEdit
        Me.ItemForUseCMShiftTimes.Location = New System.Drawing.Point(0, 160)
        Me.ItemForUseCMShiftTimes.Name = "ItemForUseCMShiftTimes"
        Me.ItemForUseCMShiftTimes.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForUseCMShiftTimes.Size = New System.Drawing.Size(359, 43)
        Me.ItemForUseCMShiftTimes.Text = "Use CM Shift Times"
        Me.ItemForUseCMShiftTimes.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForZonePKs
        '
        Me.ItemForZonePKs.Control = Me.ZonePKsTextEdit
        Me.ItemForZonePKs.Location = New System.Drawing.Point(359, 40)
        Me.ItemForZonePKs.Name = "ItemForZonePKs"
        Me.ItemForZonePKs.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForZonePKs.Size = New System.Drawing.Size(360, 40)
        Me.ItemForZonePKs.Text = "Zones"
        Me.ItemForZonePKs.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForFrequencyMinutes
        '
        Me.ItemForFrequencyMinutes.Control = Me.FrequencyMinutesTextEdit
        Me.ItemForFrequencyMinutes.Location = New System.Drawing.Point(359, 160)
        Me.ItemForFrequencyMinutes.Name = "ItemForFrequencyMinutes"
        Me.ItemForFrequencyMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForFrequencyMinutes.Size = New System.Drawing.Size(360, 43)
        Me.ItemForFrequencyMinutes.Text = "Frequency Minutes"
        Me.ItemForFrequencyMinutes.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForStartTime
        '
        Me.ItemForStartTime.Control = Me.StartTimeDateEdit
        Me.ItemForStartTime.Location = New System.Drawing.Point(0, 120)
        Me.ItemForStartTime.Name = "ItemForStartTime"
        Me.ItemForStartTime.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForStartTime.Size = New System.Drawing.Size(359, 40)
        Me.ItemForStartTime.Text = "Start Time"
        Me.ItemForStartTime.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForEndTime
        '
        Me.ItemForEndTime.Control = Me.EndTimeDateEdit
        Me.ItemForEndTime.Location = New System.Drawing.Point(359, 120)
        Me.ItemForEndTime.Name = "ItemForEndTime"
        Me.ItemForEndTime.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForEndTime.Size = New System.Drawing.Size(360, 40)
        Me.ItemForEndTime.Text = "End Time"
        Me.ItemForEndTime.TextSize = New System.Drawing.Size(91, 13)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(327, 279)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Message"
        '
        'tbMsgScipt
        '
        Me.tbMsgScipt.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CMENotificationBindingSource, "MsgScript", True))
        Me.tbMsgScipt.Location = New System.Drawing.Point(330, 309)
        Me.tbMsgScipt.Multiline = True
        Me.tbMsgScipt.Name = "tbMsgScipt"
        Me.tbMsgScipt.Size = New System.Drawing.Size(464, 186)
        Me.tbMsgScipt.TabIndex = 10
        '
        'ToolboxItem1
        '
        Me.ToolboxItem1.BeginGroupCaption = Nothing
        Me.ToolboxItem1.Caption = "ToolboxItem"
        Me.ToolboxItem1.Image = My.Resources.Resources._32_Alarm
        Me.ToolboxItem1.Name = "ToolboxItem1"
        '
        'ToolboxItem2
        '
        Me.ToolboxItem2.BeginGroupCaption = Nothing
        Me.ToolboxItem2.Caption = "ToolboxItem"
        Me.ToolboxItem2.Image = My.Resources.Resources._32_Document_Purple
        Me.ToolboxItem2.Name = "ToolboxItem2"
        '
        'ToolboxItem3
        '
        Me.ToolboxItem3.BeginGroupCaption = Nothing
        Me.ToolboxItem3.Caption = "ToolboxItem"
        Me.ToolboxItem3.Image = My.Resources.Resources._32_Write_Letter
        Me.ToolboxItem3.Name = "ToolboxItem3"
        '
        'ToolboxItem4
        '
        Me.ToolboxItem4.BeginGroupCaption = Nothing
        Me.ToolboxItem4.Caption = "ToolboxItem"
        Me.ToolboxItem4.Image = My.Resources.Resources._32_Forward
        Me.ToolboxItem4.Name = "ToolboxItem4"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripSeparator1, Me.tbizoneName, Me.tbiCount, Me.tbiCrititcal, Me.tbiAbovebelow, Me.tbiwarning})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(195, 398)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 13
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(192, 15)
        Me.ToolStripLabel1.Text = "Configure Message"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(192, 6)
        '
        'tbizoneName
        '
        Me.tbizoneName.Image = My.Resources.Resources._32_Alarm
        Me.tbizoneName.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbizoneName.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbizoneName.Name = "tbizoneName"
        Me.tbizoneName.Size = New System.Drawing.Size(192, 36)
        Me.tbizoneName.Text = "Zone Name"
        '
        'tbiCount
        '
        Me.tbiCount.Image = My.Resources.Resources._32_Books
        Me.tbiCount.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbiCount.Name = "tbiCount"
        Me.tbiCount.Size = New System.Drawing.Size(192, 36)
        Me.tbiCount.Text = "Current Count"
        '
        'tbiCrititcal
        '
        Me.tbiCrititcal.Image = My.Resources.Resources._32_Document_Purple
        Me.tbiCrititcal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbiCrititcal.Name = "tbiCrititcal"
        Me.tbiCrititcal.Size = New System.Drawing.Size(192, 36)
        Me.tbiCrititcal.Text = "Critical Level"
        '
        'tbiAbovebelow
        '
        Me.tbiAbovebelow.Image = My.Resources.Resources._32_Forward
        Me.tbiAbovebelow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbiAbovebelow.Name = "tbiAbovebelow"
        Me.tbiAbovebelow.Size = New System.Drawing.Size(192, 36)
        Me.tbiAbovebelow.Text = "Count above / below Critical"
        '
        'tbiwarning
        '
        Me.tbiwarning.Image = My.Resources.Resources._32_Pen
        Me.tbiwarning.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbiwarning.Name = "tbiwarning"
        Me.tbiwarning.Size = New System.Drawing.Size(192, 36)
        Me.tbiwarning.Text = "Warning Level"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Location = New System.Drawing.Point(74, 309)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(197, 398)
        Me.Panel1.TabIndex = 14
        '
        'tbmessageCritical
        '
        Me.tbmessageCritical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CMENotificationBindingSource, "MsgCritical", True))
        Me.tbmessageCritical.Location = New System.Drawing.Point(330, 521)
        Me.tbmessageCritical.Multiline = True
        Me.tbmessageCritical.Name = "tbmessageCritical"
        Me.tbmessageCritical.Size = New System.Drawing.Size(464, 186)
        Me.tbmessageCritical.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(327, 498)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Message Critical"
        '
        'frmCountMeEventEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(861, 742)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbmessageCritical)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbMsgScipt)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmCountMeEventEdit"
        Me.Text = "Edit Count Me Event"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.UseCMShiftTimesCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CMENotificationBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndTimeDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTimeDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FrequencyMinutesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZonePKsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUseCMShiftTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZonePKs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFrequencyMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents CMENotificationBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents UseCMShiftTimesCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents NotNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForUseCMShiftTimes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEscalationGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForStartTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEndTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotifyGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EndTimeDateEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents StartTimeDateEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents NotifyGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents EscalationGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForFrequencyMinutes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents FrequencyMinutesTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ZonePKsTextEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ItemForZonePKs As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbMsgScipt As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbizoneName As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbiCount As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbiCrititcal As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbiAbovebelow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbiwarning As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolboxItem1 As DevExpress.XtraToolbox.ToolboxItem
    Friend WithEvents ToolboxItem2 As DevExpress.XtraToolbox.ToolboxItem
    Friend WithEvents ToolboxItem3 As DevExpress.XtraToolbox.ToolboxItem
    Friend WithEvents ToolboxItem4 As DevExpress.XtraToolbox.ToolboxItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbmessageCritical As System.Windows.Forms.TextBox
End Class
