<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditAnaSensor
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
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.AlertDelaySecsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.AnaSensorBindingSource = New System.Windows.Forms.BindingSource()
        Me.ReAlarmMinutesSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.BatteryLowAlarmSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.DeadZoneSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LowAlarmSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.HighAlarmSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.SensorNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MaxValueSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.MinValueSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForLowAlarm = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForHighAlarm = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMaxValue = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAlertDelaySecs = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMinValue = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSensorName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForBatteryLowAlarm = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReAlarmMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeadZone = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.AlertDelaySecsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnaSensorBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReAlarmMinutesSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BatteryLowAlarmSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeadZoneSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LowAlarmSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HighAlarmSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SensorNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxValueSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinValueSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLowAlarm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHighAlarm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMaxValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAlertDelaySecs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMinValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSensorName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForBatteryLowAlarm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReAlarmMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeadZone, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.barDelete, Me.BarExit, Me.barEdit})
        Me.BarManager1.MaxItemId = 4
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barEdit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barEdit
        '
        Me.barEdit.Caption = "Save"
        Me.barEdit.CausesValidation = True
        Me.barEdit.Id = 3
        Me.barEdit.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barEdit.Name = "barEdit"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(816, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 625)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(816, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 578)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(816, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 578)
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
        Me.DataLayoutControl1.Controls.Add(Me.AlertDelaySecsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReAlarmMinutesSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.BatteryLowAlarmSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DeadZoneSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LowAlarmSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.HighAlarmSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SensorNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MaxValueSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MinValueSpinEdit)
        Me.DataLayoutControl1.DataSource = Me.AnaSensorBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(54, 76)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(643, 500)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'AlertDelaySecsSpinEdit
        '
        Me.AlertDelaySecsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "AlertDelaySecs", True))
        Me.AlertDelaySecsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.AlertDelaySecsSpinEdit.Location = New System.Drawing.Point(116, 425)
        Me.AlertDelaySecsSpinEdit.MenuManager = Me.BarManager1
        Me.AlertDelaySecsSpinEdit.Name = "AlertDelaySecsSpinEdit"
        Me.AlertDelaySecsSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.AlertDelaySecsSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AlertDelaySecsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AlertDelaySecsSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.AlertDelaySecsSpinEdit.Properties.Mask.EditMask = "N0"
        Me.AlertDelaySecsSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.AlertDelaySecsSpinEdit.Size = New System.Drawing.Size(502, 20)
        Me.AlertDelaySecsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.AlertDelaySecsSpinEdit.TabIndex = 4
        '
        'AnaSensorBindingSource
        '
        Me.AnaSensorBindingSource.DataSource = GetType(DAL.OBJ.AnaSensor)
        '
        'ReAlarmMinutesSpinEdit
        '
        Me.ReAlarmMinutesSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "ReAlarmMinutes", True))
        Me.ReAlarmMinutesSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ReAlarmMinutesSpinEdit.Location = New System.Drawing.Point(116, 375)
        Me.ReAlarmMinutesSpinEdit.MenuManager = Me.BarManager1
        Me.ReAlarmMinutesSpinEdit.Name = "ReAlarmMinutesSpinEdit"
        Me.ReAlarmMinutesSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.ReAlarmMinutesSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ReAlarmMinutesSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReAlarmMinutesSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.ReAlarmMinutesSpinEdit.Properties.Mask.EditMask = "N0"
        Me.ReAlarmMinutesSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.ReAlarmMinutesSpinEdit.Size = New System.Drawing.Size(502, 20)
        Me.ReAlarmMinutesSpinEdit.StyleController = Me.DataLayoutControl1
        Me.ReAlarmMinutesSpinEdit.TabIndex = 5
        '
        'BatteryLowAlarmSpinEdit
        '
        Me.BatteryLowAlarmSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "BatteryLowAlarm", True))
        Me.BatteryLowAlarmSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BatteryLowAlarmSpinEdit.Location = New System.Drawing.Point(116, 325)
        Me.BatteryLowAlarmSpinEdit.MenuManager = Me.BarManager1
        Me.BatteryLowAlarmSpinEdit.Name = "BatteryLowAlarmSpinEdit"
        Me.BatteryLowAlarmSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.BatteryLowAlarmSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.BatteryLowAlarmSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.BatteryLowAlarmSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.BatteryLowAlarmSpinEdit.Properties.Mask.EditMask = "F"
        Me.BatteryLowAlarmSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.BatteryLowAlarmSpinEdit.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.BatteryLowAlarmSpinEdit.Properties.MinValue = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.BatteryLowAlarmSpinEdit.Size = New System.Drawing.Size(502, 20)
        Me.BatteryLowAlarmSpinEdit.StyleController = Me.DataLayoutControl1
        Me.BatteryLowAlarmSpinEdit.TabIndex = 6
        '
        'DeadZoneSpinEdit
        '
        Me.DeadZoneSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "DeadZone", True))
        Me.DeadZoneSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DeadZoneSpinEdit.Location = New System.Drawing.Point(116, 275)
        Me.DeadZoneSpinEdit.MenuManager = Me.BarManager1
        Me.DeadZoneSpinEdit.Name = "DeadZoneSpinEdit"
        Me.DeadZoneSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.DeadZoneSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.DeadZoneSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DeadZoneSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.DeadZoneSpinEdit.Properties.Mask.EditMask = "F"
        Me.DeadZoneSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DeadZoneSpinEdit.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.DeadZoneSpinEdit.Properties.MinValue = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.DeadZoneSpinEdit.Size = New System.Drawing.Size(502, 20)
        Me.DeadZoneSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DeadZoneSpinEdit.TabIndex = 7
        '
        'LowAlarmSpinEdit
        '
        Me.LowAlarmSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "LowAlarm", True))
        Me.LowAlarmSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.LowAlarmSpinEdit.Location = New System.Drawing.Point(116, 75)
        Me.LowAlarmSpinEdit.MenuManager = Me.BarManager1
        Me.LowAlarmSpinEdit.Name = "LowAlarmSpinEdit"
        Me.LowAlarmSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.LowAlarmSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LowAlarmSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LowAlarmSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.LowAlarmSpinEdit.Properties.Mask.EditMask = "F"
        Me.LowAlarmSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.LowAlarmSpinEdit.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.LowAlarmSpinEdit.Properties.MinValue = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.LowAlarmSpinEdit.Size = New System.Drawing.Size(502, 20)
        Me.LowAlarmSpinEdit.StyleController = Me.DataLayoutControl1
        Me.LowAlarmSpinEdit.TabIndex = 8
        '
        'HighAlarmSpinEdit
        '
        Me.HighAlarmSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "HighAlarm", True))
        Me.HighAlarmSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.HighAlarmSpinEdit.Location = New System.Drawing.Point(116, 125)
        Me.HighAlarmSpinEdit.MenuManager = Me.BarManager1
        Me.HighAlarmSpinEdit.Name = "HighAlarmSpinEdit"
        Me.HighAlarmSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.HighAlarmSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.HighAlarmSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.HighAlarmSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.HighAlarmSpinEdit.Properties.Mask.EditMask = "F"
        Me.HighAlarmSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.HighAlarmSpinEdit.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.HighAlarmSpinEdit.Properties.MinValue = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.HighAlarmSpinEdit.Size = New System.Drawing.Size(502, 20)
        Me.HighAlarmSpinEdit.StyleController = Me.DataLayoutControl1
        Me.HighAlarmSpinEdit.TabIndex = 9
        '
        'SensorNameTextEdit
        '
        Me.SensorNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "SensorName", True))
        Me.SensorNameTextEdit.Location = New System.Drawing.Point(116, 25)
        Me.SensorNameTextEdit.MenuManager = Me.BarManager1
        Me.SensorNameTextEdit.Name = "SensorNameTextEdit"
        Me.SensorNameTextEdit.Size = New System.Drawing.Size(502, 20)
        Me.SensorNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.SensorNameTextEdit.TabIndex = 10
        '
        'MaxValueSpinEdit
        '
        Me.MaxValueSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "MaxValue", True))
        Me.MaxValueSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MaxValueSpinEdit.Location = New System.Drawing.Point(116, 225)
        Me.MaxValueSpinEdit.MenuManager = Me.BarManager1
        Me.MaxValueSpinEdit.Name = "MaxValueSpinEdit"
        Me.MaxValueSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MaxValueSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MaxValueSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MaxValueSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.MaxValueSpinEdit.Properties.Mask.EditMask = "F"
        Me.MaxValueSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MaxValueSpinEdit.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.MaxValueSpinEdit.Properties.MinValue = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.MaxValueSpinEdit.Size = New System.Drawing.Size(502, 20)
        Me.MaxValueSpinEdit.StyleController = Me.DataLayoutControl1
        Me.MaxValueSpinEdit.TabIndex = 11
        '
        'MinValueSpinEdit
        '
        Me.MinValueSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AnaSensorBindingSource, "MinValue", True))
        Me.MinValueSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MinValueSpinEdit.Location = New System.Drawing.Point(116, 175)
        Me.MinValueSpinEdit.MenuManager = Me.BarManager1
        Me.MinValueSpinEdit.Name = "MinValueSpinEdit"
        Me.MinValueSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MinValueSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.MinValueSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MinValueSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.MinValueSpinEdit.Properties.Mask.EditMask = "F"
        Me.MinValueSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.MinValueSpinEdit.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.MinValueSpinEdit.Properties.MinValue = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.MinValueSpinEdit.Size = New System.Drawing.Size(502, 20)
        Me.MinValueSpinEdit.StyleController = Me.DataLayoutControl1
        Me.MinValueSpinEdit.TabIndex = 12
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(643, 500)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForLowAlarm, Me.ItemForHighAlarm, Me.ItemForMaxValue, Me.ItemForAlertDelaySecs, Me.ItemForMinValue, Me.ItemForSensorName, Me.ItemForBatteryLowAlarm, Me.ItemForReAlarmMinutes, Me.ItemForDeadZone})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(623, 480)
        '
        'ItemForLowAlarm
        '
        Me.ItemForLowAlarm.Control = Me.LowAlarmSpinEdit
        Me.ItemForLowAlarm.Location = New System.Drawing.Point(0, 50)
        Me.ItemForLowAlarm.Name = "ItemForLowAlarm"
        Me.ItemForLowAlarm.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForLowAlarm.Size = New System.Drawing.Size(623, 50)
        Me.ItemForLowAlarm.Text = "Low Alarm"
        Me.ItemForLowAlarm.TextSize = New System.Drawing.Size(88, 13)
        '
        'ItemForHighAlarm
        '
        Me.ItemForHighAlarm.Control = Me.HighAlarmSpinEdit
        Me.ItemForHighAlarm.Location = New System.Drawing.Point(0, 100)
        Me.ItemForHighAlarm.Name = "ItemForHighAlarm"
        Me.ItemForHighAlarm.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForHighAlarm.Size = New System.Drawing.Size(623, 50)
        Me.ItemForHighAlarm.Text = "High Alarm"
        Me.ItemForHighAlarm.TextSize = New System.Drawing.Size(88, 13)
        '
        'ItemForMaxValue
        '
        Me.ItemForMaxValue.Control = Me.MaxValueSpinEdit
        Me.ItemForMaxValue.Location = New System.Drawing.Point(0, 200)
        Me.ItemForMaxValue.Name = "ItemForMaxValue"
        Me.ItemForMaxValue.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMaxValue.Size = New System.Drawing.Size(623, 50)
        Me.ItemForMaxValue.Text = "Max Value"
        Me.ItemForMaxValue.TextSize = New System.Drawing.Size(88, 13)
        '
        'ItemForAlertDelaySecs
        '
        Me.ItemForAlertDelaySecs.Control = Me.AlertDelaySecsSpinEdit
        Me.ItemForAlertDelaySecs.Location = New System.Drawing.Point(0, 400)
        Me.ItemForAlertDelaySecs.Name = "ItemForAlertDelaySecs"
        Me.ItemForAlertDelaySecs.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForAlertDelaySecs.Size = New System.Drawing.Size(623, 80)
        Me.ItemForAlertDelaySecs.Text = "Alert Delay Secs"
        Me.ItemForAlertDelaySecs.TextSize = New System.Drawing.Size(88, 13)
        '
        'ItemForMinValue
        '
        Me.ItemForMinValue.Control = Me.MinValueSpinEdit
        Me.ItemForMinValue.Location = New System.Drawing.Point(0, 150)
        Me.ItemForMinValue.Name = "ItemForMinValue"
        Me.ItemForMinValue.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMinValue.Size = New System.Drawing.Size(623, 50)
        Me.ItemForMinValue.Text = "Min Value"
        Me.ItemForMinValue.TextSize = New System.Drawing.Size(88, 13)
        '
        'ItemForSensorName
        '
        Me.ItemForSensorName.Control = Me.SensorNameTextEdit
        Me.ItemForSensorName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForSensorName.Name = "ItemForSensorName"
        Me.ItemForSensorName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSensorName.Size = New System.Drawing.Size(623, 50)
        Me.ItemForSensorName.Text = "Sensor Name"
        Me.ItemForSensorName.TextSize = New System.Drawing.Size(88, 13)
        '
        'ItemForBatteryLowAlarm
        '
        Me.ItemForBatteryLowAlarm.Control = Me.BatteryLowAlarmSpinEdit
        Me.ItemForBatteryLowAlarm.Location = New System.Drawing.Point(0, 300)
        Me.ItemForBatteryLowAlarm.Name = "ItemForBatteryLowAlarm"
        Me.ItemForBatteryLowAlarm.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForBatteryLowAlarm.Size = New System.Drawing.Size(623, 50)
        Me.ItemForBatteryLowAlarm.Text = "Battery Low Alarm"
        Me.ItemForBatteryLowAlarm.TextSize = New System.Drawing.Size(88, 13)
        '
        'ItemForReAlarmMinutes
        '
        Me.ItemForReAlarmMinutes.Control = Me.ReAlarmMinutesSpinEdit
        Me.ItemForReAlarmMinutes.Location = New System.Drawing.Point(0, 350)
        Me.ItemForReAlarmMinutes.Name = "ItemForReAlarmMinutes"
        Me.ItemForReAlarmMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReAlarmMinutes.Size = New System.Drawing.Size(623, 50)
        Me.ItemForReAlarmMinutes.Text = "Re Alarm Minutes"
        Me.ItemForReAlarmMinutes.TextSize = New System.Drawing.Size(88, 13)
        '
        'ItemForDeadZone
        '
        Me.ItemForDeadZone.Control = Me.DeadZoneSpinEdit
        Me.ItemForDeadZone.Location = New System.Drawing.Point(0, 250)
        Me.ItemForDeadZone.Name = "ItemForDeadZone"
        Me.ItemForDeadZone.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDeadZone.Size = New System.Drawing.Size(623, 50)
        Me.ItemForDeadZone.Text = "Deadband"
        Me.ItemForDeadZone.TextSize = New System.Drawing.Size(88, 13)
        '
        'frmEditAnaSensor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(816, 625)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmEditAnaSensor"
        Me.Text = "Edit Count Me Event"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.AlertDelaySecsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnaSensorBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReAlarmMinutesSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BatteryLowAlarmSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeadZoneSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LowAlarmSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HighAlarmSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SensorNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxValueSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinValueSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLowAlarm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHighAlarm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMaxValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAlertDelaySecs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMinValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSensorName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForBatteryLowAlarm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReAlarmMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeadZone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents AnaSensorBindingSource As BindingSource
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents AlertDelaySecsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ReAlarmMinutesSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents BatteryLowAlarmSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents DeadZoneSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LowAlarmSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents HighAlarmSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SensorNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MaxValueSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForAlertDelaySecs As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForReAlarmMinutes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForBatteryLowAlarm As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDeadZone As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLowAlarm As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForHighAlarm As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSensorName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMaxValue As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MinValueSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForMinValue As DevExpress.XtraLayout.LayoutControlItem
End Class
