<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEditEscalation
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
        Me.EscalationBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.StartTimeTypeStringLabel1 = New System.Windows.Forms.Label()
        Me.EndTimeTypeStringLabel1 = New System.Windows.Forms.Label()
        Me.TimeinMinutesLabel1 = New System.Windows.Forms.Label()
        Me.ShouldReserveLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.UserTargetTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.StartTimeTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.EndTimeTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.DurationSecondsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.DurationMinutesSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.EscalationLevelSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.EscalationTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ColourColorEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.NotifyTargetTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NoUserCalForwardCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.EscNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.UserGroupPKsCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.UserGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForShouldReserve = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUserTargetType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForStartTimeType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDurationSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEscalationType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEscalationLevel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEndTimeType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDurationMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForColour = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemforET = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForST = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyTargetType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNoUserCalForward = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEscName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemforTimeInMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUserGroupPKs = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.EscalationBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.ShouldReserveLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserTargetTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTimeTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndTimeTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DurationSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DurationMinutesSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationLevelSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyTargetTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NoUserCalForwardCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGroupPKsCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForShouldReserve, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserTargetType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForStartTimeType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDurationSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscalationType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscalationLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEndTimeType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDurationMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemforET, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyTargetType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNoUserCalForward, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemforTimeInMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserGroupPKs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EscalationBindingSource
        '
        Me.EscalationBindingSource.DataSource = GetType(DAL.OBJ.Escalation)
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
        Me.barDockControlTop.Size = New System.Drawing.Size(973, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 794)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(973, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 755)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(973, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 755)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.StartTimeTypeStringLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.EndTimeTypeStringLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.TimeinMinutesLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.ShouldReserveLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.UserTargetTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.StartTimeTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EndTimeTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DurationSecondsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DurationMinutesSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EscalationLevelSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EscalationTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ColourColorEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyTargetTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NoUserCalForwardCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EscNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.UserGroupPKsCheckedComboBoxEdit)
        Me.DataLayoutControl1.DataSource = Me.EscalationBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(52, 64)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(891, 676)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'StartTimeTypeStringLabel1
        '
        Me.StartTimeTypeStringLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EscalationBindingSource, "StartTimeTypeString", True))
        Me.StartTimeTypeStringLabel1.Location = New System.Drawing.Point(314, 529)
        Me.StartTimeTypeStringLabel1.MaximumSize = New System.Drawing.Size(152, 20)
        Me.StartTimeTypeStringLabel1.Name = "StartTimeTypeStringLabel1"
        Me.StartTimeTypeStringLabel1.Size = New System.Drawing.Size(118, 20)
        Me.StartTimeTypeStringLabel1.TabIndex = 10
        Me.StartTimeTypeStringLabel1.Text = "Start Time"
        Me.StartTimeTypeStringLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EndTimeTypeStringLabel1
        '
        Me.EndTimeTypeStringLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EscalationBindingSource, "EndTimeTypeString", True))
        Me.EndTimeTypeStringLabel1.Location = New System.Drawing.Point(751, 529)
        Me.EndTimeTypeStringLabel1.MaximumSize = New System.Drawing.Size(152, 20)
        Me.EndTimeTypeStringLabel1.Name = "EndTimeTypeStringLabel1"
        Me.EndTimeTypeStringLabel1.Size = New System.Drawing.Size(115, 20)
        Me.EndTimeTypeStringLabel1.TabIndex = 9
        Me.EndTimeTypeStringLabel1.Text = "Label1"
        Me.EndTimeTypeStringLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimeinMinutesLabel1
        '
        Me.TimeinMinutesLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EscalationBindingSource, "TimeinMinutes", True))
        Me.TimeinMinutesLabel1.Location = New System.Drawing.Point(314, 628)
        Me.TimeinMinutesLabel1.Name = "TimeinMinutesLabel1"
        Me.TimeinMinutesLabel1.Size = New System.Drawing.Size(552, 23)
        Me.TimeinMinutesLabel1.TabIndex = 9
        Me.TimeinMinutesLabel1.Text = "Label1"
        Me.TimeinMinutesLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ShouldReserveLookUpEdit
        '
        Me.ShouldReserveLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "ShouldReserve", True))
        Me.ShouldReserveLookUpEdit.Location = New System.Drawing.Point(314, 129)
        Me.ShouldReserveLookUpEdit.MenuManager = Me.BarManager1
        Me.ShouldReserveLookUpEdit.Name = "ShouldReserveLookUpEdit"
        Me.ShouldReserveLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ShouldReserveLookUpEdit.Size = New System.Drawing.Size(552, 20)
        Me.ShouldReserveLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ShouldReserveLookUpEdit.TabIndex = 4
        '
        'UserTargetTypeLookUpEdit
        '
        Me.UserTargetTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "UserTargetType", True))
        Me.UserTargetTypeLookUpEdit.Location = New System.Drawing.Point(314, 179)
        Me.UserTargetTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.UserTargetTypeLookUpEdit.Name = "UserTargetTypeLookUpEdit"
        Me.UserTargetTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.UserTargetTypeLookUpEdit.Size = New System.Drawing.Size(552, 20)
        Me.UserTargetTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.UserTargetTypeLookUpEdit.TabIndex = 5
        '
        'StartTimeTypeLookUpEdit
        '
        Me.StartTimeTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "StartTimeType", True))
        Me.StartTimeTypeLookUpEdit.Location = New System.Drawing.Point(314, 229)
        Me.StartTimeTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.StartTimeTypeLookUpEdit.Name = "StartTimeTypeLookUpEdit"
        Me.StartTimeTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartTimeTypeLookUpEdit.Size = New System.Drawing.Size(115, 20)
        Me.StartTimeTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.StartTimeTypeLookUpEdit.TabIndex = 6
        '
        'EndTimeTypeLookUpEdit
        '
        Me.EndTimeTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "EndTimeType", True))
        Me.EndTimeTypeLookUpEdit.Location = New System.Drawing.Point(748, 229)
        Me.EndTimeTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.EndTimeTypeLookUpEdit.Name = "EndTimeTypeLookUpEdit"
        Me.EndTimeTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndTimeTypeLookUpEdit.Size = New System.Drawing.Size(118, 20)
        Me.EndTimeTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.EndTimeTypeLookUpEdit.TabIndex = 7
        '
        'DurationSecondsSpinEdit
        '
        Me.DurationSecondsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "DurationSeconds", True))
        Me.DurationSecondsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DurationSecondsSpinEdit.Location = New System.Drawing.Point(748, 279)
        Me.DurationSecondsSpinEdit.MenuManager = Me.BarManager1
        Me.DurationSecondsSpinEdit.Name = "DurationSecondsSpinEdit"
        Me.DurationSecondsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DurationSecondsSpinEdit.Size = New System.Drawing.Size(118, 20)
        Me.DurationSecondsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DurationSecondsSpinEdit.TabIndex = 8
        '
        'DurationMinutesSpinEdit
        '
        Me.DurationMinutesSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "DurationMinutes", True))
        Me.DurationMinutesSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DurationMinutesSpinEdit.Location = New System.Drawing.Point(314, 279)
        Me.DurationMinutesSpinEdit.MenuManager = Me.BarManager1
        Me.DurationMinutesSpinEdit.Name = "DurationMinutesSpinEdit"
        Me.DurationMinutesSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DurationMinutesSpinEdit.Size = New System.Drawing.Size(115, 20)
        Me.DurationMinutesSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DurationMinutesSpinEdit.TabIndex = 9
        '
        'EscalationLevelSpinEdit
        '
        Me.EscalationLevelSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "EscalationLevel", True))
        Me.EscalationLevelSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.EscalationLevelSpinEdit.Location = New System.Drawing.Point(314, 79)
        Me.EscalationLevelSpinEdit.MenuManager = Me.BarManager1
        Me.EscalationLevelSpinEdit.Name = "EscalationLevelSpinEdit"
        Me.EscalationLevelSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EscalationLevelSpinEdit.Size = New System.Drawing.Size(552, 20)
        Me.EscalationLevelSpinEdit.StyleController = Me.DataLayoutControl1
        Me.EscalationLevelSpinEdit.TabIndex = 10
        '
        'EscalationTypeLookUpEdit
        '
        Me.EscalationTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "EscalationType", True))
        Me.EscalationTypeLookUpEdit.Location = New System.Drawing.Point(314, 479)
        Me.EscalationTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.EscalationTypeLookUpEdit.Name = "EscalationTypeLookUpEdit"
        Me.EscalationTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EscalationTypeLookUpEdit.Size = New System.Drawing.Size(552, 20)
        Me.EscalationTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.EscalationTypeLookUpEdit.TabIndex = 11
        '
        'ColourColorEdit
        '
        Me.ColourColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "Colour", True))
        Me.ColourColorEdit.EditValue = System.Drawing.Color.Empty
        Me.ColourColorEdit.Location = New System.Drawing.Point(314, 329)
        Me.ColourColorEdit.MenuManager = Me.BarManager1
        Me.ColourColorEdit.Name = "ColourColorEdit"
        Me.ColourColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColourColorEdit.Size = New System.Drawing.Size(552, 20)
        Me.ColourColorEdit.StyleController = Me.DataLayoutControl1
        Me.ColourColorEdit.TabIndex = 18
        '
        'NotifyTargetTypeLookUpEdit
        '
        Me.NotifyTargetTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "NotifyTargetType", True))
        Me.NotifyTargetTypeLookUpEdit.Location = New System.Drawing.Point(314, 379)
        Me.NotifyTargetTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.NotifyTargetTypeLookUpEdit.Name = "NotifyTargetTypeLookUpEdit"
        Me.NotifyTargetTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyTargetTypeLookUpEdit.Size = New System.Drawing.Size(552, 20)
        Me.NotifyTargetTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyTargetTypeLookUpEdit.TabIndex = 19
        '
        'NoUserCalForwardCheckEdit
        '
        Me.NoUserCalForwardCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "NoUserCallForward", True))
        Me.NoUserCalForwardCheckEdit.Location = New System.Drawing.Point(314, 579)
        Me.NoUserCalForwardCheckEdit.MenuManager = Me.BarManager1
        Me.NoUserCalForwardCheckEdit.Name = "NoUserCalForwardCheckEdit"
        Me.NoUserCalForwardCheckEdit.Properties.Caption = ""
        Me.NoUserCalForwardCheckEdit.Size = New System.Drawing.Size(552, 19)
        Me.NoUserCalForwardCheckEdit.StyleController = Me.DataLayoutControl1
        Me.NoUserCalForwardCheckEdit.TabIndex = 20
        '
        'EscNameTextEdit
        '
        Me.EscNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "EscName", True))
        Me.EscNameTextEdit.Location = New System.Drawing.Point(316, 27)
        Me.EscNameTextEdit.MenuManager = Me.BarManager1
        Me.EscNameTextEdit.Name = "EscNameTextEdit"
        Me.EscNameTextEdit.Size = New System.Drawing.Size(548, 20)
        Me.EscNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.EscNameTextEdit.TabIndex = 21
        '
        'UserGroupPKsCheckedComboBoxEdit
        '
        Me.UserGroupPKsCheckedComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "UserGroupPKs", True))
        Me.UserGroupPKsCheckedComboBoxEdit.Location = New System.Drawing.Point(314, 429)
        Me.UserGroupPKsCheckedComboBoxEdit.MenuManager = Me.BarManager1
        Me.UserGroupPKsCheckedComboBoxEdit.Name = "UserGroupPKsCheckedComboBoxEdit"
        Me.UserGroupPKsCheckedComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.UserGroupPKsCheckedComboBoxEdit.Properties.DataSource = Me.UserGroupBindingSource
        Me.UserGroupPKsCheckedComboBoxEdit.Properties.DisplayMember = "GroupName"
        Me.UserGroupPKsCheckedComboBoxEdit.Properties.ValueMember = "PrimaryKey"
        Me.UserGroupPKsCheckedComboBoxEdit.Size = New System.Drawing.Size(552, 20)
        Me.UserGroupPKsCheckedComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.UserGroupPKsCheckedComboBoxEdit.TabIndex = 22
        '
        'UserGroupBindingSource
        '
        Me.UserGroupBindingSource.DataSource = GetType(DAL.OBJ.UserGroup)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 20
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(891, 676)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForShouldReserve, Me.ItemForUserTargetType, Me.ItemForStartTimeType, Me.ItemForDurationSeconds, Me.ItemForEscalationType, Me.ItemForEscalationLevel, Me.ItemForEndTimeType, Me.ItemForDurationMinutes, Me.ItemForColour, Me.ItemforET, Me.ItemForST, Me.ItemForNotifyTargetType, Me.ItemForNoUserCalForward, Me.ItemForEscName, Me.ItemforTimeInMinutes, Me.ItemForUserGroupPKs})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(871, 656)
        '
        'ItemForShouldReserve
        '
        Me.ItemForShouldReserve.Control = Me.ShouldReserveLookUpEdit
        Me.ItemForShouldReserve.CustomizationFormText = "Should Reserve"
        Me.ItemForShouldReserve.Location = New System.Drawing.Point(0, 104)
        Me.ItemForShouldReserve.Name = "ItemForShouldReserve"
        Me.ItemForShouldReserve.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForShouldReserve.Size = New System.Drawing.Size(871, 50)
        Me.ItemForShouldReserve.Text = "Should Reserve"
        Me.ItemForShouldReserve.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForUserTargetType
        '
        Me.ItemForUserTargetType.Control = Me.UserTargetTypeLookUpEdit
        Me.ItemForUserTargetType.CustomizationFormText = "User Target Type"
        Me.ItemForUserTargetType.Location = New System.Drawing.Point(0, 154)
        Me.ItemForUserTargetType.Name = "ItemForUserTargetType"
        Me.ItemForUserTargetType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForUserTargetType.Size = New System.Drawing.Size(871, 50)
        Me.ItemForUserTargetType.Text = "User Target Type"
        Me.ItemForUserTargetType.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForStartTimeType
        '
        Me.ItemForStartTimeType.Control = Me.StartTimeTypeLookUpEdit
        Me.ItemForStartTimeType.CustomizationFormText = "Start Time"
        Me.ItemForStartTimeType.Location = New System.Drawing.Point(0, 204)
        Me.ItemForStartTimeType.Name = "ItemForStartTimeType"
        Me.ItemForStartTimeType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForStartTimeType.Size = New System.Drawing.Size(434, 50)
        Me.ItemForStartTimeType.Text = "Start Time"
        Me.ItemForStartTimeType.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForDurationSeconds
        '
        Me.ItemForDurationSeconds.Control = Me.DurationSecondsSpinEdit
        Me.ItemForDurationSeconds.CustomizationFormText = "Duration Seconds"
        Me.ItemForDurationSeconds.Location = New System.Drawing.Point(434, 254)
        Me.ItemForDurationSeconds.Name = "ItemForDurationSeconds"
        Me.ItemForDurationSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDurationSeconds.Size = New System.Drawing.Size(437, 50)
        Me.ItemForDurationSeconds.Text = "Duration Seconds"
        Me.ItemForDurationSeconds.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForEscalationType
        '
        Me.ItemForEscalationType.Control = Me.EscalationTypeLookUpEdit
        Me.ItemForEscalationType.CustomizationFormText = "Escalation Type"
        Me.ItemForEscalationType.Location = New System.Drawing.Point(0, 454)
        Me.ItemForEscalationType.Name = "ItemForEscalationType"
        Me.ItemForEscalationType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEscalationType.Size = New System.Drawing.Size(871, 50)
        Me.ItemForEscalationType.Text = "Escalation Type"
        Me.ItemForEscalationType.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForEscalationLevel
        '
        Me.ItemForEscalationLevel.Control = Me.EscalationLevelSpinEdit
        Me.ItemForEscalationLevel.CustomizationFormText = "Escalation Level"
        Me.ItemForEscalationLevel.Location = New System.Drawing.Point(0, 54)
        Me.ItemForEscalationLevel.Name = "ItemForEscalationLevel"
        Me.ItemForEscalationLevel.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEscalationLevel.Size = New System.Drawing.Size(871, 50)
        Me.ItemForEscalationLevel.Text = "Escalation Level"
        Me.ItemForEscalationLevel.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForEndTimeType
        '
        Me.ItemForEndTimeType.Control = Me.EndTimeTypeLookUpEdit
        Me.ItemForEndTimeType.CustomizationFormText = "End Time"
        Me.ItemForEndTimeType.Location = New System.Drawing.Point(434, 204)
        Me.ItemForEndTimeType.Name = "ItemForEndTimeType"
        Me.ItemForEndTimeType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEndTimeType.Size = New System.Drawing.Size(437, 50)
        Me.ItemForEndTimeType.Text = "End Time"
        Me.ItemForEndTimeType.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForDurationMinutes
        '
        Me.ItemForDurationMinutes.Control = Me.DurationMinutesSpinEdit
        Me.ItemForDurationMinutes.CustomizationFormText = "Duration Minutes"
        Me.ItemForDurationMinutes.Location = New System.Drawing.Point(0, 254)
        Me.ItemForDurationMinutes.Name = "ItemForDurationMinutes"
        Me.ItemForDurationMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDurationMinutes.Size = New System.Drawing.Size(434, 50)
        Me.ItemForDurationMinutes.Text = "Duration Minutes"
        Me.ItemForDurationMinutes.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForColour
        '
        Me.ItemForColour.Control = Me.ColourColorEdit
        Me.ItemForColour.CustomizationFormText = "Colour"
        Me.ItemForColour.Location = New System.Drawing.Point(0, 304)
        Me.ItemForColour.Name = "ItemForColour"
        Me.ItemForColour.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForColour.Size = New System.Drawing.Size(871, 50)
        Me.ItemForColour.Text = "Colour"
        Me.ItemForColour.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemforET
        '
        Me.ItemforET.BestFitWeight = 200
        Me.ItemforET.Control = Me.EndTimeTypeStringLabel1
        Me.ItemforET.CustomizationFormText = "End Time"
        Me.ItemforET.Location = New System.Drawing.Point(437, 504)
        Me.ItemforET.Name = "ItemforET"
        Me.ItemforET.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemforET.Size = New System.Drawing.Size(434, 50)
        Me.ItemforET.Text = "End Time"
        Me.ItemforET.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForST
        '
        Me.ItemForST.BestFitWeight = 200
        Me.ItemForST.Control = Me.StartTimeTypeStringLabel1
        Me.ItemForST.CustomizationFormText = "Start Time"
        Me.ItemForST.Location = New System.Drawing.Point(0, 504)
        Me.ItemForST.Name = "ItemForST"
        Me.ItemForST.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForST.Size = New System.Drawing.Size(437, 50)
        Me.ItemForST.Text = "Start Time"
        Me.ItemForST.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForNotifyTargetType
        '
        Me.ItemForNotifyTargetType.Control = Me.NotifyTargetTypeLookUpEdit
        Me.ItemForNotifyTargetType.CustomizationFormText = "Notify Target Type"
        Me.ItemForNotifyTargetType.Location = New System.Drawing.Point(0, 354)
        Me.ItemForNotifyTargetType.Name = "ItemForNotifyTargetType"
        Me.ItemForNotifyTargetType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNotifyTargetType.Size = New System.Drawing.Size(871, 50)
        Me.ItemForNotifyTargetType.Text = "Notify Target Type"
        Me.ItemForNotifyTargetType.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForNoUserCalForward
        '
        Me.ItemForNoUserCalForward.Control = Me.NoUserCalForwardCheckEdit
        Me.ItemForNoUserCalForward.CustomizationFormText = "Only escalate if no user logged in on previous escalation"
        Me.ItemForNoUserCalForward.Location = New System.Drawing.Point(0, 554)
        Me.ItemForNoUserCalForward.Name = "ItemForNoUserCalForward"
        Me.ItemForNoUserCalForward.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNoUserCalForward.Size = New System.Drawing.Size(871, 49)
        Me.ItemForNoUserCalForward.Text = "Only escalate if no user logged in on previous escalation"
        Me.ItemForNoUserCalForward.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForEscName
        '
        Me.ItemForEscName.Control = Me.EscNameTextEdit
        Me.ItemForEscName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForEscName.Name = "ItemForEscName"
        Me.ItemForEscName.Size = New System.Drawing.Size(871, 54)
        Me.ItemForEscName.Spacing = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEscName.Text = "Name"
        Me.ItemForEscName.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemforTimeInMinutes
        '
        Me.ItemforTimeInMinutes.Control = Me.TimeinMinutesLabel1
        Me.ItemforTimeInMinutes.CustomizationFormText = "Activation Time"
        Me.ItemforTimeInMinutes.Location = New System.Drawing.Point(0, 603)
        Me.ItemforTimeInMinutes.Name = "ItemforTimeInMinutes"
        Me.ItemforTimeInMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemforTimeInMinutes.Size = New System.Drawing.Size(871, 53)
        Me.ItemforTimeInMinutes.Text = "Activation Time"
        Me.ItemforTimeInMinutes.TextSize = New System.Drawing.Size(269, 13)
        '
        'ItemForUserGroupPKs
        '
        Me.ItemForUserGroupPKs.Control = Me.UserGroupPKsCheckedComboBoxEdit
        Me.ItemForUserGroupPKs.Location = New System.Drawing.Point(0, 404)
        Me.ItemForUserGroupPKs.Name = "ItemForUserGroupPKs"
        Me.ItemForUserGroupPKs.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForUserGroupPKs.Size = New System.Drawing.Size(871, 50)
        Me.ItemForUserGroupPKs.Text = "User Groups"
        Me.ItemForUserGroupPKs.TextSize = New System.Drawing.Size(269, 13)
        '
        'frmEditEscalation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(973, 794)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmEditEscalation"
        Me.Text = "Escalation"
        CType(Me.EscalationBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.ShouldReserveLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserTargetTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTimeTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndTimeTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DurationSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DurationMinutesSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationLevelSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyTargetTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NoUserCalForwardCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGroupPKsCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForShouldReserve, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserTargetType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForStartTimeType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDurationSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscalationType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscalationLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEndTimeType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDurationMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemforET, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyTargetType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNoUserCalForward, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemforTimeInMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserGroupPKs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EscalationBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents ShouldReserveLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents UserTargetTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents StartTimeTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents EndTimeTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents DurationSecondsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents DurationMinutesSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents EscalationLevelSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents EscalationTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForShouldReserve As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUserTargetType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForStartTimeType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEndTimeType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDurationSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDurationMinutes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEscalationLevel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEscalationType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TimeinMinutesLabel1 As System.Windows.Forms.Label
    Friend WithEvents ItemforTimeInMinutes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ColourColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents ItemForColour As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents StartTimeTypeStringLabel1 As System.Windows.Forms.Label
    Friend WithEvents EndTimeTypeStringLabel1 As System.Windows.Forms.Label
    Friend WithEvents ItemforET As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForST As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NotifyTargetTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForNotifyTargetType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NoUserCalForwardCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForNoUserCalForward As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EscNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForEscName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UserGroupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents UserGroupPKsCheckedComboBoxEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ItemForUserGroupPKs As DevExpress.XtraLayout.LayoutControlItem
End Class
