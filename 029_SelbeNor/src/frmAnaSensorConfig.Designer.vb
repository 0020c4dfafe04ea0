<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnaSensorConfig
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
        Me.barName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barclone = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPause = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.AnaSensorBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colConnectionName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIPaddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSensorName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSensorCategory_Parent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colSensorPrefix = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSensorBaseUnit_Parent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colMaxValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMinValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHighAlarm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLowAlarm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSIndex = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colConIndex = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDeadZone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBatteryLowAlarm = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReAlarmMinutes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertDelaySecs = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCurrentLevel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemLookUpEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnaSensorBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.BarDelete, Me.BarExit, Me.barName, Me.barclone, Me.BarPause})
        Me.BarManager1.MaxItemId = 6
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barName, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barclone, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarPause, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barName
        '
        Me.barName.Caption = "Name"
        Me.barName.Id = 3
        Me.barName.Name = "barName"
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Sensor"
        Me.BarAdd.Id = 0
        Me.BarAdd.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.BarAdd.Name = "BarAdd"
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete"
        Me.BarDelete.Id = 1
        Me.BarDelete.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.BarDelete.Name = "BarDelete"
        '
        'barclone
        '
        Me.barclone.Caption = "Copy Selected"
        Me.barclone.Id = 4
        Me.barclone.ImageOptions.Image = My.Resources.Resources._32_Pencil_Colored
        Me.barclone.Name = "barclone"
        '
        'BarPause
        '
        Me.BarPause.Caption = "Pause Update"
        Me.BarPause.Id = 5
        Me.BarPause.ImageOptions.Image = My.Resources.Resources.STREET_LAMP
        Me.BarPause.Name = "BarPause"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(1262, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 571)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1262, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 531)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1262, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 531)
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.AnaSensorBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 40)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit1, Me.RepositoryItemLookUpEdit2, Me.RepositoryItemLookUpEdit3, Me.RepositoryItemLookUpEdit4})
        Me.GridControl1.Size = New System.Drawing.Size(1262, 531)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'AnaSensorBindingSource
        '
        Me.AnaSensorBindingSource.DataSource = GetType(DAL.OBJ.AnaSensor)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colConnectionName, Me.colIPaddress, Me.colSensorName, Me.colSensorCategory_Parent, Me.colSensorPrefix, Me.colSensorBaseUnit_Parent, Me.colMaxValue, Me.colMinValue, Me.colHighAlarm, Me.colLowAlarm, Me.colSIndex, Me.colConIndex, Me.colDeadZone, Me.colBatteryLowAlarm, Me.colReAlarmMinutes, Me.colAlertDelaySecs, Me.colCurrentLevel})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        '
        'colConnectionName
        '
        Me.colConnectionName.FieldName = "ConnectionName"
        Me.colConnectionName.Name = "colConnectionName"
        Me.colConnectionName.Visible = True
        Me.colConnectionName.VisibleIndex = 0
        '
        'colIPaddress
        '
        Me.colIPaddress.FieldName = "IPaddress"
        Me.colIPaddress.Name = "colIPaddress"
        Me.colIPaddress.Visible = True
        Me.colIPaddress.VisibleIndex = 1
        Me.colIPaddress.Width = 83
        '
        'colSensorName
        '
        Me.colSensorName.FieldName = "SensorName"
        Me.colSensorName.Name = "colSensorName"
        Me.colSensorName.Visible = True
        Me.colSensorName.VisibleIndex = 3
        Me.colSensorName.Width = 104
        '
        'colSensorCategory_Parent
        '
        Me.colSensorCategory_Parent.Caption = "Category"
        Me.colSensorCategory_Parent.ColumnEdit = Me.RepositoryItemLookUpEdit2
        Me.colSensorCategory_Parent.FieldName = "SensorCategory_Parent"
        Me.colSensorCategory_Parent.Name = "colSensorCategory_Parent"
        Me.colSensorCategory_Parent.Visible = True
        Me.colSensorCategory_Parent.VisibleIndex = 4
        Me.colSensorCategory_Parent.Width = 89
        '
        'RepositoryItemLookUpEdit2
        '
        Me.RepositoryItemLookUpEdit2.AutoHeight = False
        Me.RepositoryItemLookUpEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit2.Name = "RepositoryItemLookUpEdit2"
        '
        'colSensorPrefix
        '
        Me.colSensorPrefix.FieldName = "SensorPrefix"
        Me.colSensorPrefix.Name = "colSensorPrefix"
        Me.colSensorPrefix.Visible = True
        Me.colSensorPrefix.VisibleIndex = 5
        Me.colSensorPrefix.Width = 94
        '
        'colSensorBaseUnit_Parent
        '
        Me.colSensorBaseUnit_Parent.Caption = "Base Unit"
        Me.colSensorBaseUnit_Parent.ColumnEdit = Me.RepositoryItemLookUpEdit4
        Me.colSensorBaseUnit_Parent.FieldName = "SensorBaseUnit_Parent"
        Me.colSensorBaseUnit_Parent.Name = "colSensorBaseUnit_Parent"
        Me.colSensorBaseUnit_Parent.Visible = True
        Me.colSensorBaseUnit_Parent.VisibleIndex = 2
        Me.colSensorBaseUnit_Parent.Width = 81
        '
        'RepositoryItemLookUpEdit4
        '
        Me.RepositoryItemLookUpEdit4.AutoHeight = False
        Me.RepositoryItemLookUpEdit4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit4.Name = "RepositoryItemLookUpEdit4"
        '
        'colMaxValue
        '
        Me.colMaxValue.FieldName = "MaxValue"
        Me.colMaxValue.Name = "colMaxValue"
        Me.colMaxValue.Visible = True
        Me.colMaxValue.VisibleIndex = 6
        Me.colMaxValue.Width = 56
        '
        'colMinValue
        '
        Me.colMinValue.FieldName = "MinValue"
        Me.colMinValue.Name = "colMinValue"
        Me.colMinValue.Visible = True
        Me.colMinValue.VisibleIndex = 7
        Me.colMinValue.Width = 49
        '
        'colHighAlarm
        '
        Me.colHighAlarm.FieldName = "HighAlarm"
        Me.colHighAlarm.Name = "colHighAlarm"
        Me.colHighAlarm.Visible = True
        Me.colHighAlarm.VisibleIndex = 8
        '
        'colLowAlarm
        '
        Me.colLowAlarm.FieldName = "LowAlarm"
        Me.colLowAlarm.Name = "colLowAlarm"
        Me.colLowAlarm.Visible = True
        Me.colLowAlarm.VisibleIndex = 9
        Me.colLowAlarm.Width = 77
        '
        'colSIndex
        '
        Me.colSIndex.Caption = "Form Index"
        Me.colSIndex.FieldName = "SIndex"
        Me.colSIndex.Name = "colSIndex"
        Me.colSIndex.Visible = True
        Me.colSIndex.VisibleIndex = 10
        Me.colSIndex.Width = 98
        '
        'colConIndex
        '
        Me.colConIndex.Caption = "Unit Index"
        Me.colConIndex.FieldName = "ConIndex"
        Me.colConIndex.Name = "colConIndex"
        Me.colConIndex.Visible = True
        Me.colConIndex.VisibleIndex = 11
        Me.colConIndex.Width = 45
        '
        'colDeadZone
        '
        Me.colDeadZone.Caption = "Deadband"
        Me.colDeadZone.FieldName = "DeadZone"
        Me.colDeadZone.Name = "colDeadZone"
        Me.colDeadZone.Visible = True
        Me.colDeadZone.VisibleIndex = 12
        Me.colDeadZone.Width = 67
        '
        'colBatteryLowAlarm
        '
        Me.colBatteryLowAlarm.FieldName = "BatteryLowAlarm"
        Me.colBatteryLowAlarm.Name = "colBatteryLowAlarm"
        Me.colBatteryLowAlarm.Visible = True
        Me.colBatteryLowAlarm.VisibleIndex = 13
        Me.colBatteryLowAlarm.Width = 81
        '
        'colReAlarmMinutes
        '
        Me.colReAlarmMinutes.FieldName = "ReAlarmMinutes"
        Me.colReAlarmMinutes.Name = "colReAlarmMinutes"
        Me.colReAlarmMinutes.Visible = True
        Me.colReAlarmMinutes.VisibleIndex = 14
        Me.colReAlarmMinutes.Width = 119
        '
        'colAlertDelaySecs
        '
        Me.colAlertDelaySecs.FieldName = "AlertDelaySecs"
        Me.colAlertDelaySecs.Name = "colAlertDelaySecs"
        Me.colAlertDelaySecs.Visible = True
        Me.colAlertDelaySecs.VisibleIndex = 15
        Me.colAlertDelaySecs.Width = 89
        '
        'colCurrentLevel
        '
        Me.colCurrentLevel.FieldName = "CurrentLevel"
        Me.colCurrentLevel.Name = "colCurrentLevel"
        Me.colCurrentLevel.Visible = True
        Me.colCurrentLevel.VisibleIndex = 16
        Me.colCurrentLevel.Width = 88
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.AutoHeight = False
        Me.RepositoryItemLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        '
        'RepositoryItemLookUpEdit3
        '
        Me.RepositoryItemLookUpEdit3.AutoHeight = False
        Me.RepositoryItemLookUpEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit3.Name = "RepositoryItemLookUpEdit3"
        '
        'Timer1
        '
        '
        'frmAnaSensorConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1262, 571)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmAnaSensorConfig"
        Me.Text = "Analog Sensors"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnaSensorBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents AnaSensorBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents barName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents colMaxValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMinValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colHighAlarm As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLowAlarm As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colSensorName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSIndex As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSensorCategory_Parent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colConIndex As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDeadZone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barclone As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemLookUpEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colBatteryLowAlarm As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colReAlarmMinutes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAlertDelaySecs As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSensorPrefix As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCurrentLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents colSensorBaseUnit_Parent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colConnectionName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIPaddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarPause As DevExpress.XtraBars.BarButtonItem
End Class
