<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlertEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlertEdit))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.barSave = New DevExpress.XtraBars.BarButtonItem
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.AlertBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl
        Me.AlertNameTextEdit = New DevExpress.XtraEditors.TextEdit
        Me.MaxValueSpinEdit = New DevExpress.XtraEditors.SpinEdit
        Me.ZonePKsTextEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.UserGroupPKsTextEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit
        Me.UserGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotNameTextEdit = New DevExpress.XtraEditors.TextEdit
        Me.EscalationGroup_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit
        Me.ColourColorEdit = New DevExpress.XtraEditors.ColorEdit
        Me.NotifyGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit
        Me.PromptDelaySecondsSpinEdit = New DevExpress.XtraEditors.SpinEdit
        Me.PromptCountSpinEdit = New DevExpress.XtraEditors.SpinEdit
        Me.MemberGroupPKsCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit
        Me.MemberGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AlertTypeStringTextEdit = New DevExpress.XtraEditors.TextEdit
        Me.DaysAfterSpinEdit = New DevExpress.XtraEditors.SpinEdit
        Me.DaysBeforeSpinEdit = New DevExpress.XtraEditors.SpinEdit
        Me.ReverseIdentifierTextEdit = New DevExpress.XtraEditors.TextEdit
        Me.ReverseNotTypeLookupEdit = New DevExpress.XtraEditors.LookUpEdit
        Me.ItemForAlertName = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.ItemForMaxValue = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForZonePKs = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForUserGroupPKs = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForEscalationGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForNotifyGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForColour = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForNotName = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForPromptCount = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForPromptDelayMS = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForAlertTypeString = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForMemberGroupPKs = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForDaysAfter = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForDaysBefore = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForReverseIdentifier = New DevExpress.XtraLayout.LayoutControlItem
        Me.ItemForReverseNotType = New DevExpress.XtraLayout.LayoutControlItem
        Me.SMachineIDTextEdit = New DevExpress.XtraEditors.TextEdit
        Me.ItemForSMachineID = New DevExpress.XtraLayout.LayoutControlItem
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlertBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.AlertNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxValueSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZonePKsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGroupPKsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationGroup_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PromptDelaySecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PromptCountSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemberGroupPKsCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemberGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlertTypeStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DaysAfterSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DaysBeforeSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReverseIdentifierTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReverseNotTypeLookupEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAlertName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMaxValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZonePKs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserGroupPKs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPromptCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPromptDelayMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAlertTypeString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMemberGroupPKs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDaysAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDaysBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReverseIdentifier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReverseNotType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SMachineIDTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSMachineID, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.BarExit})
        Me.BarManager1.MaxItemId = 3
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
        Me.barSave.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Save1
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 1
        Me.BarExit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(744, 32)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 737)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(744, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 32)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 705)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(744, 32)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 705)
        '
        'AlertBindingSource
        '
        Me.AlertBindingSource.DataSource = GetType(DAL.OBJ.Alert)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.AlertNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MaxValueSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZonePKsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.UserGroupPKsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EscalationGroup_ParentLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ColourColorEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PromptDelaySecondsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PromptCountSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MemberGroupPKsCheckedComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AlertTypeStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DaysAfterSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DaysBeforeSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReverseIdentifierTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReverseNotTypeLookupEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SMachineIDTextEdit)
        Me.DataLayoutControl1.DataSource = Me.AlertBindingSource
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForAlertName})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(47, 45)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(616, 666)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'AlertNameTextEdit
        '
        Me.AlertNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "AlertName", True))
        Me.AlertNameTextEdit.Location = New System.Drawing.Point(165, 20)
        Me.AlertNameTextEdit.MenuManager = Me.BarManager1
        Me.AlertNameTextEdit.Name = "AlertNameTextEdit"
        Me.AlertNameTextEdit.Size = New System.Drawing.Size(273, 20)
        Me.AlertNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.AlertNameTextEdit.TabIndex = 4
        '
        'MaxValueSpinEdit
        '
        Me.MaxValueSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "MaxValue", True))
        Me.MaxValueSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MaxValueSpinEdit.Location = New System.Drawing.Point(241, 140)
        Me.MaxValueSpinEdit.MenuManager = Me.BarManager1
        Me.MaxValueSpinEdit.Name = "MaxValueSpinEdit"
        Me.MaxValueSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MaxValueSpinEdit.Size = New System.Drawing.Size(355, 20)
        Me.MaxValueSpinEdit.StyleController = Me.DataLayoutControl1
        Me.MaxValueSpinEdit.TabIndex = 6
        '
        'ZonePKsTextEdit
        '
        Me.ZonePKsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "ZonePKs", True))
        Me.ZonePKsTextEdit.Location = New System.Drawing.Point(241, 180)
        Me.ZonePKsTextEdit.MenuManager = Me.BarManager1
        Me.ZonePKsTextEdit.Name = "ZonePKsTextEdit"
        Me.ZonePKsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ZonePKsTextEdit.Properties.DataSource = Me.ZoneBindingSource
        Me.ZonePKsTextEdit.Properties.DisplayMember = "ZoneName"
        Me.ZonePKsTextEdit.Properties.SelectAllItemVisible = False
        Me.ZonePKsTextEdit.Properties.ValueMember = "PrimaryKey"
        Me.ZonePKsTextEdit.Size = New System.Drawing.Size(355, 20)
        Me.ZonePKsTextEdit.StyleController = Me.DataLayoutControl1
        Me.ZonePKsTextEdit.TabIndex = 7
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'UserGroupPKsTextEdit
        '
        Me.UserGroupPKsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "UserGroupPKs", True))
        Me.UserGroupPKsTextEdit.Location = New System.Drawing.Point(241, 220)
        Me.UserGroupPKsTextEdit.MenuManager = Me.BarManager1
        Me.UserGroupPKsTextEdit.Name = "UserGroupPKsTextEdit"
        Me.UserGroupPKsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.UserGroupPKsTextEdit.Properties.DataSource = Me.UserGroupBindingSource
        Me.UserGroupPKsTextEdit.Properties.DisplayMember = "GroupName"
        Me.UserGroupPKsTextEdit.Properties.SelectAllItemVisible = False
        Me.UserGroupPKsTextEdit.Properties.ValueMember = "PrimaryKey"
        Me.UserGroupPKsTextEdit.Size = New System.Drawing.Size(355, 20)
        Me.UserGroupPKsTextEdit.StyleController = Me.DataLayoutControl1
        Me.UserGroupPKsTextEdit.TabIndex = 9
        '
        'UserGroupBindingSource
        '
        Me.UserGroupBindingSource.DataSource = GetType(DAL.OBJ.UserGroup)
        '
        'NotNameTextEdit
        '
        Me.NotNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "NotName", True))
        Me.NotNameTextEdit.Location = New System.Drawing.Point(241, 20)
        Me.NotNameTextEdit.MenuManager = Me.BarManager1
        Me.NotNameTextEdit.Name = "NotNameTextEdit"
        Me.NotNameTextEdit.Size = New System.Drawing.Size(355, 20)
        Me.NotNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotNameTextEdit.TabIndex = 12
        '
        'EscalationGroup_ParentLookUpEdit
        '
        Me.EscalationGroup_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "EscalationGroup_Parent", True))
        Me.EscalationGroup_ParentLookUpEdit.Location = New System.Drawing.Point(241, 260)
        Me.EscalationGroup_ParentLookUpEdit.MenuManager = Me.BarManager1
        Me.EscalationGroup_ParentLookUpEdit.Name = "EscalationGroup_ParentLookUpEdit"
        Me.EscalationGroup_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EscalationGroup_ParentLookUpEdit.Properties.NullText = ""
        Me.EscalationGroup_ParentLookUpEdit.Size = New System.Drawing.Size(355, 20)
        Me.EscalationGroup_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.EscalationGroup_ParentLookUpEdit.TabIndex = 13
        '
        'ColourColorEdit
        '
        Me.ColourColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "Colour", True))
        Me.ColourColorEdit.EditValue = System.Drawing.Color.Empty
        Me.ColourColorEdit.Location = New System.Drawing.Point(241, 340)
        Me.ColourColorEdit.MenuManager = Me.BarManager1
        Me.ColourColorEdit.Name = "ColourColorEdit"
        Me.ColourColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColourColorEdit.Properties.NullColor = System.Drawing.Color.Empty
        Me.ColourColorEdit.Size = New System.Drawing.Size(355, 20)
        Me.ColourColorEdit.StyleController = Me.DataLayoutControl1
        Me.ColourColorEdit.TabIndex = 15
        '
        'NotifyGroup_ParentTextEdit
        '
        Me.NotifyGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "NotifyGroup_Parent", True))
        Me.NotifyGroup_ParentTextEdit.Location = New System.Drawing.Point(241, 300)
        Me.NotifyGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.NotifyGroup_ParentTextEdit.Name = "NotifyGroup_ParentTextEdit"
        Me.NotifyGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyGroup_ParentTextEdit.Properties.NullText = ""
        Me.NotifyGroup_ParentTextEdit.Size = New System.Drawing.Size(355, 20)
        Me.NotifyGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyGroup_ParentTextEdit.TabIndex = 14
        '
        'PromptDelaySecondsSpinEdit
        '
        Me.PromptDelaySecondsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "PromptDelayInMinutes", True))
        Me.PromptDelaySecondsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.PromptDelaySecondsSpinEdit.Location = New System.Drawing.Point(241, 420)
        Me.PromptDelaySecondsSpinEdit.MenuManager = Me.BarManager1
        Me.PromptDelaySecondsSpinEdit.Name = "PromptDelaySecondsSpinEdit"
        Me.PromptDelaySecondsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PromptDelaySecondsSpinEdit.Size = New System.Drawing.Size(355, 20)
        Me.PromptDelaySecondsSpinEdit.StyleController = Me.DataLayoutControl1
        Me.PromptDelaySecondsSpinEdit.TabIndex = 16
        '
        'PromptCountSpinEdit
        '
        Me.PromptCountSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "PromptCount", True))
        Me.PromptCountSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.PromptCountSpinEdit.Location = New System.Drawing.Point(241, 380)
        Me.PromptCountSpinEdit.MenuManager = Me.BarManager1
        Me.PromptCountSpinEdit.Name = "PromptCountSpinEdit"
        Me.PromptCountSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PromptCountSpinEdit.Size = New System.Drawing.Size(355, 20)
        Me.PromptCountSpinEdit.StyleController = Me.DataLayoutControl1
        Me.PromptCountSpinEdit.TabIndex = 17
        '
        'MemberGroupPKsCheckedComboBoxEdit
        '
        Me.MemberGroupPKsCheckedComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "MemberGroupPKs", True))
        Me.MemberGroupPKsCheckedComboBoxEdit.Location = New System.Drawing.Point(241, 100)
        Me.MemberGroupPKsCheckedComboBoxEdit.MenuManager = Me.BarManager1
        Me.MemberGroupPKsCheckedComboBoxEdit.Name = "MemberGroupPKsCheckedComboBoxEdit"
        Me.MemberGroupPKsCheckedComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MemberGroupPKsCheckedComboBoxEdit.Properties.DataSource = Me.MemberGroupBindingSource
        Me.MemberGroupPKsCheckedComboBoxEdit.Properties.DisplayMember = "GroupName"
        Me.MemberGroupPKsCheckedComboBoxEdit.Properties.ValueMember = "PrimaryKey"
        Me.MemberGroupPKsCheckedComboBoxEdit.Size = New System.Drawing.Size(355, 20)
        Me.MemberGroupPKsCheckedComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.MemberGroupPKsCheckedComboBoxEdit.TabIndex = 18
        '
        'MemberGroupBindingSource
        '
        Me.MemberGroupBindingSource.DataSource = GetType(DAL.OBJ.MemberGroup)
        '
        'AlertTypeStringTextEdit
        '
        Me.AlertTypeStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "AlertTypeString", True))
        Me.AlertTypeStringTextEdit.Location = New System.Drawing.Point(241, 60)
        Me.AlertTypeStringTextEdit.MenuManager = Me.BarManager1
        Me.AlertTypeStringTextEdit.Name = "AlertTypeStringTextEdit"
        Me.AlertTypeStringTextEdit.Properties.ReadOnly = True
        Me.AlertTypeStringTextEdit.Size = New System.Drawing.Size(355, 20)
        Me.AlertTypeStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.AlertTypeStringTextEdit.TabIndex = 19
        '
        'DaysAfterSpinEdit
        '
        Me.DaysAfterSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "DaysAfter", True))
        Me.DaysAfterSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DaysAfterSpinEdit.Location = New System.Drawing.Point(241, 460)
        Me.DaysAfterSpinEdit.MenuManager = Me.BarManager1
        Me.DaysAfterSpinEdit.Name = "DaysAfterSpinEdit"
        Me.DaysAfterSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.DaysAfterSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.DaysAfterSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DaysAfterSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.DaysAfterSpinEdit.Properties.Mask.EditMask = "N0"
        Me.DaysAfterSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DaysAfterSpinEdit.Size = New System.Drawing.Size(355, 20)
        Me.DaysAfterSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DaysAfterSpinEdit.TabIndex = 20
        '
        'DaysBeforeSpinEdit
        '
        Me.DaysBeforeSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "DaysBefore", True))
        Me.DaysBeforeSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DaysBeforeSpinEdit.Location = New System.Drawing.Point(241, 500)
        Me.DaysBeforeSpinEdit.MenuManager = Me.BarManager1
        Me.DaysBeforeSpinEdit.Name = "DaysBeforeSpinEdit"
        Me.DaysBeforeSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.DaysBeforeSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.DaysBeforeSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DaysBeforeSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.DaysBeforeSpinEdit.Properties.Mask.EditMask = "N0"
        Me.DaysBeforeSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DaysBeforeSpinEdit.Size = New System.Drawing.Size(355, 20)
        Me.DaysBeforeSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DaysBeforeSpinEdit.TabIndex = 21
        '
        'ReverseIdentifierTextEdit
        '
        Me.ReverseIdentifierTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "ReverseIdentifier", True))
        Me.ReverseIdentifierTextEdit.Location = New System.Drawing.Point(241, 580)
        Me.ReverseIdentifierTextEdit.MenuManager = Me.BarManager1
        Me.ReverseIdentifierTextEdit.Name = "ReverseIdentifierTextEdit"
        Me.ReverseIdentifierTextEdit.Size = New System.Drawing.Size(355, 20)
        Me.ReverseIdentifierTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReverseIdentifierTextEdit.TabIndex = 22
        '
        'ReverseNotTypeLookupEdit
        '
        Me.ReverseNotTypeLookupEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "ReverseNotType", True))
        Me.ReverseNotTypeLookupEdit.Location = New System.Drawing.Point(241, 540)
        Me.ReverseNotTypeLookupEdit.MenuManager = Me.BarManager1
        Me.ReverseNotTypeLookupEdit.Name = "ReverseNotTypeLookupEdit"
        Me.ReverseNotTypeLookupEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReverseNotTypeLookupEdit.Properties.NullText = ""
        Me.ReverseNotTypeLookupEdit.Size = New System.Drawing.Size(355, 20)
        Me.ReverseNotTypeLookupEdit.StyleController = Me.DataLayoutControl1
        Me.ReverseNotTypeLookupEdit.TabIndex = 23
        '
        'ItemForAlertName
        '
        Me.ItemForAlertName.Control = Me.AlertNameTextEdit
        Me.ItemForAlertName.CustomizationFormText = "Alert Name"
        Me.ItemForAlertName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForAlertName.Name = "ItemForAlertName"
        Me.ItemForAlertName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAlertName.Size = New System.Drawing.Size(438, 40)
        Me.ItemForAlertName.Text = "Alert Name"
        Me.ItemForAlertName.TextSize = New System.Drawing.Size(120, 13)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 25
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(616, 666)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForMaxValue, Me.ItemForZonePKs, Me.ItemForUserGroupPKs, Me.ItemForEscalationGroup_Parent, Me.ItemForNotifyGroup_Parent, Me.ItemForColour, Me.ItemForNotName, Me.ItemForPromptCount, Me.ItemForPromptDelayMS, Me.ItemForAlertTypeString, Me.ItemForMemberGroupPKs, Me.ItemForDaysAfter, Me.ItemForDaysBefore, Me.ItemForReverseIdentifier, Me.ItemForReverseNotType, Me.ItemForSMachineID})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(596, 646)
        '
        'ItemForMaxValue
        '
        Me.ItemForMaxValue.Control = Me.MaxValueSpinEdit
        Me.ItemForMaxValue.CustomizationFormText = "Maximum Time in Minutes"
        Me.ItemForMaxValue.Location = New System.Drawing.Point(0, 120)
        Me.ItemForMaxValue.Name = "ItemForMaxValue"
        Me.ItemForMaxValue.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMaxValue.Size = New System.Drawing.Size(596, 40)
        Me.ItemForMaxValue.Text = "Maximum Time in Minutes"
        Me.ItemForMaxValue.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForZonePKs
        '
        Me.ItemForZonePKs.Control = Me.ZonePKsTextEdit
        Me.ItemForZonePKs.CustomizationFormText = "Zone PKs"
        Me.ItemForZonePKs.Location = New System.Drawing.Point(0, 160)
        Me.ItemForZonePKs.Name = "ItemForZonePKs"
        Me.ItemForZonePKs.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForZonePKs.Size = New System.Drawing.Size(596, 40)
        Me.ItemForZonePKs.Text = "Zones"
        Me.ItemForZonePKs.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForUserGroupPKs
        '
        Me.ItemForUserGroupPKs.Control = Me.UserGroupPKsTextEdit
        Me.ItemForUserGroupPKs.CustomizationFormText = "User Group PKs"
        Me.ItemForUserGroupPKs.Location = New System.Drawing.Point(0, 200)
        Me.ItemForUserGroupPKs.Name = "ItemForUserGroupPKs"
        Me.ItemForUserGroupPKs.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForUserGroupPKs.Size = New System.Drawing.Size(596, 40)
        Me.ItemForUserGroupPKs.Text = "User Groups"
        Me.ItemForUserGroupPKs.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForEscalationGroup_Parent
        '
        Me.ItemForEscalationGroup_Parent.Control = Me.EscalationGroup_ParentLookUpEdit
        Me.ItemForEscalationGroup_Parent.CustomizationFormText = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.Location = New System.Drawing.Point(0, 240)
        Me.ItemForEscalationGroup_Parent.Name = "ItemForEscalationGroup_Parent"
        Me.ItemForEscalationGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForEscalationGroup_Parent.Size = New System.Drawing.Size(596, 40)
        Me.ItemForEscalationGroup_Parent.Text = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForNotifyGroup_Parent
        '
        Me.ItemForNotifyGroup_Parent.Control = Me.NotifyGroup_ParentTextEdit
        Me.ItemForNotifyGroup_Parent.CustomizationFormText = "Notification Group"
        Me.ItemForNotifyGroup_Parent.Location = New System.Drawing.Point(0, 280)
        Me.ItemForNotifyGroup_Parent.Name = "ItemForNotifyGroup_Parent"
        Me.ItemForNotifyGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNotifyGroup_Parent.Size = New System.Drawing.Size(596, 40)
        Me.ItemForNotifyGroup_Parent.Text = "Notification Group"
        Me.ItemForNotifyGroup_Parent.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForColour
        '
        Me.ItemForColour.Control = Me.ColourColorEdit
        Me.ItemForColour.CustomizationFormText = "Colour"
        Me.ItemForColour.Location = New System.Drawing.Point(0, 320)
        Me.ItemForColour.Name = "ItemForColour"
        Me.ItemForColour.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForColour.Size = New System.Drawing.Size(596, 40)
        Me.ItemForColour.Text = "Colour"
        Me.ItemForColour.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForNotName
        '
        Me.ItemForNotName.Control = Me.NotNameTextEdit
        Me.ItemForNotName.CustomizationFormText = "Name"
        Me.ItemForNotName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForNotName.Name = "ItemForNotName"
        Me.ItemForNotName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNotName.Size = New System.Drawing.Size(596, 40)
        Me.ItemForNotName.Text = "Name"
        Me.ItemForNotName.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForPromptCount
        '
        Me.ItemForPromptCount.Control = Me.PromptCountSpinEdit
        Me.ItemForPromptCount.CustomizationFormText = "Prompt Count on not logged out"
        Me.ItemForPromptCount.Location = New System.Drawing.Point(0, 360)
        Me.ItemForPromptCount.Name = "ItemForPromptCount"
        Me.ItemForPromptCount.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForPromptCount.Size = New System.Drawing.Size(596, 40)
        Me.ItemForPromptCount.Text = "Prompt Count "
        Me.ItemForPromptCount.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForPromptDelayMS
        '
        Me.ItemForPromptDelayMS.Control = Me.PromptDelaySecondsSpinEdit
        Me.ItemForPromptDelayMS.CustomizationFormText = "Prompt Delay In Minutes"
        Me.ItemForPromptDelayMS.Location = New System.Drawing.Point(0, 400)
        Me.ItemForPromptDelayMS.Name = "ItemForPromptDelayMS"
        Me.ItemForPromptDelayMS.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForPromptDelayMS.Size = New System.Drawing.Size(596, 40)
        Me.ItemForPromptDelayMS.Text = "Prompt Delay In Minutes if Still Logged In"
        Me.ItemForPromptDelayMS.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForAlertTypeString
        '
        Me.ItemForAlertTypeString.Control = Me.AlertTypeStringTextEdit
        Me.ItemForAlertTypeString.Location = New System.Drawing.Point(0, 40)
        Me.ItemForAlertTypeString.Name = "ItemForAlertTypeString"
        Me.ItemForAlertTypeString.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAlertTypeString.Size = New System.Drawing.Size(596, 40)
        Me.ItemForAlertTypeString.Text = "Alert Type"
        Me.ItemForAlertTypeString.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForMemberGroupPKs
        '
        Me.ItemForMemberGroupPKs.Control = Me.MemberGroupPKsCheckedComboBoxEdit
        Me.ItemForMemberGroupPKs.Location = New System.Drawing.Point(0, 80)
        Me.ItemForMemberGroupPKs.Name = "ItemForMemberGroupPKs"
        Me.ItemForMemberGroupPKs.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMemberGroupPKs.Size = New System.Drawing.Size(596, 40)
        Me.ItemForMemberGroupPKs.Text = "Tiers"
        Me.ItemForMemberGroupPKs.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForDaysAfter
        '
        Me.ItemForDaysAfter.Control = Me.DaysAfterSpinEdit
        Me.ItemForDaysAfter.Location = New System.Drawing.Point(0, 440)
        Me.ItemForDaysAfter.Name = "ItemForDaysAfter"
        Me.ItemForDaysAfter.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDaysAfter.Size = New System.Drawing.Size(596, 40)
        Me.ItemForDaysAfter.Text = "Days After Birthday"
        Me.ItemForDaysAfter.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForDaysBefore
        '
        Me.ItemForDaysBefore.Control = Me.DaysBeforeSpinEdit
        Me.ItemForDaysBefore.Location = New System.Drawing.Point(0, 480)
        Me.ItemForDaysBefore.Name = "ItemForDaysBefore"
        Me.ItemForDaysBefore.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDaysBefore.Size = New System.Drawing.Size(596, 40)
        Me.ItemForDaysBefore.Text = "Days Before Birthday"
        Me.ItemForDaysBefore.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForReverseIdentifier
        '
        Me.ItemForReverseIdentifier.Control = Me.ReverseIdentifierTextEdit
        Me.ItemForReverseIdentifier.Location = New System.Drawing.Point(0, 560)
        Me.ItemForReverseIdentifier.Name = "ItemForReverseIdentifier"
        Me.ItemForReverseIdentifier.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForReverseIdentifier.Size = New System.Drawing.Size(596, 40)
        Me.ItemForReverseIdentifier.Text = "Reverse Identifier"
        Me.ItemForReverseIdentifier.TextSize = New System.Drawing.Size(196, 13)
        '
        'ItemForReverseNotType
        '
        Me.ItemForReverseNotType.Control = Me.ReverseNotTypeLookupEdit
        Me.ItemForReverseNotType.Location = New System.Drawing.Point(0, 520)
        Me.ItemForReverseNotType.Name = "ItemForReverseNotType"
        Me.ItemForReverseNotType.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForReverseNotType.Size = New System.Drawing.Size(596, 40)
        Me.ItemForReverseNotType.Text = "Reverse Notification"
        Me.ItemForReverseNotType.TextSize = New System.Drawing.Size(196, 13)
        '
        'SMachineIDTextEdit
        '
        Me.SMachineIDTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "SMachineID", True))
        Me.SMachineIDTextEdit.Location = New System.Drawing.Point(241, 620)
        Me.SMachineIDTextEdit.MenuManager = Me.BarManager1
        Me.SMachineIDTextEdit.Name = "SMachineIDTextEdit"
        Me.SMachineIDTextEdit.Size = New System.Drawing.Size(355, 20)
        Me.SMachineIDTextEdit.StyleController = Me.DataLayoutControl1
        Me.SMachineIDTextEdit.TabIndex = 24
        '
        'ItemForSMachineID
        '
        Me.ItemForSMachineID.Control = Me.SMachineIDTextEdit
        Me.ItemForSMachineID.Location = New System.Drawing.Point(0, 600)
        Me.ItemForSMachineID.Name = "ItemForSMachineID"
        Me.ItemForSMachineID.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForSMachineID.Size = New System.Drawing.Size(596, 46)
        Me.ItemForSMachineID.Text = "Machine ID"
        Me.ItemForSMachineID.TextSize = New System.Drawing.Size(196, 13)
        '
        'frmAlertEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(744, 737)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAlertEdit"
        Me.Text = "Edit Alert"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlertBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.AlertNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxValueSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZonePKsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGroupPKsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationGroup_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PromptDelaySecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PromptCountSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemberGroupPKsCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemberGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlertTypeStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DaysAfterSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DaysBeforeSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReverseIdentifierTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReverseNotTypeLookupEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAlertName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMaxValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZonePKs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserGroupPKs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPromptCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPromptDelayMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAlertTypeString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMemberGroupPKs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDaysAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDaysBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReverseIdentifier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReverseNotType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SMachineIDTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSMachineID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents AlertBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents AlertNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MaxValueSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForAlertName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMaxValue As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZonePKs As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUserGroupPKs As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ZonePKsTextEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents UserGroupPKsTextEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents UserGroupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NotNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EscalationGroup_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ColourColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents NotifyGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForNotName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEscalationGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotifyGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForColour As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PromptDelaySecondsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents PromptCountSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForPromptDelayMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPromptCount As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MemberGroupPKsCheckedComboBoxEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ItemForMemberGroupPKs As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MemberGroupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AlertTypeStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForAlertTypeString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DaysAfterSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents DaysBeforeSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForDaysAfter As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDaysBefore As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReverseIdentifierTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ReverseNotTypeLookupEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForReverseIdentifier As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForReverseNotType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SMachineIDTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForSMachineID As DevExpress.XtraLayout.LayoutControlItem

End Class
