<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCountMeAlert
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCountMeAlert))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.AlertBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.AlertNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ZonePKsTextEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ColourColorEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.EscalationGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NotifyGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.PromptDelayInMinutesTextEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.PromptCountSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ReverseIdentifierTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ReverseNotTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.CMAlertTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ItemForAlertName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForZonePKs = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForColour = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEscalationGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPromptDelayInMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPromptCount = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReverseIdentifier = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReverseNotType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCMAlertType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.UserGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MemberGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SMachineIDTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForSMachineID = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlertBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.AlertNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZonePKsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PromptDelayInMinutesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PromptCountSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReverseIdentifierTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReverseNotTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CMAlertTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAlertName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZonePKs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPromptDelayInMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPromptCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReverseIdentifier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReverseNotType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCMAlertType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemberGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.barDockControlTop.Size = New System.Drawing.Size(731, 32)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 608)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(731, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 32)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 576)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(731, 32)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 576)
        '
        'AlertBindingSource
        '
        Me.AlertBindingSource.DataSource = GetType(DAL.OBJ.Alert)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.AlertNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZonePKsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ColourColorEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EscalationGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PromptDelayInMinutesTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PromptCountSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReverseIdentifierTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReverseNotTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CMAlertTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SMachineIDTextEdit)
        Me.DataLayoutControl1.DataSource = Me.AlertBindingSource
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForAlertName})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(46, 56)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(608, 539)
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
        'ZonePKsTextEdit
        '
        Me.ZonePKsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "ZonePKs", True))
        Me.ZonePKsTextEdit.Location = New System.Drawing.Point(162, 100)
        Me.ZonePKsTextEdit.MenuManager = Me.BarManager1
        Me.ZonePKsTextEdit.Name = "ZonePKsTextEdit"
        Me.ZonePKsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ZonePKsTextEdit.Properties.DataSource = Me.ZoneBindingSource
        Me.ZonePKsTextEdit.Properties.DisplayMember = "ZoneName"
        Me.ZonePKsTextEdit.Properties.SelectAllItemVisible = False
        Me.ZonePKsTextEdit.Properties.ValueMember = "PrimaryKey"
        Me.ZonePKsTextEdit.Size = New System.Drawing.Size(426, 20)
        Me.ZonePKsTextEdit.StyleController = Me.DataLayoutControl1
        Me.ZonePKsTextEdit.TabIndex = 7
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'NotNameTextEdit
        '
        Me.NotNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "NotName", True))
        Me.NotNameTextEdit.Location = New System.Drawing.Point(162, 20)
        Me.NotNameTextEdit.MenuManager = Me.BarManager1
        Me.NotNameTextEdit.Name = "NotNameTextEdit"
        Me.NotNameTextEdit.Size = New System.Drawing.Size(426, 20)
        Me.NotNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotNameTextEdit.TabIndex = 12
        '
        'ColourColorEdit
        '
        Me.ColourColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "Colour", True))
        Me.ColourColorEdit.EditValue = System.Drawing.Color.Empty
        Me.ColourColorEdit.Location = New System.Drawing.Point(162, 140)
        Me.ColourColorEdit.MenuManager = Me.BarManager1
        Me.ColourColorEdit.Name = "ColourColorEdit"
        Me.ColourColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColourColorEdit.Properties.NullColor = System.Drawing.Color.Empty
        Me.ColourColorEdit.Size = New System.Drawing.Size(426, 20)
        Me.ColourColorEdit.StyleController = Me.DataLayoutControl1
        Me.ColourColorEdit.TabIndex = 15
        '
        'EscalationGroup_ParentTextEdit
        '
        Me.EscalationGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "EscalationGroup_Parent", True))
        Me.EscalationGroup_ParentTextEdit.Location = New System.Drawing.Point(162, 180)
        Me.EscalationGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.EscalationGroup_ParentTextEdit.Name = "EscalationGroup_ParentTextEdit"
        Me.EscalationGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EscalationGroup_ParentTextEdit.Properties.NullText = ""
        Me.EscalationGroup_ParentTextEdit.Size = New System.Drawing.Size(426, 20)
        Me.EscalationGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.EscalationGroup_ParentTextEdit.TabIndex = 25
        '
        'NotifyGroup_ParentTextEdit
        '
        Me.NotifyGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "NotifyGroup_Parent", True))
        Me.NotifyGroup_ParentTextEdit.Location = New System.Drawing.Point(162, 220)
        Me.NotifyGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.NotifyGroup_ParentTextEdit.Name = "NotifyGroup_ParentTextEdit"
        Me.NotifyGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyGroup_ParentTextEdit.Properties.NullText = ""
        Me.NotifyGroup_ParentTextEdit.Size = New System.Drawing.Size(426, 20)
        Me.NotifyGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyGroup_ParentTextEdit.TabIndex = 26
        '
        'PromptDelayInMinutesTextEdit
        '
        Me.PromptDelayInMinutesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "PromptDelayInMinutes", True))
        Me.PromptDelayInMinutesTextEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.PromptDelayInMinutesTextEdit.Location = New System.Drawing.Point(167, 315)
        Me.PromptDelayInMinutesTextEdit.MenuManager = Me.BarManager1
        Me.PromptDelayInMinutesTextEdit.Name = "PromptDelayInMinutesTextEdit"
        Me.PromptDelayInMinutesTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.PromptDelayInMinutesTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.PromptDelayInMinutesTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PromptDelayInMinutesTextEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.PromptDelayInMinutesTextEdit.Properties.Mask.EditMask = "N0"
        Me.PromptDelayInMinutesTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.PromptDelayInMinutesTextEdit.Size = New System.Drawing.Size(416, 20)
        Me.PromptDelayInMinutesTextEdit.StyleController = Me.DataLayoutControl1
        Me.PromptDelayInMinutesTextEdit.TabIndex = 27
        '
        'PromptCountSpinEdit
        '
        Me.PromptCountSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "PromptCount", True))
        Me.PromptCountSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.PromptCountSpinEdit.Location = New System.Drawing.Point(167, 265)
        Me.PromptCountSpinEdit.MenuManager = Me.BarManager1
        Me.PromptCountSpinEdit.Name = "PromptCountSpinEdit"
        Me.PromptCountSpinEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.PromptCountSpinEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.PromptCountSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PromptCountSpinEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.PromptCountSpinEdit.Properties.Mask.EditMask = "N0"
        Me.PromptCountSpinEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.PromptCountSpinEdit.Size = New System.Drawing.Size(416, 20)
        Me.PromptCountSpinEdit.StyleController = Me.DataLayoutControl1
        Me.PromptCountSpinEdit.TabIndex = 28
        '
        'ReverseIdentifierTextEdit
        '
        Me.ReverseIdentifierTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "ReverseIdentifier", True))
        Me.ReverseIdentifierTextEdit.Location = New System.Drawing.Point(167, 415)
        Me.ReverseIdentifierTextEdit.MenuManager = Me.BarManager1
        Me.ReverseIdentifierTextEdit.Name = "ReverseIdentifierTextEdit"
        Me.ReverseIdentifierTextEdit.Size = New System.Drawing.Size(416, 20)
        Me.ReverseIdentifierTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReverseIdentifierTextEdit.TabIndex = 29
        '
        'ReverseNotTypeLookUpEdit
        '
        Me.ReverseNotTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "ReverseNotType", True))
        Me.ReverseNotTypeLookUpEdit.Location = New System.Drawing.Point(167, 365)
        Me.ReverseNotTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.ReverseNotTypeLookUpEdit.Name = "ReverseNotTypeLookUpEdit"
        Me.ReverseNotTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReverseNotTypeLookUpEdit.Properties.NullText = ""
        Me.ReverseNotTypeLookUpEdit.Size = New System.Drawing.Size(416, 20)
        Me.ReverseNotTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ReverseNotTypeLookUpEdit.TabIndex = 30
        '
        'CMAlertTypeLookUpEdit
        '
        Me.CMAlertTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "CMAlertType", True))
        Me.CMAlertTypeLookUpEdit.Location = New System.Drawing.Point(162, 60)
        Me.CMAlertTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.CMAlertTypeLookUpEdit.Name = "CMAlertTypeLookUpEdit"
        Me.CMAlertTypeLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.CMAlertTypeLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.CMAlertTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CMAlertTypeLookUpEdit.Properties.NullText = ""
        Me.CMAlertTypeLookUpEdit.Properties.PopupSizeable = False
        Me.CMAlertTypeLookUpEdit.Size = New System.Drawing.Size(426, 20)
        Me.CMAlertTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.CMAlertTypeLookUpEdit.TabIndex = 31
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
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(608, 539)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForZonePKs, Me.ItemForColour, Me.ItemForNotName, Me.ItemForEscalationGroup_Parent, Me.ItemForNotifyGroup_Parent, Me.ItemForPromptDelayInMinutes, Me.ItemForPromptCount, Me.ItemForReverseIdentifier, Me.ItemForReverseNotType, Me.ItemForCMAlertType, Me.ItemForSMachineID})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(588, 519)
        '
        'ItemForZonePKs
        '
        Me.ItemForZonePKs.Control = Me.ZonePKsTextEdit
        Me.ItemForZonePKs.CustomizationFormText = "Zone PKs"
        Me.ItemForZonePKs.Location = New System.Drawing.Point(0, 80)
        Me.ItemForZonePKs.Name = "ItemForZonePKs"
        Me.ItemForZonePKs.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForZonePKs.Size = New System.Drawing.Size(588, 40)
        Me.ItemForZonePKs.Text = "Zones"
        Me.ItemForZonePKs.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForColour
        '
        Me.ItemForColour.Control = Me.ColourColorEdit
        Me.ItemForColour.CustomizationFormText = "Colour"
        Me.ItemForColour.Location = New System.Drawing.Point(0, 120)
        Me.ItemForColour.Name = "ItemForColour"
        Me.ItemForColour.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForColour.Size = New System.Drawing.Size(588, 40)
        Me.ItemForColour.Text = "Colour"
        Me.ItemForColour.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForNotName
        '
        Me.ItemForNotName.Control = Me.NotNameTextEdit
        Me.ItemForNotName.CustomizationFormText = "Name"
        Me.ItemForNotName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForNotName.Name = "ItemForNotName"
        Me.ItemForNotName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNotName.Size = New System.Drawing.Size(588, 40)
        Me.ItemForNotName.Text = "Name"
        Me.ItemForNotName.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForEscalationGroup_Parent
        '
        Me.ItemForEscalationGroup_Parent.Control = Me.EscalationGroup_ParentTextEdit
        Me.ItemForEscalationGroup_Parent.Location = New System.Drawing.Point(0, 160)
        Me.ItemForEscalationGroup_Parent.Name = "ItemForEscalationGroup_Parent"
        Me.ItemForEscalationGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForEscalationGroup_Parent.Size = New System.Drawing.Size(588, 40)
        Me.ItemForEscalationGroup_Parent.Text = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForNotifyGroup_Parent
        '
        Me.ItemForNotifyGroup_Parent.Control = Me.NotifyGroup_ParentTextEdit
        Me.ItemForNotifyGroup_Parent.Location = New System.Drawing.Point(0, 200)
        Me.ItemForNotifyGroup_Parent.Name = "ItemForNotifyGroup_Parent"
        Me.ItemForNotifyGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNotifyGroup_Parent.Size = New System.Drawing.Size(588, 40)
        Me.ItemForNotifyGroup_Parent.Text = "Notification Group"
        Me.ItemForNotifyGroup_Parent.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForPromptDelayInMinutes
        '
        Me.ItemForPromptDelayInMinutes.Control = Me.PromptDelayInMinutesTextEdit
        Me.ItemForPromptDelayInMinutes.Location = New System.Drawing.Point(0, 290)
        Me.ItemForPromptDelayInMinutes.Name = "ItemForPromptDelayInMinutes"
        Me.ItemForPromptDelayInMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForPromptDelayInMinutes.Size = New System.Drawing.Size(588, 50)
        Me.ItemForPromptDelayInMinutes.Text = "Prompt Delay In Minutes"
        Me.ItemForPromptDelayInMinutes.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForPromptCount
        '
        Me.ItemForPromptCount.Control = Me.PromptCountSpinEdit
        Me.ItemForPromptCount.Location = New System.Drawing.Point(0, 240)
        Me.ItemForPromptCount.Name = "ItemForPromptCount"
        Me.ItemForPromptCount.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForPromptCount.Size = New System.Drawing.Size(588, 50)
        Me.ItemForPromptCount.Text = "Prompt Count"
        Me.ItemForPromptCount.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForReverseIdentifier
        '
        Me.ItemForReverseIdentifier.Control = Me.ReverseIdentifierTextEdit
        Me.ItemForReverseIdentifier.Location = New System.Drawing.Point(0, 390)
        Me.ItemForReverseIdentifier.Name = "ItemForReverseIdentifier"
        Me.ItemForReverseIdentifier.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReverseIdentifier.Size = New System.Drawing.Size(588, 50)
        Me.ItemForReverseIdentifier.Text = "Reverse Identifier"
        Me.ItemForReverseIdentifier.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForReverseNotType
        '
        Me.ItemForReverseNotType.Control = Me.ReverseNotTypeLookUpEdit
        Me.ItemForReverseNotType.Location = New System.Drawing.Point(0, 340)
        Me.ItemForReverseNotType.Name = "ItemForReverseNotType"
        Me.ItemForReverseNotType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReverseNotType.Size = New System.Drawing.Size(588, 50)
        Me.ItemForReverseNotType.Text = "Reverse Not Type"
        Me.ItemForReverseNotType.TextSize = New System.Drawing.Size(117, 13)
        '
        'ItemForCMAlertType
        '
        Me.ItemForCMAlertType.Control = Me.CMAlertTypeLookUpEdit
        Me.ItemForCMAlertType.Location = New System.Drawing.Point(0, 40)
        Me.ItemForCMAlertType.Name = "ItemForCMAlertType"
        Me.ItemForCMAlertType.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForCMAlertType.Size = New System.Drawing.Size(588, 40)
        Me.ItemForCMAlertType.Text = "CountMe Alert Type"
        Me.ItemForCMAlertType.TextSize = New System.Drawing.Size(117, 13)
        '
        'UserGroupBindingSource
        '
        Me.UserGroupBindingSource.DataSource = GetType(DAL.OBJ.UserGroup)
        '
        'MemberGroupBindingSource
        '
        Me.MemberGroupBindingSource.DataSource = GetType(DAL.OBJ.MemberGroup)
        '
        'SMachineIDTextEdit
        '
        Me.SMachineIDTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.AlertBindingSource, "SMachineID", True))
        Me.SMachineIDTextEdit.Location = New System.Drawing.Point(167, 465)
        Me.SMachineIDTextEdit.MenuManager = Me.BarManager1
        Me.SMachineIDTextEdit.Name = "SMachineIDTextEdit"
        Me.SMachineIDTextEdit.Size = New System.Drawing.Size(416, 20)
        Me.SMachineIDTextEdit.StyleController = Me.DataLayoutControl1
        Me.SMachineIDTextEdit.TabIndex = 32
        '
        'ItemForSMachineID
        '
        Me.ItemForSMachineID.Control = Me.SMachineIDTextEdit
        Me.ItemForSMachineID.Location = New System.Drawing.Point(0, 440)
        Me.ItemForSMachineID.Name = "ItemForSMachineID"
        Me.ItemForSMachineID.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSMachineID.Size = New System.Drawing.Size(588, 79)
        Me.ItemForSMachineID.Text = "Machine ID"
        Me.ItemForSMachineID.TextSize = New System.Drawing.Size(117, 13)
        '
        'frmCountMeAlert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(731, 608)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCountMeAlert"
        Me.Text = "People Count Alert"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlertBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.AlertNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZonePKsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PromptDelayInMinutesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PromptCountSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReverseIdentifierTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReverseNotTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CMAlertTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAlertName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZonePKs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPromptDelayInMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPromptCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReverseIdentifier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReverseNotType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCMAlertType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemberGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents AlertBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents AlertNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForAlertName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZonePKs As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ZonePKsTextEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ZoneBindingSource As BindingSource
    Friend WithEvents UserGroupBindingSource As BindingSource
    Friend WithEvents NotNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ColourColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents ItemForNotName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForColour As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MemberGroupBindingSource As BindingSource
    Friend WithEvents EscalationGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents NotifyGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForEscalationGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotifyGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPromptDelayInMinutes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PromptDelayInMinutesTextEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents PromptCountSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForPromptCount As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReverseIdentifierTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ReverseNotTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForReverseIdentifier As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForReverseNotType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CMAlertTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForCMAlertType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SMachineIDTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForSMachineID As DevExpress.XtraLayout.LayoutControlItem
End Class
