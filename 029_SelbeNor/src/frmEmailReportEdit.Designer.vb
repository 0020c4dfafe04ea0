<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailReportEdit
    Inherits ADebug.DelegateForm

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
        Dim Label1 As System.Windows.Forms.Label
        Me.ReportInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.clbUsers = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.NMUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSendTestToAll = New DevExpress.XtraBars.BarButtonItem()
        Me.Barexit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.ReportNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ReportPeriodLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.TimeofDayTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.DayofMonthSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.DayOfWeekLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.MonthOfYearLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForReportName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReportPeriod = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeofDay = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDayofMonth = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDayOfWeek = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMonthOfYear = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Label1 = New System.Windows.Forms.Label()
        CType(Me.ReportInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.clbUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.ReportNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportPeriodLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeofDayTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayofMonthSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayOfWeekLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthOfYearLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReportName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReportPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeofDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDayofMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDayOfWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMonthOfYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Location = New System.Drawing.Point(544, 50)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(37, 13)
        Label1.TabIndex = 4
        Label1.Text = "Users:"
        '
        'ReportInfoBindingSource
        '
        Me.ReportInfoBindingSource.DataSource = GetType(DAL.OBJ.ReportInfo)
        '
        'clbUsers
        '
        Me.clbUsers.CheckOnClick = True
        Me.clbUsers.DataSource = Me.NMUserBindingSource
        Me.clbUsers.DisplayMember = "FullName"
        Me.clbUsers.Location = New System.Drawing.Point(547, 72)
        Me.clbUsers.Name = "clbUsers"
        Me.clbUsers.Size = New System.Drawing.Size(450, 328)
        Me.clbUsers.TabIndex = 3
        Me.clbUsers.ValueMember = "PrimaryKey"
        '
        'NMUserBindingSource
        '
        Me.NMUserBindingSource.DataSource = GetType(DAL.OBJ.NMUser)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.Barexit, Me.BarSendTestToAll})
        Me.BarManager1.MaxItemId = 4
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSendTestToAll, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.Barexit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.CausesValidation = True
        Me.BarSave.Glyph = Global.SelbeNor.My.Resources.Resources.Save1
        Me.BarSave.Id = 0
        Me.BarSave.Name = "BarSave"
        '
        'BarSendTestToAll
        '
        Me.BarSendTestToAll.Caption = "Send Test Email to Chosen Users"
        Me.BarSendTestToAll.Glyph = Global.SelbeNor.My.Resources.Resources.Email
        Me.BarSendTestToAll.Id = 3
        Me.BarSendTestToAll.Name = "BarSendTestToAll"
        '
        'Barexit
        '
        Me.Barexit.Caption = "Exit"
        Me.Barexit.Glyph = Global.SelbeNor.My.Resources.Resources._Exit
        Me.Barexit.Id = 1
        Me.Barexit.Name = "Barexit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1065, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 688)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1065, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 641)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1065, 47)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 641)
        '
        'StringWrapperBindingSource
        '
        Me.StringWrapperBindingSource.DataSource = GetType(CR.KV.KeyValueStrings)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.ReportNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReportPeriodLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeofDayTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DayofMonthSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DayOfWeekLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MonthOfYearLookUpEdit)
        Me.DataLayoutControl1.DataSource = Me.ReportInfoBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(27, 72)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(463, 328)
        Me.DataLayoutControl1.TabIndex = 15
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'ReportNameTextEdit
        '
        Me.ReportNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "ReportName", True))
        Me.ReportNameTextEdit.Location = New System.Drawing.Point(135, 25)
        Me.ReportNameTextEdit.MenuManager = Me.BarManager1
        Me.ReportNameTextEdit.Name = "ReportNameTextEdit"
        Me.ReportNameTextEdit.Size = New System.Drawing.Size(303, 20)
        Me.ReportNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ReportNameTextEdit.TabIndex = 4
        '
        'ReportPeriodLookUpEdit
        '
        Me.ReportPeriodLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "ReportPeriod", True))
        Me.ReportPeriodLookUpEdit.Location = New System.Drawing.Point(135, 75)
        Me.ReportPeriodLookUpEdit.MenuManager = Me.BarManager1
        Me.ReportPeriodLookUpEdit.Name = "ReportPeriodLookUpEdit"
        Me.ReportPeriodLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReportPeriodLookUpEdit.Size = New System.Drawing.Size(303, 20)
        Me.ReportPeriodLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ReportPeriodLookUpEdit.TabIndex = 6
        '
        'TimeofDayTimeEdit
        '
        Me.TimeofDayTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "TimeofDay", True))
        Me.TimeofDayTimeEdit.EditValue = New Date(2017, 4, 14, 0, 0, 0, 0)
        Me.TimeofDayTimeEdit.Location = New System.Drawing.Point(135, 125)
        Me.TimeofDayTimeEdit.MenuManager = Me.BarManager1
        Me.TimeofDayTimeEdit.Name = "TimeofDayTimeEdit"
        Me.TimeofDayTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeofDayTimeEdit.Size = New System.Drawing.Size(303, 20)
        Me.TimeofDayTimeEdit.StyleController = Me.DataLayoutControl1
        Me.TimeofDayTimeEdit.TabIndex = 7
        '
        'DayofMonthSpinEdit
        '
        Me.DayofMonthSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "DayofMonth", True))
        Me.DayofMonthSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DayofMonthSpinEdit.Location = New System.Drawing.Point(135, 175)
        Me.DayofMonthSpinEdit.MenuManager = Me.BarManager1
        Me.DayofMonthSpinEdit.Name = "DayofMonthSpinEdit"
        Me.DayofMonthSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DayofMonthSpinEdit.Size = New System.Drawing.Size(303, 20)
        Me.DayofMonthSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DayofMonthSpinEdit.TabIndex = 8
        '
        'DayOfWeekLookUpEdit
        '
        Me.DayOfWeekLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "DayOfWeek", True))
        Me.DayOfWeekLookUpEdit.Location = New System.Drawing.Point(135, 225)
        Me.DayOfWeekLookUpEdit.MenuManager = Me.BarManager1
        Me.DayOfWeekLookUpEdit.Name = "DayOfWeekLookUpEdit"
        Me.DayOfWeekLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DayOfWeekLookUpEdit.Size = New System.Drawing.Size(303, 20)
        Me.DayOfWeekLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.DayOfWeekLookUpEdit.TabIndex = 9
        '
        'MonthOfYearLookUpEdit
        '
        Me.MonthOfYearLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ReportInfoBindingSource, "MonthOfYear", True))
        Me.MonthOfYearLookUpEdit.Location = New System.Drawing.Point(135, 275)
        Me.MonthOfYearLookUpEdit.MenuManager = Me.BarManager1
        Me.MonthOfYearLookUpEdit.Name = "MonthOfYearLookUpEdit"
        Me.MonthOfYearLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MonthOfYearLookUpEdit.Size = New System.Drawing.Size(303, 20)
        Me.MonthOfYearLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.MonthOfYearLookUpEdit.TabIndex = 10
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
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(463, 328)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForReportName, Me.ItemForReportPeriod, Me.ItemForTimeofDay, Me.ItemForDayofMonth, Me.ItemForDayOfWeek, Me.ItemForMonthOfYear})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.OptionsItemText.TextToControlDistance = 20
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(443, 308)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForReportName
        '
        Me.ItemForReportName.Control = Me.ReportNameTextEdit
        Me.ItemForReportName.CustomizationFormText = "Report Email Name"
        Me.ItemForReportName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForReportName.Name = "ItemForReportName"
        Me.ItemForReportName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReportName.Size = New System.Drawing.Size(443, 50)
        Me.ItemForReportName.Text = "Report Email Name"
        Me.ItemForReportName.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForReportPeriod
        '
        Me.ItemForReportPeriod.Control = Me.ReportPeriodLookUpEdit
        Me.ItemForReportPeriod.CustomizationFormText = "Report Period"
        Me.ItemForReportPeriod.Location = New System.Drawing.Point(0, 50)
        Me.ItemForReportPeriod.Name = "ItemForReportPeriod"
        Me.ItemForReportPeriod.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForReportPeriod.Size = New System.Drawing.Size(443, 50)
        Me.ItemForReportPeriod.Text = "Report Period"
        Me.ItemForReportPeriod.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForTimeofDay
        '
        Me.ItemForTimeofDay.Control = Me.TimeofDayTimeEdit
        Me.ItemForTimeofDay.CustomizationFormText = "Timeof Day"
        Me.ItemForTimeofDay.Location = New System.Drawing.Point(0, 100)
        Me.ItemForTimeofDay.Name = "ItemForTimeofDay"
        Me.ItemForTimeofDay.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTimeofDay.Size = New System.Drawing.Size(443, 50)
        Me.ItemForTimeofDay.Text = "Timeof Day"
        Me.ItemForTimeofDay.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForDayofMonth
        '
        Me.ItemForDayofMonth.Control = Me.DayofMonthSpinEdit
        Me.ItemForDayofMonth.CustomizationFormText = "Dayof Month"
        Me.ItemForDayofMonth.Location = New System.Drawing.Point(0, 150)
        Me.ItemForDayofMonth.Name = "ItemForDayofMonth"
        Me.ItemForDayofMonth.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDayofMonth.Size = New System.Drawing.Size(443, 50)
        Me.ItemForDayofMonth.Text = "Dayof Month"
        Me.ItemForDayofMonth.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForDayOfWeek
        '
        Me.ItemForDayOfWeek.Control = Me.DayOfWeekLookUpEdit
        Me.ItemForDayOfWeek.CustomizationFormText = "Day Of Week"
        Me.ItemForDayOfWeek.Location = New System.Drawing.Point(0, 200)
        Me.ItemForDayOfWeek.Name = "ItemForDayOfWeek"
        Me.ItemForDayOfWeek.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDayOfWeek.Size = New System.Drawing.Size(443, 50)
        Me.ItemForDayOfWeek.Text = "Day Of Week"
        Me.ItemForDayOfWeek.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForMonthOfYear
        '
        Me.ItemForMonthOfYear.Control = Me.MonthOfYearLookUpEdit
        Me.ItemForMonthOfYear.CustomizationFormText = "Month Of Year"
        Me.ItemForMonthOfYear.Location = New System.Drawing.Point(0, 250)
        Me.ItemForMonthOfYear.Name = "ItemForMonthOfYear"
        Me.ItemForMonthOfYear.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForMonthOfYear.Size = New System.Drawing.Size(443, 58)
        Me.ItemForMonthOfYear.Text = "Month Of Year"
        Me.ItemForMonthOfYear.TextSize = New System.Drawing.Size(90, 13)
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(0, 450)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(1065, 238)
        Me.ListBox1.TabIndex = 20
        '
        'frmEmailReportEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1065, 688)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.clbUsers)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmEmailReportEdit"
        Me.Text = "Email Reports"
        CType(Me.ReportInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.clbUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.ReportNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportPeriodLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeofDayTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayofMonthSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayOfWeekLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthOfYearLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReportName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReportPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeofDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDayofMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDayOfWeek, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMonthOfYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ReportInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents clbUsers As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents NMUserBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents StringWrapperBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents ReportNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ReportPeriodLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TimeofDayTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents DayofMonthSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents DayOfWeekLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForReportName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForReportPeriod As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeofDay As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDayofMonth As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDayOfWeek As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MonthOfYearLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForMonthOfYear As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarSendTestToAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ListBox1 As ListBox
End Class
