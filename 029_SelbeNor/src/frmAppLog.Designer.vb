<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAppLog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.barExportCsv = New DevExpress.XtraBars.BarButtonItem()
        Me.barPurge = New DevExpress.XtraBars.BarButtonItem()
        Me.barFromEdit = New DevExpress.XtraBars.BarEditItem()
        Me.barToEdit = New DevExpress.XtraBars.BarEditItem()
        Me.barLevelEdit = New DevExpress.XtraBars.BarEditItem()
        Me.barSearchEdit = New DevExpress.XtraBars.BarEditItem()
        Me.barRetentionEdit = New DevExpress.XtraBars.BarEditItem()
        Me.barShowBackground = New DevExpress.XtraBars.BarCheckItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.repDateFrom = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.repDateTo = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.repLevel = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.repSearch = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.repRetention = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.pnlFilters = New System.Windows.Forms.Panel()
        Me.flpTags = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkAndMode = New System.Windows.Forms.CheckBox()
        Me.splitMain = New System.Windows.Forms.SplitContainer()
        Me.gridControl = New DevExpress.XtraGrid.GridControl()
        Me.AppLogBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvLog = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colLoggedAt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLevel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSource = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTags = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtDetail = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repDateFrom.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repDateFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repDateTo.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repDateTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repRetention, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilters.SuspendLayout()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        CType(Me.gridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppLogBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvLog, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barRefresh, Me.barExportCsv, Me.barPurge, Me.barFromEdit, Me.barToEdit, Me.barLevelEdit, Me.barSearchEdit, Me.barRetentionEdit, Me.barShowBackground})
        Me.BarManager1.MaxItemId = 9
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repDateFrom, Me.repDateTo, Me.repLevel, Me.repSearch, Me.repRetention})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barFromEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.barToEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.barLevelEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.barShowBackground), New DevExpress.XtraBars.LinkPersistInfo(Me.barSearchEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.barRefresh, True), New DevExpress.XtraBars.LinkPersistInfo(Me.barExportCsv), New DevExpress.XtraBars.LinkPersistInfo(Me.barPurge), New DevExpress.XtraBars.LinkPersistInfo(Me.barRetentionEdit, True)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'barRefresh
        '
        Me.barRefresh.Caption = "Refresh"
        Me.barRefresh.Id = 0
        Me.barRefresh.Name = "barRefresh"
        Me.barRefresh.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'barExportCsv
        '
        Me.barExportCsv.Caption = "Export CSV"
        Me.barExportCsv.Id = 1
        Me.barExportCsv.Name = "barExportCsv"
        Me.barExportCsv.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'barPurge
        '
        Me.barPurge.Caption = "Purge Old"
        Me.barPurge.Id = 2
        Me.barPurge.Name = "barPurge"
        Me.barPurge.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'barFromEdit
        '
        Me.barFromEdit.Caption = "From"
        Me.barFromEdit.Edit = Me.repDateFrom
        Me.barFromEdit.Id = 3
        Me.barFromEdit.Name = "barFromEdit"
        Me.barFromEdit.Width = 100
        '
        'barToEdit
        '
        Me.barToEdit.Caption = "To"
        Me.barToEdit.Edit = Me.repDateTo
        Me.barToEdit.Id = 4
        Me.barToEdit.Name = "barToEdit"
        Me.barToEdit.Width = 100
        '
        'barLevelEdit
        '
        Me.barLevelEdit.Caption = "Level"
        Me.barLevelEdit.Edit = Me.repLevel
        Me.barLevelEdit.Id = 5
        Me.barLevelEdit.Name = "barLevelEdit"
        Me.barLevelEdit.Width = 90
        '
        'barSearchEdit
        '
        Me.barSearchEdit.Caption = "Search"
        Me.barSearchEdit.Edit = Me.repSearch
        Me.barSearchEdit.Id = 6
        Me.barSearchEdit.Name = "barSearchEdit"
        Me.barSearchEdit.Width = 160
        '
        'barRetentionEdit
        '
        Me.barRetentionEdit.Caption = "Keep (days)"
        Me.barRetentionEdit.Edit = Me.repRetention
        Me.barRetentionEdit.Id = 7
        Me.barRetentionEdit.Name = "barRetentionEdit"
        Me.barRetentionEdit.Width = 70
        '
        'barShowBackground
        '
        Me.barShowBackground.Caption = "Show Background"
        Me.barShowBackground.Hint = "Include entries for Notify Events set to Background - events used only to pass d" &
    "ata to another system."
        Me.barShowBackground.Id = 8
        Me.barShowBackground.Name = "barShowBackground"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1100, 28)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 728)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1100, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 28)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 700)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1100, 28)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 700)
        '
        'repDateFrom
        '
        Me.repDateFrom.AutoHeight = False
        Me.repDateFrom.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repDateFrom.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repDateFrom.Name = "repDateFrom"
        '
        'repDateTo
        '
        Me.repDateTo.AutoHeight = False
        Me.repDateTo.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repDateTo.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repDateTo.Name = "repDateTo"
        '
        'repLevel
        '
        Me.repLevel.AutoHeight = False
        Me.repLevel.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLevel.Items.AddRange(New Object() {"All", "Error", "Warning", "Info", "Debug", "Verbose"})
        Me.repLevel.Name = "repLevel"
        Me.repLevel.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'repSearch
        '
        Me.repSearch.AutoHeight = False
        Me.repSearch.Name = "repSearch"
        '
        'repRetention
        '
        Me.repRetention.AutoHeight = False
        Me.repRetention.IsFloatValue = False
        Me.repRetention.MaskSettings.Set("mask", "N00")
        Me.repRetention.MaxValue = New Decimal(New Integer() {3650, 0, 0, 0})
        Me.repRetention.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.repRetention.Name = "repRetention"
        '
        'pnlFilters
        '
        Me.pnlFilters.Controls.Add(Me.flpTags)
        Me.pnlFilters.Controls.Add(Me.chkAndMode)
        Me.pnlFilters.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilters.Location = New System.Drawing.Point(0, 28)
        Me.pnlFilters.Name = "pnlFilters"
        Me.pnlFilters.Size = New System.Drawing.Size(1100, 88)
        Me.pnlFilters.TabIndex = 5
        '
        'flpTags
        '
        Me.flpTags.AutoScroll = True
        Me.flpTags.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpTags.Location = New System.Drawing.Point(0, 24)
        Me.flpTags.Name = "flpTags"
        Me.flpTags.Size = New System.Drawing.Size(1100, 64)
        Me.flpTags.TabIndex = 1
        '
        'chkAndMode
        '
        Me.chkAndMode.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAndMode.Location = New System.Drawing.Point(0, 0)
        Me.chkAndMode.Name = "chkAndMode"
        Me.chkAndMode.Size = New System.Drawing.Size(1100, 24)
        Me.chkAndMode.TabIndex = 0
        Me.chkAndMode.Text = "Match ALL selected tags (AND).  Unchecked = match ANY (OR)."
        '
        'splitMain
        '
        Me.splitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitMain.Location = New System.Drawing.Point(0, 116)
        Me.splitMain.Name = "splitMain"
        Me.splitMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitMain.Panel1
        '
        Me.splitMain.Panel1.Controls.Add(Me.gridControl)
        '
        'splitMain.Panel2
        '
        Me.splitMain.Panel2.Controls.Add(Me.txtDetail)
        Me.splitMain.Size = New System.Drawing.Size(1100, 612)
        Me.splitMain.SplitterDistance = 440
        Me.splitMain.TabIndex = 6
        '
        'gridControl
        '
        Me.gridControl.DataSource = Me.AppLogBindingSource
        Me.gridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridControl.Location = New System.Drawing.Point(0, 0)
        Me.gridControl.MainView = Me.gvLog
        Me.gridControl.Name = "gridControl"
        Me.gridControl.Size = New System.Drawing.Size(1100, 440)
        Me.gridControl.TabIndex = 0
        Me.gridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvLog})
        '
        'AppLogBindingSource
        '
        Me.AppLogBindingSource.DataSource = GetType(NMApp.AppLogging.AppLogEntry)
        '
        'gvLog
        '
        Me.gvLog.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colLoggedAt, Me.colLevel, Me.colSource, Me.colTags, Me.colMessage})
        Me.gvLog.GridControl = Me.gridControl
        Me.gvLog.Name = "gvLog"
        Me.gvLog.OptionsBehavior.Editable = False
        Me.gvLog.OptionsView.ColumnAutoWidth = False
        Me.gvLog.OptionsView.ShowGroupPanel = False
        '
        'colLoggedAt
        '
        Me.colLoggedAt.Caption = "Time"
        Me.colLoggedAt.DisplayFormat.FormatString = "yyyy-MM-dd HH:mm:ss"
        Me.colLoggedAt.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colLoggedAt.FieldName = "LoggedAt"
        Me.colLoggedAt.Name = "colLoggedAt"
        Me.colLoggedAt.Visible = True
        Me.colLoggedAt.VisibleIndex = 0
        Me.colLoggedAt.Width = 140
        '
        'colLevel
        '
        Me.colLevel.Caption = "Level"
        Me.colLevel.FieldName = "LevelString"
        Me.colLevel.Name = "colLevel"
        Me.colLevel.Visible = True
        Me.colLevel.VisibleIndex = 1
        Me.colLevel.Width = 70
        '
        'colSource
        '
        Me.colSource.Caption = "Source"
        Me.colSource.FieldName = "Source"
        Me.colSource.Name = "colSource"
        Me.colSource.Visible = True
        Me.colSource.VisibleIndex = 2
        Me.colSource.Width = 120
        '
        'colTags
        '
        Me.colTags.Caption = "Tags"
        Me.colTags.FieldName = "TagsDisplay"
        Me.colTags.Name = "colTags"
        Me.colTags.Visible = True
        Me.colTags.VisibleIndex = 3
        Me.colTags.Width = 150
        '
        'colMessage
        '
        Me.colMessage.Caption = "Message"
        Me.colMessage.FieldName = "Message"
        Me.colMessage.Name = "colMessage"
        Me.colMessage.Visible = True
        Me.colMessage.VisibleIndex = 4
        Me.colMessage.Width = 600
        '
        'txtDetail
        '
        Me.txtDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDetail.Location = New System.Drawing.Point(0, 0)
        Me.txtDetail.Multiline = True
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.ReadOnly = True
        Me.txtDetail.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDetail.Size = New System.Drawing.Size(1100, 168)
        Me.txtDetail.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'frmAppLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 728)
        Me.Controls.Add(Me.splitMain)
        Me.Controls.Add(Me.pnlFilters)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmAppLog"
        Me.Text = "Application Log"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repDateFrom.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repDateFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repDateTo.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repDateTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repRetention, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilters.ResumeLayout(False)
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitMain.Panel1.ResumeLayout(False)
        Me.splitMain.Panel2.ResumeLayout(False)
        Me.splitMain.Panel2.PerformLayout()
        Me.splitMain.ResumeLayout(False)
        CType(Me.gridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppLogBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExportCsv As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barPurge As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barFromEdit As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barToEdit As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barLevelEdit As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barSearchEdit As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barRetentionEdit As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barShowBackground As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents repDateFrom As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents repDateTo As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents repLevel As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents repSearch As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents repRetention As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents pnlFilters As System.Windows.Forms.Panel
    Friend WithEvents flpTags As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkAndMode As System.Windows.Forms.CheckBox
    Friend WithEvents splitMain As System.Windows.Forms.SplitContainer
    Friend WithEvents gridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents AppLogBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents gvLog As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colLoggedAt As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSource As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTags As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents txtDetail As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
