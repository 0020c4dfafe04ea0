<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendarEdit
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
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.FirstEventDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.ScheduledEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FirstEventTimeTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.CustomMessageTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NotNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarSaveToFile = New DevExpress.XtraBars.BarButtonItem()
        Me.Zone_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.EscalationGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NotifyGroup_ParentTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ColourTextEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForFirstEvent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCustomMessage = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZone_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEscalationGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForColour = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFirstEventTime = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.FirstEventDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstEventDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScheduledEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstEventTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomMessageTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zone_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColourTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFirstEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCustomMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZone_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFirstEventTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.FirstEventDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FirstEventTimeTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CustomMessageTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Zone_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EscalationGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyGroup_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ColourTextEdit)
        Me.DataLayoutControl1.DataSource = Me.ScheduledEventBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(65, 54)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1189, 76, 250, 350)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(442, 447)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'FirstEventDateEdit
        '
        Me.FirstEventDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "FirstEvent", True))
        Me.FirstEventDateEdit.EditValue = Nothing
        Me.FirstEventDateEdit.Location = New System.Drawing.Point(126, 125)
        Me.FirstEventDateEdit.Name = "FirstEventDateEdit"
        Me.FirstEventDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FirstEventDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FirstEventDateEdit.Size = New System.Drawing.Size(291, 20)
        Me.FirstEventDateEdit.StyleController = Me.DataLayoutControl1
        Me.FirstEventDateEdit.TabIndex = 5
        '
        'ScheduledEventBindingSource
        '
        Me.ScheduledEventBindingSource.DataSource = GetType(DAL.OBJ.ScheduledEvent)
        '
        'FirstEventTimeTimeEdit
        '
        Me.FirstEventTimeTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "FirstEventTime", True))
        Me.FirstEventTimeTimeEdit.EditValue = New Date(2018, 1, 17, 0, 0, 0, 0)
        Me.FirstEventTimeTimeEdit.Location = New System.Drawing.Point(131, 180)
        Me.FirstEventTimeTimeEdit.Name = "FirstEventTimeTimeEdit"
        Me.FirstEventTimeTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FirstEventTimeTimeEdit.Size = New System.Drawing.Size(281, 20)
        Me.FirstEventTimeTimeEdit.StyleController = Me.DataLayoutControl1
        Me.FirstEventTimeTimeEdit.TabIndex = 6
        '
        'CustomMessageTextEdit
        '
        Me.CustomMessageTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "CustomMessage", True))
        Me.CustomMessageTextEdit.Location = New System.Drawing.Point(126, 235)
        Me.CustomMessageTextEdit.Name = "CustomMessageTextEdit"
        Me.CustomMessageTextEdit.Size = New System.Drawing.Size(291, 20)
        Me.CustomMessageTextEdit.StyleController = Me.DataLayoutControl1
        Me.CustomMessageTextEdit.TabIndex = 7
        '
        'NotNameTextEdit
        '
        Me.NotNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "NotName", True))
        Me.NotNameTextEdit.Location = New System.Drawing.Point(126, 25)
        Me.NotNameTextEdit.MenuManager = Me.BarManager1
        Me.NotNameTextEdit.Name = "NotNameTextEdit"
        Me.NotNameTextEdit.Size = New System.Drawing.Size(291, 20)
        Me.NotNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotNameTextEdit.TabIndex = 9
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarExit, Me.BarSaveToFile, Me.barSave})
        Me.BarManager1.MaxItemId = 8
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
        Me.barSave.Glyph = My.Resources.Resources.Save1
        Me.barSave.Id = 7
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Glyph = My.Resources.Resources._Exit
        Me.BarExit.Id = 2
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(595, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 530)
        Me.barDockControlBottom.Size = New System.Drawing.Size(595, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 491)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(595, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 491)
        '
        'BarSaveToFile
        '
        Me.BarSaveToFile.Caption = "Save To File"
        Me.BarSaveToFile.Glyph = My.Resources.Resources.File_3
        Me.BarSaveToFile.Id = 4
        Me.BarSaveToFile.Name = "BarSaveToFile"
        '
        'Zone_ParentTextEdit
        '
        Me.Zone_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "Zone_Parent", True))
        Me.Zone_ParentTextEdit.Location = New System.Drawing.Point(126, 285)
        Me.Zone_ParentTextEdit.MenuManager = Me.BarManager1
        Me.Zone_ParentTextEdit.Name = "Zone_ParentTextEdit"
        Me.Zone_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Zone_ParentTextEdit.Properties.NullText = ""
        Me.Zone_ParentTextEdit.Size = New System.Drawing.Size(291, 20)
        Me.Zone_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.Zone_ParentTextEdit.TabIndex = 8
        '
        'EscalationGroup_ParentTextEdit
        '
        Me.EscalationGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "EscalationGroup_Parent", True))
        Me.EscalationGroup_ParentTextEdit.Location = New System.Drawing.Point(126, 335)
        Me.EscalationGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.EscalationGroup_ParentTextEdit.Name = "EscalationGroup_ParentTextEdit"
        Me.EscalationGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EscalationGroup_ParentTextEdit.Properties.NullText = ""
        Me.EscalationGroup_ParentTextEdit.Size = New System.Drawing.Size(291, 20)
        Me.EscalationGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.EscalationGroup_ParentTextEdit.TabIndex = 10
        '
        'NotifyGroup_ParentTextEdit
        '
        Me.NotifyGroup_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "NotifyGroup_Parent", True))
        Me.NotifyGroup_ParentTextEdit.Location = New System.Drawing.Point(126, 385)
        Me.NotifyGroup_ParentTextEdit.MenuManager = Me.BarManager1
        Me.NotifyGroup_ParentTextEdit.Name = "NotifyGroup_ParentTextEdit"
        Me.NotifyGroup_ParentTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NotifyGroup_ParentTextEdit.Properties.NullText = ""
        Me.NotifyGroup_ParentTextEdit.Size = New System.Drawing.Size(291, 20)
        Me.NotifyGroup_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyGroup_ParentTextEdit.TabIndex = 11
        '
        'ColourTextEdit
        '
        Me.ColourTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ScheduledEventBindingSource, "Colour", True))
        Me.ColourTextEdit.EditValue = System.Drawing.Color.Empty
        Me.ColourTextEdit.Location = New System.Drawing.Point(126, 75)
        Me.ColourTextEdit.MenuManager = Me.BarManager1
        Me.ColourTextEdit.Name = "ColourTextEdit"
        Me.ColourTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColourTextEdit.Size = New System.Drawing.Size(291, 20)
        Me.ColourTextEdit.StyleController = Me.DataLayoutControl1
        Me.ColourTextEdit.TabIndex = 12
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
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(442, 447)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForFirstEvent, Me.ItemForCustomMessage, Me.ItemForZone_Parent, Me.ItemForEscalationGroup_Parent, Me.ItemForNotifyGroup_Parent, Me.ItemForNotName, Me.ItemForColour, Me.ItemForFirstEventTime})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(422, 427)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForFirstEvent
        '
        Me.ItemForFirstEvent.Control = Me.FirstEventDateEdit
        Me.ItemForFirstEvent.CustomizationFormText = "Event Date"
        Me.ItemForFirstEvent.Location = New System.Drawing.Point(0, 100)
        Me.ItemForFirstEvent.Name = "ItemForFirstEvent"
        Me.ItemForFirstEvent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForFirstEvent.Size = New System.Drawing.Size(422, 50)
        Me.ItemForFirstEvent.Text = "Event Date"
        Me.ItemForFirstEvent.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForCustomMessage
        '
        Me.ItemForCustomMessage.Control = Me.CustomMessageTextEdit
        Me.ItemForCustomMessage.CustomizationFormText = "Custom Message"
        Me.ItemForCustomMessage.Location = New System.Drawing.Point(0, 210)
        Me.ItemForCustomMessage.Name = "ItemForCustomMessage"
        Me.ItemForCustomMessage.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForCustomMessage.Size = New System.Drawing.Size(422, 50)
        Me.ItemForCustomMessage.Text = "Custom Message"
        Me.ItemForCustomMessage.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForZone_Parent
        '
        Me.ItemForZone_Parent.Control = Me.Zone_ParentTextEdit
        Me.ItemForZone_Parent.CustomizationFormText = "Zone"
        Me.ItemForZone_Parent.Location = New System.Drawing.Point(0, 260)
        Me.ItemForZone_Parent.Name = "ItemForZone_Parent"
        Me.ItemForZone_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForZone_Parent.Size = New System.Drawing.Size(422, 50)
        Me.ItemForZone_Parent.Text = "Zone"
        Me.ItemForZone_Parent.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForEscalationGroup_Parent
        '
        Me.ItemForEscalationGroup_Parent.Control = Me.EscalationGroup_ParentTextEdit
        Me.ItemForEscalationGroup_Parent.CustomizationFormText = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.Location = New System.Drawing.Point(0, 310)
        Me.ItemForEscalationGroup_Parent.Name = "ItemForEscalationGroup_Parent"
        Me.ItemForEscalationGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEscalationGroup_Parent.Size = New System.Drawing.Size(422, 50)
        Me.ItemForEscalationGroup_Parent.Text = "Escalation Group"
        Me.ItemForEscalationGroup_Parent.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForNotifyGroup_Parent
        '
        Me.ItemForNotifyGroup_Parent.Control = Me.NotifyGroup_ParentTextEdit
        Me.ItemForNotifyGroup_Parent.CustomizationFormText = "Notify Group"
        Me.ItemForNotifyGroup_Parent.Location = New System.Drawing.Point(0, 360)
        Me.ItemForNotifyGroup_Parent.Name = "ItemForNotifyGroup_Parent"
        Me.ItemForNotifyGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNotifyGroup_Parent.Size = New System.Drawing.Size(422, 67)
        Me.ItemForNotifyGroup_Parent.Text = "Notify Group"
        Me.ItemForNotifyGroup_Parent.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForNotName
        '
        Me.ItemForNotName.Control = Me.NotNameTextEdit
        Me.ItemForNotName.CustomizationFormText = "Not Name"
        Me.ItemForNotName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForNotName.Name = "ItemForNotName"
        Me.ItemForNotName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForNotName.Size = New System.Drawing.Size(422, 50)
        Me.ItemForNotName.Text = "Not Name"
        Me.ItemForNotName.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForColour
        '
        Me.ItemForColour.Control = Me.ColourTextEdit
        Me.ItemForColour.CustomizationFormText = "Colour"
        Me.ItemForColour.Location = New System.Drawing.Point(0, 50)
        Me.ItemForColour.Name = "ItemForColour"
        Me.ItemForColour.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForColour.Size = New System.Drawing.Size(422, 50)
        Me.ItemForColour.Text = "Colour"
        Me.ItemForColour.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForFirstEventTime
        '
        Me.ItemForFirstEventTime.Control = Me.FirstEventTimeTimeEdit
        Me.ItemForFirstEventTime.CustomizationFormText = "Event Time"
        Me.ItemForFirstEventTime.Location = New System.Drawing.Point(0, 150)
        Me.ItemForFirstEventTime.Name = "ItemForFirstEventTime"
        Me.ItemForFirstEventTime.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForFirstEventTime.Size = New System.Drawing.Size(422, 60)
        Me.ItemForFirstEventTime.Text = "Event Time"
        Me.ItemForFirstEventTime.TextSize = New System.Drawing.Size(81, 13)
        '
        'frmCalendarEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(595, 530)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmCalendarEdit"
        Me.Text = "Edit Calendar Event"
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.FirstEventDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstEventDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScheduledEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstEventTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomMessageTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zone_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroup_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColourTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFirstEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCustomMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZone_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEscalationGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFirstEventTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents FirstEventDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents ScheduledEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FirstEventTimeTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents CustomMessageTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForFirstEvent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForFirstEventTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForCustomMessage As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarSaveToFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NotNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForZone_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEscalationGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotifyGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForColour As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Zone_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents EscalationGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents NotifyGroup_ParentTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ColourTextEdit As DevExpress.XtraEditors.ColorEdit
End Class
