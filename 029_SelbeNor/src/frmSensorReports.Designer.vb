<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSensorReports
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
        Me.barDescription = New DevExpress.XtraBars.BarStaticItem()
        Me.BarPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEmail = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStartDay = New DevExpress.XtraBars.BarSubItem()
        Me.BarPeriodTimes = New DevExpress.XtraBars.BarSubItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarDateFromTo = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarListItem1 = New DevExpress.XtraBars.BarListItem()
        Me.BarStartingTimes = New DevExpress.XtraBars.BarSubItem()
        Me.BarStartingDay = New DevExpress.XtraBars.BarButtonItem()
        Me.BarTimeGrouping = New DevExpress.XtraBars.BarEditItem()
        Me.reTimeGroup = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.DateControl1 = New NMControls.DateControl()
        Me.cbCategory = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.SensorCategoryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkAllCats = New DevExpress.XtraEditors.CheckEdit()
        Me.AnaSensorBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkAllSensors = New DevExpress.XtraEditors.CheckEdit()
        Me.cbAnaSensor = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.chkShowData = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reTimeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SensorCategoryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllCats.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnaSensorBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllSensors.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAnaSensor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowData.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarPeriodTimes, Me.BarListItem1, Me.BarStartingTimes, Me.BarDateFromTo, Me.BarStartingDay, Me.BarStartDay, Me.BarTimeGrouping, Me.BarExit, Me.BarPrint, Me.barDescription, Me.BarEmail, Me.barSave})
        Me.BarManager1.MaxItemId = 32
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.reTimeGroup})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(912, 312)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barDescription), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarPrint, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarEmail, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarStartDay, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarPeriodTimes, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Offset = 2
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        Me.Bar1.Text = "Tools"
        '
        'barDescription
        '
        Me.barDescription.Caption = "Description"
        Me.barDescription.Id = 29
        Me.barDescription.Name = "barDescription"
        '
        'BarPrint
        '
        Me.BarPrint.Caption = "Print"
        Me.BarPrint.Id = 28
        Me.BarPrint.ImageOptions.Image = My.Resources.Resources.Print
        Me.BarPrint.Name = "BarPrint"
        '
        'BarEmail
        '
        Me.BarEmail.Caption = "Schedule Email"
        Me.BarEmail.Id = 30
        Me.BarEmail.ImageOptions.Image = My.Resources.Resources.Email
        Me.BarEmail.Name = "BarEmail"
        '
        'BarStartDay
        '
        Me.BarStartDay.Caption = "Starting Day"
        Me.BarStartDay.Id = 24
        Me.BarStartDay.ImageOptions.Image = My.Resources.Resources.RESOURCES
        Me.BarStartDay.Name = "BarStartDay"
        '
        'BarPeriodTimes
        '
        Me.BarPeriodTimes.Caption = "Period"
        Me.BarPeriodTimes.Id = 0
        Me.BarPeriodTimes.ImageOptions.Image = My.Resources.Resources.CALCULATOR
        Me.BarPeriodTimes.Name = "BarPeriodTimes"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 31
        Me.barSave.ImageOptions.Image = My.Resources.Resources.Save1
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 27
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(1053, 48)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Custom 3"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarDateFromTo)})
        Me.Bar3.Text = "Custom 3"
        '
        'BarDateFromTo
        '
        Me.BarDateFromTo.Caption = "DateString"
        Me.BarDateFromTo.Id = 22
        Me.BarDateFromTo.Name = "BarDateFromTo"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1053, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 626)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1053, 29)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 626)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1053, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 626)
        '
        'BarListItem1
        '
        Me.BarListItem1.Caption = "BarListItem1"
        Me.BarListItem1.Id = 4
        Me.BarListItem1.Name = "BarListItem1"
        '
        'BarStartingTimes
        '
        Me.BarStartingTimes.Caption = "Start Times"
        Me.BarStartingTimes.Id = 19
        Me.BarStartingTimes.ImageOptions.Image = My.Resources.Resources.Database_Edit
        Me.BarStartingTimes.Name = "BarStartingTimes"
        '
        'BarStartingDay
        '
        Me.BarStartingDay.Caption = "StartIngDay"
        Me.BarStartingDay.Id = 23
        Me.BarStartingDay.Name = "BarStartingDay"
        '
        'BarTimeGrouping
        '
        Me.BarTimeGrouping.Caption = "Time Grouping in Miutes"
        Me.BarTimeGrouping.Edit = Me.reTimeGroup
        Me.BarTimeGrouping.EditValue = CType(3, Short)
        Me.BarTimeGrouping.EditWidth = 53
        Me.BarTimeGrouping.Id = 26
        Me.BarTimeGrouping.Name = "BarTimeGrouping"
        '
        'reTimeGroup
        '
        Me.reTimeGroup.AutoHeight = False
        Me.reTimeGroup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reTimeGroup.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.reTimeGroup.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.reTimeGroup.Name = "reTimeGroup"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'DateControl1
        '
        Me.DateControl1.BackColor = System.Drawing.Color.Transparent
        Me.DateControl1.BarDateFromTo = Me.BarDateFromTo
        Me.DateControl1.BarPeriodTimes = Me.BarPeriodTimes
        Me.DateControl1.BarStartDay = Me.BarStartDay
        Me.DateControl1.egbGrouping = Nothing
        Me.DateControl1.Location = New System.Drawing.Point(12, 95)
        Me.DateControl1.Name = "DateControl1"
        Me.DateControl1.Size = New System.Drawing.Size(301, 179)
        Me.DateControl1.TabIndex = 5
        '
        'cbCategory
        '
        Me.cbCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbCategory.DataSource = Me.SensorCategoryBindingSource
        Me.cbCategory.DisplayMember = "CategoryName"
        Me.cbCategory.Location = New System.Drawing.Point(347, 118)
        Me.cbCategory.Name = "cbCategory"
        Me.cbCategory.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.cbCategory.Size = New System.Drawing.Size(256, 181)
        Me.cbCategory.TabIndex = 6
        Me.cbCategory.ValueMember = "PrimaryKey"
        '
        'SensorCategoryBindingSource
        '
        Me.SensorCategoryBindingSource.DataSource = GetType(DAL.OBJ.SensorCategory)
        '
        'chkAllCats
        '
        Me.chkAllCats.Location = New System.Drawing.Point(347, 82)
        Me.chkAllCats.MenuManager = Me.BarManager1
        Me.chkAllCats.Name = "chkAllCats"
        Me.chkAllCats.Properties.Caption = "All Categories"
        Me.chkAllCats.Size = New System.Drawing.Size(111, 19)
        Me.chkAllCats.TabIndex = 7
        '
        'AnaSensorBindingSource
        '
        Me.AnaSensorBindingSource.DataSource = GetType(DAL.OBJ.AnaSensor)
        '
        'chkAllSensors
        '
        Me.chkAllSensors.Location = New System.Drawing.Point(652, 82)
        Me.chkAllSensors.MenuManager = Me.BarManager1
        Me.chkAllSensors.Name = "chkAllSensors"
        Me.chkAllSensors.Properties.Caption = "All Sensors"
        Me.chkAllSensors.Size = New System.Drawing.Size(111, 19)
        Me.chkAllSensors.TabIndex = 8
        '
        'cbAnaSensor
        '
        Me.cbAnaSensor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbAnaSensor.DataSource = Me.AnaSensorBindingSource
        Me.cbAnaSensor.DisplayMember = "SensorName"
        Me.cbAnaSensor.Location = New System.Drawing.Point(652, 118)
        Me.cbAnaSensor.Name = "cbAnaSensor"
        Me.cbAnaSensor.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.cbAnaSensor.Size = New System.Drawing.Size(256, 431)
        Me.cbAnaSensor.TabIndex = 9
        Me.cbAnaSensor.ValueMember = "PrimaryKey"
        '
        'chkShowData
        '
        Me.chkShowData.Location = New System.Drawing.Point(44, 332)
        Me.chkShowData.MenuManager = Me.BarManager1
        Me.chkShowData.Name = "chkShowData"
        Me.chkShowData.Properties.Caption = "Show All Values"
        Me.chkShowData.Size = New System.Drawing.Size(156, 19)
        Me.chkShowData.TabIndex = 15
        '
        'frmSensorReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1053, 655)
        Me.Controls.Add(Me.chkShowData)
        Me.Controls.Add(Me.cbAnaSensor)
        Me.Controls.Add(Me.chkAllSensors)
        Me.Controls.Add(Me.chkAllCats)
        Me.Controls.Add(Me.cbCategory)
        Me.Controls.Add(Me.DateControl1)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmSensorReports"
        Me.Text = "Sensor Report"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reTimeGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SensorCategoryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllCats.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnaSensorBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllSensors.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAnaSensor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowData.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDescription As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEmail As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStartDay As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarPeriodTimes As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarTimeGrouping As DevExpress.XtraBars.BarEditItem
    Friend WithEvents reTimeGroup As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents BarDateFromTo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarListItem1 As DevExpress.XtraBars.BarListItem
    Friend WithEvents BarStartingTimes As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarStartingDay As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents DateControl1 As NMControls.DateControl
    Friend WithEvents cbCategory As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkAllCats As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SensorCategoryBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AnaSensorBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents cbAnaSensor As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkAllSensors As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkShowData As DevExpress.XtraEditors.CheckEdit
End Class
