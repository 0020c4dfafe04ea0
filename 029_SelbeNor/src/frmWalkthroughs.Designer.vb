<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWalkthroughs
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barAddItem = New DevExpress.XtraBars.BarButtonItem()
        Me.barDeleteItem = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.barWalkName = New DevExpress.XtraBars.BarStaticItem()
        Me.barAddStep = New DevExpress.XtraBars.BarButtonItem()
        Me.barDeleteStep = New DevExpress.XtraBars.BarButtonItem()
        Me.barMoveUp = New DevExpress.XtraBars.BarButtonItem()
        Me.barMoveDown = New DevExpress.XtraBars.BarButtonItem()
        Me.barCheckConfig = New DevExpress.XtraBars.BarButtonItem()
        Me.barMakeStrict = New DevExpress.XtraBars.BarButtonItem()
        Me.barStartNow = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl2 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.WalkthroughBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvWalkthroughs = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colWalkName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZone_Parent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reZone = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colNotifyEvent_Parent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reEvent = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colStartTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reTime = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.colDaysOfWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStartTimes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reDays = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.colIsActive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastRunDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.WalkthroughStepBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvSteps = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStepNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStepName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLocation = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reLocation = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colSMachineID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTagId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStepEvent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reStepEvent = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colTimeoutMinutes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reSpinTimeout = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.colCommentRequirement = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.reComment = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WalkthroughBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvWalkthroughs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reZone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WalkthroughStepBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSteps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reStepEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reSpinTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reComment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl2)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barAddItem, Me.barDeleteItem, Me.barExit, Me.barWalkName, Me.barAddStep, Me.barDeleteStep, Me.barMoveUp, Me.barMoveDown, Me.barCheckConfig, Me.barMakeStrict, Me.barStartNow})
        Me.BarManager1.MaxItemId = 20
        '
        'Bar1
        '
        Me.Bar1.BarName = "Walkthroughs"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAddItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDeleteItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.RotateWhenVertical = False
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        Me.Bar1.Text = "Walkthroughs"
        '
        'barAddItem
        '
        Me.barAddItem.Caption = "Add "
        Me.barAddItem.Id = 1
        Me.barAddItem.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.barAddItem.Name = "barAdd"
        '
        'barDeleteItem
        '
        Me.barDeleteItem.Caption = "Delete "
        Me.barDeleteItem.Id = 2
        Me.barDeleteItem.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.barDeleteItem.Name = "barDelete"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 3
        Me.barExit.Name = "barExit"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.StandaloneBarDockControl1.Appearance.Options.UseBackColor = True
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(360, 40)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Steps"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barWalkName), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAddStep, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDeleteStep, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barMoveUp, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barMoveDown, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barCheckConfig, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barMakeStrict, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barStartNow, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawBorder = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.RotateWhenVertical = False
        Me.Bar2.StandaloneBarDockControl = Me.StandaloneBarDockControl2
        Me.Bar2.Text = "Steps"
        '
        'barWalkName
        '
        Me.barWalkName.Caption = ""
        Me.barWalkName.Id = 4
        Me.barWalkName.Name = "barWalkName"
        '
        'barAddStep
        '
        Me.barAddStep.Caption = "Add Step"
        Me.barAddStep.Id = 5
        Me.barAddStep.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.barAddStep.Name = "barAddStep"
        '
        'barDeleteStep
        '
        Me.barDeleteStep.Caption = "Delete Step"
        Me.barDeleteStep.Id = 6
        Me.barDeleteStep.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.barDeleteStep.Name = "barDeleteStep"
        '
        'barMoveUp
        '
        Me.barMoveUp.Caption = "Move Up"
        Me.barMoveUp.Id = 7
        Me.barMoveUp.Name = "barMoveUp"
        '
        'barMoveDown
        '
        Me.barMoveDown.Caption = "Move Down"
        Me.barMoveDown.Id = 8
        Me.barMoveDown.Name = "barMoveDown"
        '
        'barCheckConfig
        '
        Me.barCheckConfig.Caption = "Check Configuration"
        Me.barCheckConfig.Id = 9
        Me.barCheckConfig.Name = "barCheckConfig"
        '
        'barMakeStrict
        '
        Me.barMakeStrict.Caption = "Lock Locations to This Walkthrough"
        Me.barMakeStrict.Id = 10
        Me.barMakeStrict.Name = "barMakeStrict"
        '
        'barStartNow
        '
        Me.barStartNow.Caption = "Start Now (test)"
        Me.barStartNow.Id = 11
        Me.barStartNow.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.barStartNow.Name = "barStartNow"
        '
        'StandaloneBarDockControl2
        '
        Me.StandaloneBarDockControl2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.StandaloneBarDockControl2.Appearance.Options.UseBackColor = True
        Me.StandaloneBarDockControl2.CausesValidation = False
        Me.StandaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StandaloneBarDockControl2.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl2.Manager = Me.BarManager1
        Me.StandaloneBarDockControl2.Margin = New System.Windows.Forms.Padding(0)
        Me.StandaloneBarDockControl2.Name = "StandaloneBarDockControl2"
        Me.StandaloneBarDockControl2.Size = New System.Drawing.Size(880, 40)
        Me.StandaloneBarDockControl2.Text = "StandaloneBarDockControl2"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1240, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 560)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1240, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 560)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1240, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 560)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 71.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GridControl2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StandaloneBarDockControl2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GridControl1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StandaloneBarDockControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1240, 560)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.WalkthroughBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(3, 43)
        Me.GridControl1.MainView = Me.gvWalkthroughs
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.reZone, Me.reEvent, Me.reTime, Me.reDays})
        Me.GridControl1.Size = New System.Drawing.Size(354, 514)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvWalkthroughs})
        '
        'WalkthroughBindingSource
        '
        Me.WalkthroughBindingSource.DataSource = GetType(DAL.OBJ.Walkthrough)
        '
        'gvWalkthroughs
        '
        Me.gvWalkthroughs.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colWalkName, Me.colZone_Parent, Me.colNotifyEvent_Parent, Me.colStartTime, Me.colStartTimes, Me.colDaysOfWeek, Me.colIsActive, Me.colLastRunDate})
        Me.gvWalkthroughs.GridControl = Me.GridControl1
        Me.gvWalkthroughs.Name = "gvWalkthroughs"
        Me.gvWalkthroughs.OptionsView.ShowGroupPanel = False
        '
        'colWalkName
        '
        Me.colWalkName.Caption = "Name"
        Me.colWalkName.FieldName = "WalkName"
        Me.colWalkName.Name = "colWalkName"
        Me.colWalkName.Visible = True
        Me.colWalkName.VisibleIndex = 0
        Me.colWalkName.Width = 130
        '
        'colZone_Parent
        '
        Me.colZone_Parent.Caption = "Zone"
        Me.colZone_Parent.ColumnEdit = Me.reZone
        Me.colZone_Parent.FieldName = "Zone_Parent"
        Me.colZone_Parent.Name = "colZone_Parent"
        Me.colZone_Parent.Visible = True
        Me.colZone_Parent.VisibleIndex = 1
        Me.colZone_Parent.Width = 90
        '
        'reZone
        '
        Me.reZone.AutoHeight = False
        Me.reZone.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reZone.Name = "reZone"
        '
        'colNotifyEvent_Parent
        '
        Me.colNotifyEvent_Parent.Caption = "Default Notification"
        Me.colNotifyEvent_Parent.ColumnEdit = Me.reEvent
        Me.colNotifyEvent_Parent.FieldName = "NotifyEvent_Parent"
        Me.colNotifyEvent_Parent.Name = "colNotifyEvent_Parent"
        Me.colNotifyEvent_Parent.Visible = True
        Me.colNotifyEvent_Parent.VisibleIndex = 2
        Me.colNotifyEvent_Parent.Width = 140
        '
        'reEvent
        '
        Me.reEvent.AutoHeight = False
        Me.reEvent.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reEvent.Name = "reEvent"
        '
        'colStartTime
        '
        Me.colStartTime.Caption = "Start Time"
        Me.colStartTime.ColumnEdit = Me.reTime
        Me.colStartTime.FieldName = "StartTime"
        Me.colStartTime.Name = "colStartTime"
        Me.colStartTime.Visible = True
        Me.colStartTime.VisibleIndex = 3
        Me.colStartTime.Width = 80
        '
        'reTime
        '
        Me.reTime.AutoHeight = False
        Me.reTime.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reTime.Name = "reTime"
        '
        'colDaysOfWeek
        '
        Me.colDaysOfWeek.Caption = "Days"
        Me.colDaysOfWeek.ColumnEdit = Me.reDays
        Me.colDaysOfWeek.FieldName = "DaysOfWeek"
        Me.colDaysOfWeek.Name = "colDaysOfWeek"
        Me.colDaysOfWeek.Visible = True
        Me.colDaysOfWeek.VisibleIndex = 4
        Me.colDaysOfWeek.Width = 120
        '
        'colStartTimes
        '
        Me.colStartTimes.Caption = "Extra Times (HH:mm,HH:mm)"
        Me.colStartTimes.FieldName = "StartTimes"
        Me.colStartTimes.Name = "colStartTimes"
        Me.colStartTimes.ToolTip = "Several start times a day, e.g. 06:00,14:00,22:00. Leave blank to use Start Time" &
            "."
        Me.colStartTimes.Visible = True
        Me.colStartTimes.VisibleIndex = 4
        Me.colStartTimes.Width = 150
        '
        'reDays
        '
        Me.reDays.AutoHeight = False
        Me.reDays.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reDays.Name = "reDays"
        '
        'colIsActive
        '
        Me.colIsActive.Caption = "Active"
        Me.colIsActive.FieldName = "IsActive"
        Me.colIsActive.Name = "colIsActive"
        Me.colIsActive.Visible = True
        Me.colIsActive.VisibleIndex = 5
        Me.colIsActive.Width = 50
        '
        'colLastRunDate
        '
        Me.colLastRunDate.Caption = "Last Run"
        Me.colLastRunDate.FieldName = "LastRunDate"
        Me.colLastRunDate.Name = "colLastRunDate"
        Me.colLastRunDate.OptionsColumn.AllowEdit = False
        Me.colLastRunDate.Visible = True
        Me.colLastRunDate.VisibleIndex = 6
        Me.colLastRunDate.Width = 110
        '
        'GridControl2
        '
        Me.GridControl2.DataSource = Me.WalkthroughStepBindingSource
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.Location = New System.Drawing.Point(363, 43)
        Me.GridControl2.MainView = Me.gvSteps
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.reLocation, Me.reStepEvent, Me.reSpinTimeout, Me.reComment})
        Me.GridControl2.Size = New System.Drawing.Size(874, 514)
        Me.GridControl2.TabIndex = 2
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSteps})
        '
        'WalkthroughStepBindingSource
        '
        Me.WalkthroughStepBindingSource.DataSource = GetType(DAL.OBJ.WalkthroughStep)
        '
        'gvSteps
        '
        Me.gvSteps.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStepNumber, Me.colStepName, Me.colLocation, Me.colSMachineID, Me.colTagId, Me.colStepEvent, Me.colTimeoutMinutes, Me.colCommentRequirement})
        Me.gvSteps.GridControl = Me.GridControl2
        Me.gvSteps.Name = "gvSteps"
        Me.gvSteps.OptionsView.ShowGroupPanel = False
        '
        'colStepNumber
        '
        Me.colStepNumber.Caption = "#"
        Me.colStepNumber.FieldName = "StepNumber"
        Me.colStepNumber.Name = "colStepNumber"
        Me.colStepNumber.OptionsColumn.AllowEdit = False
        Me.colStepNumber.UnboundType = DevExpress.Data.UnboundColumnType.Integer
        Me.colStepNumber.Visible = True
        Me.colStepNumber.VisibleIndex = 0
        Me.colStepNumber.Width = 34
        '
        'colStepName
        '
        Me.colStepName.Caption = "Step Name"
        Me.colStepName.FieldName = "StepName"
        Me.colStepName.Name = "colStepName"
        Me.colStepName.Visible = True
        Me.colStepName.VisibleIndex = 1
        Me.colStepName.Width = 150
        '
        'colLocation
        '
        Me.colLocation.Caption = "Location (tag or button)"
        Me.colLocation.ColumnEdit = Me.reLocation
        Me.colLocation.FieldName = "NotifyMachineGroup_Parent"
        Me.colLocation.Name = "colLocation"
        Me.colLocation.Visible = True
        Me.colLocation.VisibleIndex = 2
        Me.colLocation.Width = 150
        '
        'reLocation
        '
        Me.reLocation.AutoHeight = False
        Me.reLocation.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reLocation.Name = "reLocation"
        '
        'colSMachineID
        '
        Me.colSMachineID.Caption = "Machine Id"
        Me.colSMachineID.FieldName = "SMachineID"
        Me.colSMachineID.Name = "colSMachineID"
        Me.colSMachineID.Visible = True
        Me.colSMachineID.VisibleIndex = 3
        Me.colSMachineID.Width = 80
        '
        'colTagId
        '
        Me.colTagId.Caption = "Tag / Button id"
        Me.colTagId.FieldName = "TagId"
        Me.colTagId.Name = "colTagId"
        Me.colTagId.OptionsColumn.AllowEdit = False
        Me.colTagId.Visible = True
        Me.colTagId.VisibleIndex = 4
        Me.colTagId.Width = 105
        '
        'colStepEvent
        '
        Me.colStepEvent.Caption = "Notification (optional)"
        Me.colStepEvent.ColumnEdit = Me.reStepEvent
        Me.colStepEvent.FieldName = "NotifyEvent_Parent"
        Me.colStepEvent.Name = "colStepEvent"
        Me.colStepEvent.Visible = True
        Me.colStepEvent.VisibleIndex = 5
        Me.colStepEvent.Width = 150
        '
        'reStepEvent
        '
        Me.reStepEvent.AutoHeight = False
        Me.reStepEvent.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reStepEvent.Name = "reStepEvent"
        '
        'colTimeoutMinutes
        '
        Me.colTimeoutMinutes.Caption = "Timeout (min)"
        Me.colTimeoutMinutes.ColumnEdit = Me.reSpinTimeout
        Me.colTimeoutMinutes.FieldName = "TimeoutMinutes"
        Me.colTimeoutMinutes.Name = "colTimeoutMinutes"
        Me.colTimeoutMinutes.Visible = True
        Me.colTimeoutMinutes.VisibleIndex = 6
        Me.colTimeoutMinutes.Width = 90
        '
        'reSpinTimeout
        '
        Me.reSpinTimeout.AutoHeight = False
        Me.reSpinTimeout.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reSpinTimeout.Name = "reSpinTimeout"
        '
        'colCommentRequirement
        '
        Me.colCommentRequirement.Caption = "Comment"
        Me.colCommentRequirement.ColumnEdit = Me.reComment
        Me.colCommentRequirement.FieldName = "CommentRequirement"
        Me.colCommentRequirement.Name = "colCommentRequirement"
        Me.colCommentRequirement.Visible = True
        Me.colCommentRequirement.VisibleIndex = 7
        Me.colCommentRequirement.Width = 110
        '
        'reComment
        '
        Me.reComment.AutoHeight = False
        Me.reComment.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reComment.Name = "reComment"
        '
        'frmWalkthroughs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1240, 560)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmWalkthroughs"
        Me.Text = "Walkthroughs"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WalkthroughBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvWalkthroughs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reZone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WalkthroughStepBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSteps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reStepEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reSpinTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reComment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents StandaloneBarDockControl2 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents barAddItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDeleteItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barWalkName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barAddStep As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDeleteStep As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMoveUp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMoveDown As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCheckConfig As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMakeStrict As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barStartNow As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvWalkthroughs As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents WalkthroughBindingSource As BindingSource
    Friend WithEvents colWalkName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZone_Parent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotifyEvent_Parent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStartTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDaysOfWeek As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStartTimes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsActive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastRunDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents reZone As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents reEvent As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents reTime As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit
    Friend WithEvents reDays As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSteps As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents WalkthroughStepBindingSource As BindingSource
    Friend WithEvents colStepNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStepName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLocation As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSMachineID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTagId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStepEvent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTimeoutMinutes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCommentRequirement As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents reLocation As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents reStepEvent As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents reSpinTimeout As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents reComment As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit

End Class
