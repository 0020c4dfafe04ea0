<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestForm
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
        Me.barEdit = New DevExpress.XtraBars.BarButtonItem()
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
        Me.Zone_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForEscalationGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZone_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForStartTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEndTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUseCMShiftTimes = New DevExpress.XtraLayout.LayoutControlItem()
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
        CType(Me.Zone_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZone_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUseCMShiftTimes, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.barEdit.Id = 3
        Me.barEdit.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barEdit.Name = "barEdit"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(833, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 640)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(833, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 601)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(833, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 601)
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Notification"
        Me.BarAdd.Id = 0
        Me.BarAdd.ImageOptions.Image = My.Resources.Resources.ADD_RECORD
        Me.BarAdd.Name = "BarAdd"
        '
        'barDelete
        '
        Me.barDelete.Caption = "Delete Notification"
        Me.barDelete.Id = 1
        Me.barDelete.ImageOptions.Image = My.Resources.Resources.Delete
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
        Me.DataLayoutControl1.Controls.Add(Me.Zone_ParentTextEdit)
        Me.DataLayoutControl1.DataSource = Me.CMENotificationBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(54, 76)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(643, 500)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'UseCMShiftTimesCheckEdit
        '
        Me.UseCMShiftTimesCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "UseCMShiftTimes", True))
        Me.UseCMShiftTimesCheckEdit.Location = New System.Drawing.Point(119, 225)
        Me.UseCMShiftTimesCheckEdit.MenuManager = Me.BarManager1
        Me.UseCMShiftTimesCheckEdit.Name = "UseCMShiftTimesCheckEdit"
        Me.UseCMShiftTimesCheckEdit.Properties.Caption = ""
        Me.UseCMShiftTimesCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.UseCMShiftTimesCheckEdit.Size = New System.Drawing.Size(499, 19)
        Me.UseCMShiftTimesCheckEdit.StyleController = Me.DataLayoutControl1
        Me.UseCMShiftTimesCheckEdit.TabIndex = 4
        '
        'CMENotificationBindingSource
        '
        Me.CMENotificationBindingSource.DataSource = GetType(DAL.OBJ.CMENotification)
        '
        'NotNameTextEdit
        '
        Me.NotNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "NotName", True))
        Me.NotNameTextEdit.Location = New System.Drawing.Point(119, 25)
        Me.NotNameTextEdit.MenuManager = Me.BarManager1
        Me.NotNameTextEdit.Name = "NotNameTextEdit"
        Me.NotNameTextEdit.Size = New System.Drawing.Size(499, 20)
        Me.NotNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotNameTextEdit.TabIndex = 9
        '
        'EndTimeDateEdit
        '
        Me.EndTimeDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "EndTime", True))
        Me.EndTimeDateEdit.EditValue = Nothing
        Me.EndTimeDateEdit.Location = New System.Drawing.Point(119, 324)
        Me.EndTimeDateEdit.MenuManager = Me.BarManager1
        Me.EndTimeDateEdit.Name = "EndTimeDateEdit"
        Me.EndTimeDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndTimeDateEdit.Properties.DisplayFormat.FormatString = "t"
        Me.EndTimeDateEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.EndTimeDateEdit.Properties.EditFormat.FormatString = "t"
        Me.EndTimeDateEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.EndTimeDateEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.EndTimeDateEdit.Properties.Mask.EditMask = "t"
        Me.EndTimeDateEdit.Size = New System.Drawing.Size(499, 20)
        Me.EndTimeDateEdit.StyleController = Me.DataLayoutControl1
        Me.EndTimeDateEdit.TabIndex = 8
        '
        'StartTimeDateEdit
        '
        Me.StartTimeDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "StartTime", True))
        Me.StartTimeDateEdit.EditValue = Nothing
        Me.StartTimeDateEdit.Location = New System.Drawing.Point(119, 274)
        Me.StartTimeDateEdit.MenuManager = Me.BarManager1
        Me.StartTimeDateEdit.Name = "StartTimeDateEdit"
        Me.StartTimeDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartTimeDateEdit.Properties.DisplayFormat.FormatString = "t"
        Me.StartTimeDateEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.StartTimeDateEdit.Properties.EditFormat.FormatString = "t"
        Me.StartTimeDateEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.StartTimeDateEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.StartTimeDateEdit.Properties.Mask.EditMask = "t"
        Me.StartTimeDateEdit.Size = New System.Drawing.Size(499, 20)
        Me.StartTimeDateEdit.StyleController = Me.DataLayoutControl1
        Me.StartTimeDateEdit.TabIndex = 7
        '
        'NotifyGroup_ParentTextEdit
        '
        Me.NotifyGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "NotifyGroup_Parent", True))
        Me.NotifyGroup_ParentTextEdit.Location = New System.Drawing.Point(119, 125)
        Me.NotifyGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.NotifyGroup_ParentTextEdit.Name = "NotifyGroup_ParentTextEdit"
        Me.NotifyGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyGroup_ParentTextEdit.Properties.NullText = ""
        Me.NotifyGroup_ParentTextEdit.Size = New System.Drawing.Size(499, 20)
        Me.NotifyGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyGroup_ParentTextEdit.TabIndex = 10
        '
        'EscalationGroup_ParentTextEdit
        '
        Me.EscalationGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "EscalationGroup_Parent", True))
        Me.EscalationGroup_ParentTextEdit.Location = New System.Drawing.Point(119, 175)
        Me.EscalationGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.EscalationGroup_ParentTextEdit.Name = "EscalationGroup_ParentTextEdit"
        Me.EscalationGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EscalationGroup_ParentTextEdit.Properties.NullText = ""
        Me.EscalationGroup_ParentTextEdit.Size = New System.Drawing.Size(499, 20)
        Me.EscalationGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.EscalationGroup_ParentTextEdit.TabIndex = 5
        '
        'Zone_ParentTextEdit
        '
        Me.Zone_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CMENotificationBindingSource, "Zone_Parent", True))
        Me.Zone_ParentTextEdit.Location = New System.Drawing.Point(119, 75)
        Me.Zone_ParentTextEdit.MenuManager = Me.BarManager1
        Me.Zone_ParentTextEdit.Name = "Zone_ParentTextEdit"
        Me.Zone_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Zone_ParentTextEdit.Properties.NullText = ""
        Me.Zone_ParentTextEdit.Size = New System.Drawing.Size(499, 20)
        Me.Zone_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.Zone_ParentTextEdit.TabIndex = 6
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
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForEscalationGroup_Parent, Me.ItemForZone_Parent, Me.ItemForNotName, Me.ItemForNotifyGroup_Parent, Me.ItemForStartTime, Me.ItemForEndTime, Me.ItemForUseCMShiftTimes})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(623, 480)
        '
        'ItemForEscalationGroup_Parent
        '
        Me.ItemForEscalationGroup_Parent.Control = Me.EscalationGroup_ParentTextEdit
        Me.ItemForEscalationGroup_Parent.Location = New System.Drawing.Point(0, 150)
        Me.ItemForEscalationGroup_Parent.Name = "ItemForEscalationGroup_Parent"
        Me.ItemForEscalationGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEscalationGroup_Parent.Size = New System.Drawing.Size(623, 50)
        Me.ItemForEscalationGroup_Parent.Text = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForZone_Parent
        '
        Me.ItemForZone_Parent.Control = Me.Zone_ParentTextEdit
        Me.ItemForZone_Parent.Location = New System.Drawing.Point(0, 50)
        Me.ItemForZone_Parent.Name = "ItemForZone_Parent"
        Me.ItemForZone_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForZone_Parent.Size = New System.Drawing.Size(623, 50)
        Me.ItemForZone_Parent.Text = "Zone"
        Me.ItemForZone_Parent.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForNotName
        '
        Me.ItemForNotName.Control = Me.NotNameTextEdit
        Me.ItemForNotName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForNotName.Name = "ItemForNotName"
        Me.ItemForNotName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNotName.Size = New System.Drawing.Size(623, 50)
        Me.ItemForNotName.Text = "Not Name"
        Me.ItemForNotName.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForNotifyGroup_Parent
        '
        Me.ItemForNotifyGroup_Parent.Control = Me.NotifyGroup_ParentTextEdit
        Me.ItemForNotifyGroup_Parent.Location = New System.Drawing.Point(0, 100)
        Me.ItemForNotifyGroup_Parent.Name = "ItemForNotifyGroup_Parent"
        Me.ItemForNotifyGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNotifyGroup_Parent.Size = New System.Drawing.Size(623, 50)
        Me.ItemForNotifyGroup_Parent.Text = "Notify Group"
        Me.ItemForNotifyGroup_Parent.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForStartTime
        '
        Me.ItemForStartTime.Control = Me.StartTimeDateEdit
        Me.ItemForStartTime.Location = New System.Drawing.Point(0, 249)
        Me.ItemForStartTime.Name = "ItemForStartTime"
        Me.ItemForStartTime.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForStartTime.Size = New System.Drawing.Size(623, 50)
        Me.ItemForStartTime.Text = "Start Time"
        Me.ItemForStartTime.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForEndTime
        '
        Me.ItemForEndTime.Control = Me.EndTimeDateEdit
        Me.ItemForEndTime.Location = New System.Drawing.Point(0, 299)
        Me.ItemForEndTime.Name = "ItemForEndTime"
        Me.ItemForEndTime.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEndTime.Size = New System.Drawing.Size(623, 181)
        Me.ItemForEndTime.Text = "End Time"
        Me.ItemForEndTime.TextSize = New System.Drawing.Size(91, 13)
        '
        'ItemForUseCMShiftTimes
        '
        Me.ItemForUseCMShiftTimes.Control = Me.UseCMShiftTimesCheckEdit
        Me.ItemForUseCMShiftTimes.Location = New System.Drawing.Point(0, 200)
        Me.ItemForUseCMShiftTimes.Name = "ItemForUseCMShiftTimes"
        Me.ItemForUseCMShiftTimes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForUseCMShiftTimes.Size = New System.Drawing.Size(623, 49)
        Me.ItemForUseCMShiftTimes.Text = "Use CM Shift Times"
        Me.ItemForUseCMShiftTimes.TextSize = New System.Drawing.Size(91, 13)
        '
        'TestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(833, 640)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "TestForm"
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
        CType(Me.Zone_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZone_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUseCMShiftTimes, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents CMENotificationBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents UseCMShiftTimesCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents NotNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForUseCMShiftTimes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEscalationGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZone_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForStartTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEndTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotifyGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EndTimeDateEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents StartTimeDateEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents NotifyGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents EscalationGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Zone_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
End Class
