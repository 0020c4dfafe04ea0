<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMappingActivity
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
        Me.ActivityLogBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarDays = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinDays = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BarStaticItem5 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarHours = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinHours = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.Barminutes = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinMinutes = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarSeconds = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinSeconds = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BarStaticItem4 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarShowHideMapping = New DevExpress.XtraBars.BarButtonItem()
        Me.barcopy3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarViewLast = New DevExpress.XtraBars.BarButtonItem()
        Me.barCsv = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarbreakDown = New DevExpress.XtraBars.BarButtonItem()
        Me.barInsertMapItem = New DevExpress.XtraBars.BarButtonItem()
        Me.barAddMapItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDeleteItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarAddTop = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSaveDB = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DbMappControl1 = New NMControls.DbMappControl()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDate_Time = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMessageTypeString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colConnectionName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOutputTarget = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colomTypeString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.barRefresh = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.ActivityLogBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ActivityLogBindingSource
        '
        Me.ActivityLogBindingSource.DataSource = GetType(DAL.OBJ.ActivityLog)
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barExit, Me.BarStaticItem1, Me.Barminutes, Me.BarHours, Me.BarStaticItem2, Me.BarStaticItem3, Me.BarSeconds, Me.BarStaticItem4, Me.BarbreakDown, Me.barInsertMapItem, Me.barAddMapItem, Me.BarDeleteItem, Me.BarAddTop, Me.BarSaveDB, Me.BarShowHideMapping, Me.BarViewLast, Me.barcopy3, Me.BarDays, Me.BarStaticItem5, Me.barCsv, Me.barRefresh})
        Me.BarManager1.MaxItemId = 29
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemSpinMinutes, Me.RepositoryItemTextEdit2, Me.RepositoryItemSpinHours, Me.RepositoryItemSpinSeconds, Me.RepositoryItemSpinDays})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BarDays), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem5), New DevExpress.XtraBars.LinkPersistInfo(Me.BarHours), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.Barminutes), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSeconds), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem4), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarShowHideMapping, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barcopy3, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarViewLast, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barCsv, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Caption = "Display Period"
        Me.BarStaticItem3.Id = 11
        Me.BarStaticItem3.Name = "BarStaticItem3"
        '
        'BarDays
        '
        Me.BarDays.Caption = "BarEditItem1"
        Me.BarDays.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.BarDays.Edit = Me.RepositoryItemSpinDays
        Me.BarDays.Id = 25
        Me.BarDays.Name = "BarDays"
        '
        'RepositoryItemSpinDays
        '
        Me.RepositoryItemSpinDays.AutoHeight = False
        Me.RepositoryItemSpinDays.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinDays.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.RepositoryItemSpinDays.Name = "RepositoryItemSpinDays"
        '
        'BarStaticItem5
        '
        Me.BarStaticItem5.Caption = "Days"
        Me.BarStaticItem5.Id = 26
        Me.BarStaticItem5.Name = "BarStaticItem5"
        '
        'BarHours
        '
        Me.BarHours.Caption = "Hours"
        Me.BarHours.Edit = Me.RepositoryItemSpinHours
        Me.BarHours.Id = 9
        Me.BarHours.Name = "BarHours"
        '
        'RepositoryItemSpinHours
        '
        Me.RepositoryItemSpinHours.AutoHeight = False
        Me.RepositoryItemSpinHours.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinHours.MaxValue = New Decimal(New Integer() {23, 0, 0, 0})
        Me.RepositoryItemSpinHours.Name = "RepositoryItemSpinHours"
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Caption = "Hours"
        Me.BarStaticItem2.Id = 10
        Me.BarStaticItem2.Name = "BarStaticItem2"
        '
        'Barminutes
        '
        Me.Barminutes.Caption = "Minutes"
        Me.Barminutes.Edit = Me.RepositoryItemSpinMinutes
        Me.Barminutes.Id = 7
        Me.Barminutes.Name = "Barminutes"
        '
        'RepositoryItemSpinMinutes
        '
        Me.RepositoryItemSpinMinutes.AutoHeight = False
        Me.RepositoryItemSpinMinutes.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinMinutes.MaxValue = New Decimal(New Integer() {59, 0, 0, 0})
        Me.RepositoryItemSpinMinutes.Name = "RepositoryItemSpinMinutes"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "Minutes"
        Me.BarStaticItem1.Id = 5
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'BarSeconds
        '
        Me.BarSeconds.Caption = "Seconds"
        Me.BarSeconds.Edit = Me.RepositoryItemSpinSeconds
        Me.BarSeconds.Id = 12
        Me.BarSeconds.Name = "BarSeconds"
        '
        'RepositoryItemSpinSeconds
        '
        Me.RepositoryItemSpinSeconds.AutoHeight = False
        Me.RepositoryItemSpinSeconds.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinSeconds.MaxValue = New Decimal(New Integer() {59, 0, 0, 0})
        Me.RepositoryItemSpinSeconds.Name = "RepositoryItemSpinSeconds"
        '
        'BarStaticItem4
        '
        Me.BarStaticItem4.Caption = "Seconds"
        Me.BarStaticItem4.Id = 13
        Me.BarStaticItem4.Name = "BarStaticItem4"
        '
        'BarShowHideMapping
        '
        Me.BarShowHideMapping.Caption = "Show Mapping"
        Me.BarShowHideMapping.Id = 20
        Me.BarShowHideMapping.Name = "BarShowHideMapping"
        '
        'barcopy3
        '
        Me.barcopy3.Caption = "Copy to Clipboard"
        Me.barcopy3.Id = 24
        Me.barcopy3.ImageOptions.Image = My.Resources.Resources.Clipboard
        Me.barcopy3.Name = "barcopy3"
        '
        'BarViewLast
        '
        Me.BarViewLast.Caption = "View Last 10 Items"
        Me.BarViewLast.Hint = "View the most recently created data if there is no current activity "
        Me.BarViewLast.Id = 22
        Me.BarViewLast.ImageOptions.Image = My.Resources.Resources.Apartment_View
        Me.BarViewLast.Name = "BarViewLast"
        '
        'barCsv
        '
        Me.barCsv.Caption = "Create CSV File"
        Me.barCsv.Id = 27
        Me.barCsv.ImageOptions.Image = My.Resources.Resources.Database_Connections_Edit
        Me.barCsv.Name = "barCsv"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 0
        Me.barExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barExit.Name = "barExit"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Toolsmapping"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar2.FloatLocation = New System.Drawing.Point(667, 277)
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarbreakDown, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barInsertMapItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAddMapItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDeleteItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarAddTop, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barRefresh, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSaveDB, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.Offset = 3
        Me.Bar2.OptionsBar.AllowRename = True
        Me.Bar2.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        Me.Bar2.Text = "Toolsmapping"
        '
        'BarbreakDown
        '
        Me.BarbreakDown.Caption = "BreakDownMessage"
        Me.BarbreakDown.Id = 14
        Me.BarbreakDown.ImageOptions.Image = My.Resources.Resources.Books1
        Me.BarbreakDown.Name = "BarbreakDown"
        '
        'barInsertMapItem
        '
        Me.barInsertMapItem.Caption = "Insert Map Item"
        Me.barInsertMapItem.Id = 15
        Me.barInsertMapItem.ImageOptions.Image = My.Resources.Resources.Database_Edit
        Me.barInsertMapItem.Name = "barInsertMapItem"
        '
        'barAddMapItem
        '
        Me.barAddMapItem.Caption = "Add Map Item"
        Me.barAddMapItem.Id = 16
        Me.barAddMapItem.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.barAddMapItem.Name = "barAddMapItem"
        '
        'BarDeleteItem
        '
        Me.BarDeleteItem.Caption = "Delete Item"
        Me.BarDeleteItem.Id = 17
        Me.BarDeleteItem.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.BarDeleteItem.Name = "BarDeleteItem"
        '
        'BarAddTop
        '
        Me.BarAddTop.Caption = "Add TopLevel Item"
        Me.BarAddTop.Id = 18
        Me.BarAddTop.ImageOptions.Image = My.Resources.Resources.Entry
        Me.BarAddTop.Name = "BarAddTop"
        '
        'BarSaveDB
        '
        Me.BarSaveDB.Caption = "Save To Data Base"
        Me.BarSaveDB.Id = 19
        Me.BarSaveDB.ImageOptions.Image = My.Resources.Resources.Save1
        Me.BarSaveDB.Name = "BarSaveDB"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.AutoSize = True
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 39)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(1245, 47)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1245, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 690)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1245, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 651)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1245, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 651)
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.DbMappControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 86)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(531, 604)
        Me.Panel1.TabIndex = 4
        '
        'DbMappControl1
        '
        Me.DbMappControl1.BackColor = System.Drawing.Color.Transparent
        Me.DbMappControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbMappControl1.Location = New System.Drawing.Point(0, 0)
        Me.DbMappControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DbMappControl1.Name = "DbMappControl1"
        Me.DbMappControl1.Size = New System.Drawing.Size(531, 604)
        Me.DbMappControl1.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.White
        Me.Splitter1.Location = New System.Drawing.Point(531, 86)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(10, 604)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.ActivityLogBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(541, 86)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(704, 604)
        Me.GridControl1.TabIndex = 11
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDate_Time, Me.colMessage, Me.colMessageTypeString, Me.colConnectionName, Me.colOutputTarget, Me.colomTypeString})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.UseIndicatorForSelection = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsView.ShowIndicator = False
        Me.GridView1.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.RowHeight = 20
        '
        'colDate_Time
        '
        Me.colDate_Time.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm:ss"
        Me.colDate_Time.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colDate_Time.FieldName = "Date_Time"
        Me.colDate_Time.Name = "colDate_Time"
        Me.colDate_Time.OptionsColumn.AllowEdit = False
        Me.colDate_Time.OptionsColumn.ReadOnly = True
        Me.colDate_Time.Visible = True
        Me.colDate_Time.VisibleIndex = 0
        Me.colDate_Time.Width = 73
        '
        'colMessage
        '
        Me.colMessage.Caption = "Message"
        Me.colMessage.FieldName = "DisplayMessage"
        Me.colMessage.Name = "colMessage"
        Me.colMessage.OptionsColumn.ReadOnly = True
        Me.colMessage.Visible = True
        Me.colMessage.VisibleIndex = 1
        Me.colMessage.Width = 244
        '
        'colMessageTypeString
        '
        Me.colMessageTypeString.Caption = "Message Type"
        Me.colMessageTypeString.FieldName = "MessageTypeString"
        Me.colMessageTypeString.Name = "colMessageTypeString"
        Me.colMessageTypeString.OptionsColumn.ReadOnly = True
        Me.colMessageTypeString.Visible = True
        Me.colMessageTypeString.VisibleIndex = 2
        Me.colMessageTypeString.Width = 104
        '
        'colConnectionName
        '
        Me.colConnectionName.FieldName = "ConnectionName"
        Me.colConnectionName.Name = "colConnectionName"
        Me.colConnectionName.OptionsColumn.AllowEdit = False
        Me.colConnectionName.OptionsColumn.ReadOnly = True
        Me.colConnectionName.Visible = True
        Me.colConnectionName.VisibleIndex = 3
        Me.colConnectionName.Width = 91
        '
        'colOutputTarget
        '
        Me.colOutputTarget.FieldName = "OutputTarget"
        Me.colOutputTarget.Name = "colOutputTarget"
        Me.colOutputTarget.Visible = True
        Me.colOutputTarget.VisibleIndex = 4
        Me.colOutputTarget.Width = 120
        '
        'colomTypeString
        '
        Me.colomTypeString.Caption = "Output Type"
        Me.colomTypeString.FieldName = "omTypeString"
        Me.colomTypeString.Name = "colomTypeString"
        Me.colomTypeString.Visible = True
        Me.colomTypeString.VisibleIndex = 5
        Me.colomTypeString.Width = 70
        '
        'barRefresh
        '
        Me.barRefresh.Caption = "Refresh Decoder"
        Me.barRefresh.Id = 28
        Me.barRefresh.ImageOptions.Image = My.Resources.Resources.Refresh_All
        Me.barRefresh.Name = "barRefresh"
        '
        'frmMappingActivity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1245, 690)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmMappingActivity"
        Me.Text = "Activity Log and Mapping"
        CType(Me.ActivityLogBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ActivityLogBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarHours As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinHours As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents Barminutes As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinMinutes As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarSeconds As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinSeconds As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BarStaticItem4 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarbreakDown As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barInsertMapItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddMapItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDeleteItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAddTop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSaveDB As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarShowHideMapping As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DbMappControl1 As NMControls.DbMappControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDate_Time As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMessageTypeString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colConnectionName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOutputTarget As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colomTypeString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents BarViewLast As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barcopy3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDays As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinDays As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BarStaticItem5 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barCsv As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents barRefresh As DevExpress.XtraBars.BarButtonItem
End Class
