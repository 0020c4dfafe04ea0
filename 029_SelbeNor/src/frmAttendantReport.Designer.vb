<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttendantReport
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
        Me.BarStartday = New DevExpress.XtraBars.BarSubItem()
        Me.BarTimespan = New DevExpress.XtraBars.BarSubItem()
        Me.barPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.BarScheduleEmail = New DevExpress.XtraBars.BarButtonItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RPersistInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DevdateControl1 = New AldaZa.DevdateControl()
        Me.GroupingLookup = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ccbeUsergroups = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cceUserLevels = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RPersistInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupingLookup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ccbeUsergroups.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cceUserLevels.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barPrint, Me.BarExit, Me.BarStartday, Me.BarTimespan, Me.barSave, Me.BarScheduleEmail})
        Me.BarManager1.MaxItemId = 6
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStartday), New DevExpress.XtraBars.LinkPersistInfo(Me.BarTimespan), New DevExpress.XtraBars.LinkPersistInfo(Me.barPrint), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarScheduleEmail, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarStartday
        '
        Me.BarStartday.Caption = "Today"
        Me.BarStartday.Id = 2
        Me.BarStartday.Name = "BarStartday"
        Me.BarStartday.Tag = Microsoft.VisualBasic.DateInterval.Hour
        '
        'BarTimespan
        '
        Me.BarTimespan.Caption = "One Hour"
        Me.BarTimespan.Id = 3
        Me.BarTimespan.Name = "BarTimespan"
        Me.BarTimespan.Tag = Microsoft.VisualBasic.DateInterval.Hour
        '
        'barPrint
        '
        Me.barPrint.Caption = "Print"
        Me.barPrint.CausesValidation = True
        Me.barPrint.Id = 0
        Me.barPrint.ImageOptions.Image = My.Resources.Resources.Print
        Me.barPrint.Name = "barPrint"
        '
        'BarScheduleEmail
        '
        Me.BarScheduleEmail.Caption = "Schedule Email"
        Me.BarScheduleEmail.Id = 5
        Me.BarScheduleEmail.ImageOptions.Image = My.Resources.Resources.Mail_Save
        Me.BarScheduleEmail.Name = "BarScheduleEmail"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 4
        Me.barSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 1
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1210, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 518)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1210, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 478)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1210, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 478)
        '
        'RPersistInfoBindingSource
        '
        Me.RPersistInfoBindingSource.DataSource = GetType(EmailReportLogic.ERLX.RPersistInfo)
        '
        'DevdateControl1
        '
        Me.DevdateControl1.BackColor = System.Drawing.Color.Transparent
        Me.DevdateControl1.BarDateFromTo = Nothing
        Me.DevdateControl1.BarPeriodTimes = Me.BarTimespan
        Me.DevdateControl1.BarStartDay = Me.BarStartday
        Me.DevdateControl1.Location = New System.Drawing.Point(51, 76)
        Me.DevdateControl1.Name = "DevdateControl1"
        Me.DevdateControl1.Size = New System.Drawing.Size(314, 191)
        Me.DevdateControl1.TabIndex = 23
        '
        'GroupingLookup
        '
        Me.GroupingLookup.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RPersistInfoBindingSource, "MessageGrouping", True))
        Me.GroupingLookup.Location = New System.Drawing.Point(532, 317)
        Me.GroupingLookup.MenuManager = Me.BarManager1
        Me.GroupingLookup.Name = "GroupingLookup"
        Me.GroupingLookup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.GroupingLookup.Properties.DataSource = Me.RPersistInfoBindingSource
        Me.GroupingLookup.Properties.DisplayMember = "GetTableName"
        Me.GroupingLookup.Size = New System.Drawing.Size(271, 20)
        Me.GroupingLookup.TabIndex = 38
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(407, 317)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Grouping"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(407, 254)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Include User Groups"
        '
        'ccbeUsergroups
        '
        Me.ccbeUsergroups.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RPersistInfoBindingSource, "UserGroups", True))
        Me.ccbeUsergroups.Location = New System.Drawing.Point(532, 251)
        Me.ccbeUsergroups.MenuManager = Me.BarManager1
        Me.ccbeUsergroups.Name = "ccbeUsergroups"
        Me.ccbeUsergroups.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ccbeUsergroups.Properties.PopupSizeable = False
        Me.ccbeUsergroups.Size = New System.Drawing.Size(271, 20)
        Me.ccbeUsergroups.TabIndex = 35
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(407, 185)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Include User Types"
        '
        'cceUserLevels
        '
        Me.cceUserLevels.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RPersistInfoBindingSource, "AttendantTypeInts", True))
        Me.cceUserLevels.Location = New System.Drawing.Point(532, 182)
        Me.cceUserLevels.MenuManager = Me.BarManager1
        Me.cceUserLevels.Name = "cceUserLevels"
        Me.cceUserLevels.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cceUserLevels.Properties.PopupSizeable = False
        Me.cceUserLevels.Size = New System.Drawing.Size(271, 20)
        Me.cceUserLevels.TabIndex = 33
        '
        'frmAttendantReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.ClientSize = New System.Drawing.Size(1210, 518)
        Me.Controls.Add(Me.GroupingLookup)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ccbeUsergroups)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cceUserLevels)
        Me.Controls.Add(Me.DevdateControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmAttendantReport"
        Me.Text = "Attendant Reports"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RPersistInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupingLookup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ccbeUsergroups.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cceUserLevels.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPersistInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DevdateControl1 As AldaZa.DevdateControl
    Friend WithEvents BarStartday As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarTimespan As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarScheduleEmail As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GroupingLookup As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ccbeUsergroups As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cceUserLevels As DevExpress.XtraEditors.CheckedComboBoxEdit
End Class
