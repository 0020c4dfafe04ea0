<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepeatCallEsc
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
        Me.TimeinMinutesLabel1 = New System.Windows.Forms.Label()
        Me.DurationSecondsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.DurationMinutesSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ColourColorEdit = New DevExpress.XtraEditors.ColorEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDurationSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDurationMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForColour = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemforTimeInMinutes = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.EscalationBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DurationSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DurationMinutesSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDurationSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDurationMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemforTimeInMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.barSave.Glyph = My.Resources.Resources.Save1
        Me.barSave.Id = 0
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Glyph = My.Resources.Resources._Exit
        Me.BarExit.Id = 1
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(740, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 322)
        Me.barDockControlBottom.Size = New System.Drawing.Size(740, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 283)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(740, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 283)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.TimeinMinutesLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.DurationSecondsSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DurationMinutesSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ColourColorEdit)
        Me.DataLayoutControl1.DataSource = Me.EscalationBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(97, 66)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(489, 173)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'TimeinMinutesLabel1
        '
        Me.TimeinMinutesLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.EscalationBindingSource, "TimeinMinutes", True))
        Me.TimeinMinutesLabel1.Location = New System.Drawing.Point(112, 75)
        Me.TimeinMinutesLabel1.Name = "TimeinMinutesLabel1"
        Me.TimeinMinutesLabel1.Size = New System.Drawing.Size(352, 23)
        Me.TimeinMinutesLabel1.TabIndex = 9
        Me.TimeinMinutesLabel1.Text = "Label1"
        Me.TimeinMinutesLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DurationSecondsSpinEdit
        '
        Me.DurationSecondsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "DurationSeconds", True))
        Me.DurationSecondsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DurationSecondsSpinEdit.Location = New System.Drawing.Point(346, 25)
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
        Me.DurationMinutesSpinEdit.Location = New System.Drawing.Point(112, 25)
        Me.DurationMinutesSpinEdit.MenuManager = Me.BarManager1
        Me.DurationMinutesSpinEdit.Name = "DurationMinutesSpinEdit"
        Me.DurationMinutesSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DurationMinutesSpinEdit.Size = New System.Drawing.Size(117, 20)
        Me.DurationMinutesSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DurationMinutesSpinEdit.TabIndex = 9
        '
        'ColourColorEdit
        '
        Me.ColourColorEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EscalationBindingSource, "Colour", True))
        Me.ColourColorEdit.EditValue = System.Drawing.Color.Empty
        Me.ColourColorEdit.Location = New System.Drawing.Point(112, 128)
        Me.ColourColorEdit.MenuManager = Me.BarManager1
        Me.ColourColorEdit.Name = "ColourColorEdit"
        Me.ColourColorEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColourColorEdit.Size = New System.Drawing.Size(352, 20)
        Me.ColourColorEdit.StyleController = Me.DataLayoutControl1
        Me.ColourColorEdit.TabIndex = 18
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(489, 173)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDurationSeconds, Me.ItemForDurationMinutes, Me.ItemForColour, Me.ItemforTimeInMinutes})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(469, 153)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForDurationSeconds
        '
        Me.ItemForDurationSeconds.Control = Me.DurationSecondsSpinEdit
        Me.ItemForDurationSeconds.CustomizationFormText = "Duration Seconds"
        Me.ItemForDurationSeconds.Location = New System.Drawing.Point(234, 0)
        Me.ItemForDurationSeconds.Name = "ItemForDurationSeconds"
        Me.ItemForDurationSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDurationSeconds.Size = New System.Drawing.Size(235, 50)
        Me.ItemForDurationSeconds.Text = "Duration Seconds"
        Me.ItemForDurationSeconds.TextSize = New System.Drawing.Size(84, 13)
        '
        'ItemForDurationMinutes
        '
        Me.ItemForDurationMinutes.Control = Me.DurationMinutesSpinEdit
        Me.ItemForDurationMinutes.CustomizationFormText = "Duration Minutes"
        Me.ItemForDurationMinutes.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDurationMinutes.Name = "ItemForDurationMinutes"
        Me.ItemForDurationMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDurationMinutes.Size = New System.Drawing.Size(234, 50)
        Me.ItemForDurationMinutes.Text = "Duration Minutes"
        Me.ItemForDurationMinutes.TextSize = New System.Drawing.Size(84, 13)
        '
        'ItemForColour
        '
        Me.ItemForColour.Control = Me.ColourColorEdit
        Me.ItemForColour.CustomizationFormText = "Colour"
        Me.ItemForColour.Location = New System.Drawing.Point(0, 103)
        Me.ItemForColour.Name = "ItemForColour"
        Me.ItemForColour.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForColour.Size = New System.Drawing.Size(469, 50)
        Me.ItemForColour.Text = "Colour"
        Me.ItemForColour.TextSize = New System.Drawing.Size(84, 13)
        '
        'ItemforTimeInMinutes
        '
        Me.ItemforTimeInMinutes.Control = Me.TimeinMinutesLabel1
        Me.ItemforTimeInMinutes.CustomizationFormText = "Activation Time"
        Me.ItemforTimeInMinutes.Location = New System.Drawing.Point(0, 50)
        Me.ItemforTimeInMinutes.Name = "ItemforTimeInMinutes"
        Me.ItemforTimeInMinutes.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemforTimeInMinutes.Size = New System.Drawing.Size(469, 53)
        Me.ItemforTimeInMinutes.Text = "Activation Time"
        Me.ItemforTimeInMinutes.TextSize = New System.Drawing.Size(84, 13)
        '
        'frmRepeatCallEsc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(740, 322)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmRepeatCallEsc"
        Me.Text = "Repeat Call Escalation"
        CType(Me.EscalationBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DurationSecondsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DurationMinutesSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColourColorEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDurationSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDurationMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemforTimeInMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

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
    Friend WithEvents DurationSecondsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents DurationMinutesSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForDurationSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDurationMinutes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ColourColorEdit As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents ItemForColour As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TimeinMinutesLabel1 As System.Windows.Forms.Label
    Friend WithEvents ItemforTimeInMinutes As DevExpress.XtraLayout.LayoutControlItem

End Class
