<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassThroughFilterEdit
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
        Dim DelayMsLabel As System.Windows.Forms.Label
        Dim HasFilterLabel As System.Windows.Forms.Label
        Dim ShouldPassThroughLabel As System.Windows.Forms.Label
        Dim IsSelbeNorFilterLabel As System.Windows.Forms.Label
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barexit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource()
        Me.PassThroughFilterBindingSource = New System.Windows.Forms.BindingSource()
        Me.DelayMsSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.clbZones = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.clbNots = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.HasFilterCheckBox = New System.Windows.Forms.CheckBox()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.ShouldPassThroughCheckBox = New System.Windows.Forms.CheckBox()
        Me.NMConnectionParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NMConnectionParentLabel = New System.Windows.Forms.Label()
        Me.IsSelbeNorFilterCheckBox = New System.Windows.Forms.CheckBox()
        DelayMsLabel = New System.Windows.Forms.Label()
        HasFilterLabel = New System.Windows.Forms.Label()
        ShouldPassThroughLabel = New System.Windows.Forms.Label()
        IsSelbeNorFilterLabel = New System.Windows.Forms.Label()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PassThroughFilterBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DelayMsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.clbZones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.clbNots, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilter.SuspendLayout()
        CType(Me.NMConnectionParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DelayMsLabel
        '
        DelayMsLabel.AutoSize = True
        DelayMsLabel.BackColor = System.Drawing.Color.Transparent
        DelayMsLabel.Location = New System.Drawing.Point(42, 201)
        DelayMsLabel.Name = "DelayMsLabel"
        DelayMsLabel.Size = New System.Drawing.Size(54, 13)
        DelayMsLabel.TabIndex = 9
        DelayMsLabel.Text = "Delay Ms:"
        '
        'HasFilterLabel
        '
        HasFilterLabel.AutoSize = True
        HasFilterLabel.BackColor = System.Drawing.Color.Transparent
        HasFilterLabel.Location = New System.Drawing.Point(42, 282)
        HasFilterLabel.Name = "HasFilterLabel"
        HasFilterLabel.Size = New System.Drawing.Size(54, 13)
        HasFilterLabel.TabIndex = 20
        HasFilterLabel.Text = "Has Filter:"
        '
        'ShouldPassThroughLabel
        '
        ShouldPassThroughLabel.AutoSize = True
        ShouldPassThroughLabel.BackColor = System.Drawing.Color.Transparent
        ShouldPassThroughLabel.Location = New System.Drawing.Point(42, 247)
        ShouldPassThroughLabel.Name = "ShouldPassThroughLabel"
        ShouldPassThroughLabel.Size = New System.Drawing.Size(112, 13)
        ShouldPassThroughLabel.TabIndex = 26
        ShouldPassThroughLabel.Text = "Should Pass Through:"
        '
        'IsSelbeNorFilterLabel
        '
        IsSelbeNorFilterLabel.AutoSize = True
        IsSelbeNorFilterLabel.BackColor = System.Drawing.Color.Transparent
        IsSelbeNorFilterLabel.Location = New System.Drawing.Point(42, 97)
        IsSelbeNorFilterLabel.Name = "IsSelbeNorFilterLabel"
        IsSelbeNorFilterLabel.Size = New System.Drawing.Size(91, 13)
        IsSelbeNorFilterLabel.TabIndex = 33
        IsSelbeNorFilterLabel.Text = "Is SelbeNor Filter:"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.barexit})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barexit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.CausesValidation = True
        Me.BarSave.Glyph = Global.DalnoRo.My.Resources.Resources._32_Save
        Me.BarSave.Id = 0
        Me.BarSave.Name = "BarSave"
        '
        'barexit
        '
        Me.barexit.Caption = "Exit"
        Me.barexit.Glyph = Global.DalnoRo.My.Resources.Resources._32_Exit
        Me.barexit.Id = 1
        Me.barexit.Name = "barexit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(615, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 692)
        Me.barDockControlBottom.Size = New System.Drawing.Size(615, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 653)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(615, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 653)
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'PassThroughFilterBindingSource
        '
        Me.PassThroughFilterBindingSource.DataSource = GetType(DAL.OBJ.PassThroughFilter)
        '
        'DelayMsSpinEdit
        '
        Me.DelayMsSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.PassThroughFilterBindingSource, "DelayMs", True))
        Me.DelayMsSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DelayMsSpinEdit.Location = New System.Drawing.Point(196, 198)
        Me.DelayMsSpinEdit.MenuManager = Me.BarManager1
        Me.DelayMsSpinEdit.Name = "DelayMsSpinEdit"
        Me.DelayMsSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DelayMsSpinEdit.Size = New System.Drawing.Size(82, 20)
        Me.DelayMsSpinEdit.TabIndex = 10
        '
        'clbZones
        '
        Me.clbZones.CheckOnClick = True
        Me.clbZones.DataSource = Me.ZoneBindingSource
        Me.clbZones.DisplayMember = "ZoneName"
        Me.clbZones.Location = New System.Drawing.Point(20, 38)
        Me.clbZones.Name = "clbZones"
        Me.clbZones.Size = New System.Drawing.Size(211, 192)
        Me.clbZones.TabIndex = 11
        Me.clbZones.ValueMember = "PrimaryKey"
        '
        'clbNots
        '
        Me.clbNots.CheckOnClick = True
        Me.clbNots.DataSource = Me.NotifyEventBindingSource
        Me.clbNots.DisplayMember = "NotName"
        Me.clbNots.Location = New System.Drawing.Point(271, 38)
        Me.clbNots.Name = "clbNots"
        Me.clbNots.Size = New System.Drawing.Size(211, 192)
        Me.clbNots.TabIndex = 16
        Me.clbNots.ValueMember = "PrimaryKey"
        '
        'HasFilterCheckBox
        '
        Me.HasFilterCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.HasFilterCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PassThroughFilterBindingSource, "HasFilter", True))
        Me.HasFilterCheckBox.Location = New System.Drawing.Point(196, 277)
        Me.HasFilterCheckBox.Name = "HasFilterCheckBox"
        Me.HasFilterCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.HasFilterCheckBox.TabIndex = 21
        Me.HasFilterCheckBox.UseVisualStyleBackColor = False
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFilter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFilter.Controls.Add(Me.clbNots)
        Me.pnlFilter.Controls.Add(Me.clbZones)
        Me.pnlFilter.Location = New System.Drawing.Point(45, 329)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(515, 268)
        Me.pnlFilter.TabIndex = 22
        '
        'ShouldPassThroughCheckBox
        '
        Me.ShouldPassThroughCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ShouldPassThroughCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PassThroughFilterBindingSource, "ShouldPassThrough", True))
        Me.ShouldPassThroughCheckBox.Location = New System.Drawing.Point(196, 242)
        Me.ShouldPassThroughCheckBox.Name = "ShouldPassThroughCheckBox"
        Me.ShouldPassThroughCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.ShouldPassThroughCheckBox.TabIndex = 27
        Me.ShouldPassThroughCheckBox.UseVisualStyleBackColor = False
        '
        'NMConnectionParentLookUpEdit
        '
        Me.NMConnectionParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.PassThroughFilterBindingSource, "NMConnection_Parent", True))
        Me.NMConnectionParentLookUpEdit.Location = New System.Drawing.Point(196, 140)
        Me.NMConnectionParentLookUpEdit.MenuManager = Me.BarManager1
        Me.NMConnectionParentLookUpEdit.Name = "NMConnectionParentLookUpEdit"
        Me.NMConnectionParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NMConnectionParentLookUpEdit.Size = New System.Drawing.Size(231, 20)
        Me.NMConnectionParentLookUpEdit.TabIndex = 32
        '
        'NMConnectionParentLabel
        '
        Me.NMConnectionParentLabel.AutoSize = True
        Me.NMConnectionParentLabel.BackColor = System.Drawing.Color.Transparent
        Me.NMConnectionParentLabel.Location = New System.Drawing.Point(42, 143)
        Me.NMConnectionParentLabel.Name = "NMConnectionParentLabel"
        Me.NMConnectionParentLabel.Size = New System.Drawing.Size(61, 13)
        Me.NMConnectionParentLabel.TabIndex = 33
        Me.NMConnectionParentLabel.Text = "Connection"
        '
        'IsSelbeNorFilterCheckBox
        '
        Me.IsSelbeNorFilterCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.IsSelbeNorFilterCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.PassThroughFilterBindingSource, "IsSelbeNorFilter", True))
        Me.IsSelbeNorFilterCheckBox.Location = New System.Drawing.Point(196, 92)
        Me.IsSelbeNorFilterCheckBox.Name = "IsSelbeNorFilterCheckBox"
        Me.IsSelbeNorFilterCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.IsSelbeNorFilterCheckBox.TabIndex = 34
        Me.IsSelbeNorFilterCheckBox.UseVisualStyleBackColor = False
        '
        'frmPassThroughFilterEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.DalnoRo.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(615, 692)
        Me.Controls.Add(IsSelbeNorFilterLabel)
        Me.Controls.Add(Me.IsSelbeNorFilterCheckBox)
        Me.Controls.Add(Me.NMConnectionParentLabel)
        Me.Controls.Add(Me.NMConnectionParentLookUpEdit)
        Me.Controls.Add(ShouldPassThroughLabel)
        Me.Controls.Add(Me.ShouldPassThroughCheckBox)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(HasFilterLabel)
        Me.Controls.Add(Me.HasFilterCheckBox)
        Me.Controls.Add(DelayMsLabel)
        Me.Controls.Add(Me.DelayMsSpinEdit)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmPassThroughFilterEdit"
        Me.Text = "Pass Through Filter"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PassThroughFilterBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DelayMsSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.clbZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.clbNots, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilter.ResumeLayout(False)
        CType(Me.NMConnectionParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PassThroughFilterBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DelayMsSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents clbZones As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents clbNots As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents HasFilterCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents ShouldPassThroughCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NMConnectionParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents NMConnectionParentLabel As System.Windows.Forms.Label
    Friend WithEvents IsSelbeNorFilterCheckBox As System.Windows.Forms.CheckBox

End Class
