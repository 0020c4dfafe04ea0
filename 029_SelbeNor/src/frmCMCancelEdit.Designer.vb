<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCMCancelEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCMCancelEdit))
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.CancelTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.CMCancelBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDefinitions = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.NotifyEventPKsCheckedComboBoxEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NotifyMachineGroup_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.CloseCallTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.SetAcknowlegedStateCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.SNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForCancelType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyEventPKs = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyMachineGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCloseCallType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSetAcknowlegedState = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.CancelTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CMCancelBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventPKsCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyMachineGroup_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CloseCallTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SetAcknowlegedStateCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCancelType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyEventPKs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyMachineGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCloseCallType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSetAcknowlegedState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.CancelTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyEventPKsCheckedComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyMachineGroup_ParentLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CloseCallTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SetAcknowlegedStateCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SNameTextEdit)
        Me.DataLayoutControl1.DataSource = Me.CMCancelBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(19, 69)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.Root
        Me.DataLayoutControl1.Size = New System.Drawing.Size(526, 382)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'CancelTypeLookUpEdit
        '
        Me.CancelTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMCancelBindingSource, "CancelType", True))
        Me.CancelTypeLookUpEdit.Location = New System.Drawing.Point(177, 75)
        Me.CancelTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.CancelTypeLookUpEdit.Name = "CancelTypeLookUpEdit"
        Me.CancelTypeLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.CancelTypeLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.CancelTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CancelTypeLookUpEdit.Properties.NullText = ""
        Me.CancelTypeLookUpEdit.Properties.PopupSizeable = False
        Me.CancelTypeLookUpEdit.Size = New System.Drawing.Size(324, 20)
        Me.CancelTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.CancelTypeLookUpEdit.TabIndex = 4
        '
        'CMCancelBindingSource
        '
        Me.CMCancelBindingSource.DataSource = GetType(DAL.OBJ.CMCancel)
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.BarDelete, Me.BarExit, Me.BarButtonItem1, Me.BarDefinitions})
        Me.BarManager1.MaxItemId = 5
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDefinitions, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.CausesValidation = True
        Me.BarSave.Id = 0
        Me.BarSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.BarSave.Name = "BarSave"
        '
        'BarDefinitions
        '
        Me.BarDefinitions.Caption = "Definitions"
        Me.BarDefinitions.Id = 4
        Me.BarDefinitions.ImageOptions.Image = My.Resources.Resources._32_Write_Letter
        Me.BarDefinitions.Name = "BarDefinitions"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(633, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 588)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(633, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 548)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(633, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 548)
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete"
        Me.BarDelete.Id = 1
        Me.BarDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
        Me.BarDelete.Name = "BarDelete"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Definitions"
        Me.BarButtonItem1.Id = 3
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'NotifyEventPKsCheckedComboBoxEdit
        '
        Me.NotifyEventPKsCheckedComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMCancelBindingSource, "NotifyEventPKs", True))
        Me.NotifyEventPKsCheckedComboBoxEdit.Location = New System.Drawing.Point(177, 125)
        Me.NotifyEventPKsCheckedComboBoxEdit.MenuManager = Me.BarManager1
        Me.NotifyEventPKsCheckedComboBoxEdit.Name = "NotifyEventPKsCheckedComboBoxEdit"
        Me.NotifyEventPKsCheckedComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyEventPKsCheckedComboBoxEdit.Properties.DataSource = Me.NotifyEventBindingSource
        Me.NotifyEventPKsCheckedComboBoxEdit.Properties.DisplayMember = "NotName"
        Me.NotifyEventPKsCheckedComboBoxEdit.Properties.ValueMember = "PrimaryKey"
        Me.NotifyEventPKsCheckedComboBoxEdit.Size = New System.Drawing.Size(324, 20)
        Me.NotifyEventPKsCheckedComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyEventPKsCheckedComboBoxEdit.TabIndex = 5
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'NotifyMachineGroup_ParentLookUpEdit
        '
        Me.NotifyMachineGroup_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMCancelBindingSource, "NotifyMachineGroup_Parent", True))
        Me.NotifyMachineGroup_ParentLookUpEdit.Location = New System.Drawing.Point(177, 175)
        Me.NotifyMachineGroup_ParentLookUpEdit.MenuManager = Me.BarManager1
        Me.NotifyMachineGroup_ParentLookUpEdit.Name = "NotifyMachineGroup_ParentLookUpEdit"
        Me.NotifyMachineGroup_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyMachineGroup_ParentLookUpEdit.Properties.DataSource = Me.NotifyEventBindingSource
        Me.NotifyMachineGroup_ParentLookUpEdit.Properties.DisplayMember = "GetTableName"
        Me.NotifyMachineGroup_ParentLookUpEdit.Properties.NullText = ""
        Me.NotifyMachineGroup_ParentLookUpEdit.Size = New System.Drawing.Size(324, 20)
        Me.NotifyMachineGroup_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyMachineGroup_ParentLookUpEdit.TabIndex = 6
        '
        'CloseCallTypeLookUpEdit
        '
        Me.CloseCallTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMCancelBindingSource, "CloseCallType", True))
        Me.CloseCallTypeLookUpEdit.Location = New System.Drawing.Point(177, 275)
        Me.CloseCallTypeLookUpEdit.MenuManager = Me.BarManager1
        Me.CloseCallTypeLookUpEdit.Name = "CloseCallTypeLookUpEdit"
        Me.CloseCallTypeLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.CloseCallTypeLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.CloseCallTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CloseCallTypeLookUpEdit.Properties.NullText = ""
        Me.CloseCallTypeLookUpEdit.Properties.PopupSizeable = False
        Me.CloseCallTypeLookUpEdit.Size = New System.Drawing.Size(324, 20)
        Me.CloseCallTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.CloseCallTypeLookUpEdit.TabIndex = 9
        '
        'SetAcknowlegedStateCheckEdit
        '
        Me.SetAcknowlegedStateCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMCancelBindingSource, "SetAcknowlegedState", True))
        Me.SetAcknowlegedStateCheckEdit.Location = New System.Drawing.Point(177, 225)
        Me.SetAcknowlegedStateCheckEdit.MenuManager = Me.BarManager1
        Me.SetAcknowlegedStateCheckEdit.Name = "SetAcknowlegedStateCheckEdit"
        Me.SetAcknowlegedStateCheckEdit.Properties.Caption = ""
        Me.SetAcknowlegedStateCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.SetAcknowlegedStateCheckEdit.Size = New System.Drawing.Size(324, 20)
        Me.SetAcknowlegedStateCheckEdit.StyleController = Me.DataLayoutControl1
        Me.SetAcknowlegedStateCheckEdit.TabIndex = 10
        '
        'SNameTextEdit
        '
        Me.SNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMCancelBindingSource, "SName", True))
        Me.SNameTextEdit.Location = New System.Drawing.Point(177, 25)
        Me.SNameTextEdit.MenuManager = Me.BarManager1
        Me.SNameTextEdit.Name = "SNameTextEdit"
        Me.SNameTextEdit.Size = New System.Drawing.Size(324, 20)
        Me.SNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.SNameTextEdit.TabIndex = 11
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(526, 382)
        Me.Root.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AllowDrawBackground = False
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForCancelType, Me.ItemForNotifyEventPKs, Me.ItemForNotifyMachineGroup_Parent, Me.ItemForCloseCallType, Me.ItemForSetAcknowlegedState, Me.ItemForSName})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(506, 362)
        '
        'ItemForCancelType
        '
        Me.ItemForCancelType.Control = Me.CancelTypeLookUpEdit
        Me.ItemForCancelType.Location = New System.Drawing.Point(0, 50)
        Me.ItemForCancelType.Name = "ItemForCancelType"
        Me.ItemForCancelType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForCancelType.Size = New System.Drawing.Size(506, 50)
        Me.ItemForCancelType.Text = "Call Type"
        Me.ItemForCancelType.TextSize = New System.Drawing.Size(140, 13)
        '
        'ItemForNotifyEventPKs
        '
        Me.ItemForNotifyEventPKs.Control = Me.NotifyEventPKsCheckedComboBoxEdit
        Me.ItemForNotifyEventPKs.Location = New System.Drawing.Point(0, 100)
        Me.ItemForNotifyEventPKs.Name = "ItemForNotifyEventPKs"
        Me.ItemForNotifyEventPKs.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNotifyEventPKs.Size = New System.Drawing.Size(506, 50)
        Me.ItemForNotifyEventPKs.Text = "Notifications"
        Me.ItemForNotifyEventPKs.TextSize = New System.Drawing.Size(140, 13)
        '
        'ItemForNotifyMachineGroup_Parent
        '
        Me.ItemForNotifyMachineGroup_Parent.Control = Me.NotifyMachineGroup_ParentLookUpEdit
        Me.ItemForNotifyMachineGroup_Parent.Location = New System.Drawing.Point(0, 150)
        Me.ItemForNotifyMachineGroup_Parent.Name = "ItemForNotifyMachineGroup_Parent"
        Me.ItemForNotifyMachineGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNotifyMachineGroup_Parent.Size = New System.Drawing.Size(506, 50)
        Me.ItemForNotifyMachineGroup_Parent.Text = "Machine Group"
        Me.ItemForNotifyMachineGroup_Parent.TextSize = New System.Drawing.Size(140, 13)
        '
        'ItemForCloseCallType
        '
        Me.ItemForCloseCallType.Control = Me.CloseCallTypeLookUpEdit
        Me.ItemForCloseCallType.Location = New System.Drawing.Point(0, 250)
        Me.ItemForCloseCallType.Name = "ItemForCloseCallType"
        Me.ItemForCloseCallType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForCloseCallType.Size = New System.Drawing.Size(506, 112)
        Me.ItemForCloseCallType.Text = "Close Call Authorisation Type"
        Me.ItemForCloseCallType.TextSize = New System.Drawing.Size(140, 13)
        '
        'ItemForSetAcknowlegedState
        '
        Me.ItemForSetAcknowlegedState.Control = Me.SetAcknowlegedStateCheckEdit
        Me.ItemForSetAcknowlegedState.Location = New System.Drawing.Point(0, 200)
        Me.ItemForSetAcknowlegedState.Name = "ItemForSetAcknowlegedState"
        Me.ItemForSetAcknowlegedState.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSetAcknowlegedState.Size = New System.Drawing.Size(506, 50)
        Me.ItemForSetAcknowlegedState.Text = "Set Acknowleged State"
        Me.ItemForSetAcknowlegedState.TextSize = New System.Drawing.Size(140, 13)
        '
        'ItemForSName
        '
        Me.ItemForSName.Control = Me.SNameTextEdit
        Me.ItemForSName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForSName.Name = "ItemForSName"
        Me.ItemForSName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSName.Size = New System.Drawing.Size(506, 50)
        Me.ItemForSName.Text = "Name"
        Me.ItemForSName.TextSize = New System.Drawing.Size(140, 13)
        '
        'Timer1
        '
        '
        'frmCMCancelEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.ClientSize = New System.Drawing.Size(633, 588)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCMCancelEdit"
        Me.Text = "frmCMCancelEdit"
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.CancelTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CMCancelBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventPKsCheckedComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyMachineGroup_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CloseCallTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SetAcknowlegedStateCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCancelType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyEventPKs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyMachineGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCloseCallType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSetAcknowlegedState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents CMCancelBindingSource As BindingSource
    Friend WithEvents CancelTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForCancelType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NotifyMachineGroup_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForNotifyMachineGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CloseCallTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents SetAcknowlegedStateCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForCloseCallType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSetAcknowlegedState As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForSName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarDefinitions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NotifyEventBindingSource As BindingSource
    Friend WithEvents Timer1 As Timer
    Friend WithEvents NotifyEventPKsCheckedComboBoxEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ItemForNotifyEventPKs As DevExpress.XtraLayout.LayoutControlItem
End Class
