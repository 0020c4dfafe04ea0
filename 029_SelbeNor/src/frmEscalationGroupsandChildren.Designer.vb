<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEscalationGroupsandChildren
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
        Me.barAddSchedule = New DevExpress.XtraBars.BarButtonItem()
        Me.barDeleteSchedule = New DevExpress.XtraBars.BarButtonItem()
        Me.barCreateXmlFile = New DevExpress.XtraBars.BarButtonItem()
        Me.bargeSerialGroup = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarEscalationName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarAddEscalation = New DevExpress.XtraBars.BarButtonItem()
        Me.EditBar = New DevExpress.XtraBars.BarButtonItem()
        Me.barDeleteEscalation = New DevExpress.XtraBars.BarButtonItem()
        Me.barInsertEscalation = New DevExpress.XtraBars.BarButtonItem()
        Me.barInsertREpeat = New DevExpress.XtraBars.BarButtonItem()
        Me.barAddCancel = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl2 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarListItem1 = New DevExpress.XtraBars.BarListItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.EscalationGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.EscalationBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvEscalation = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.col_EscalationLevelString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEscName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEscalationTypeString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTimeinMinutes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserTargetType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colStartTimeType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colEndTimeTypeString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colShouldReserve = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit8 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colColour = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemColorEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.colNotifyTargetType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit9 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colNoUserCalForward = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserGroupPKs = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckedComboBoxEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.UserGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.respinlevel = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.RepositoryItemLookUpEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.respinMins = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.respinsecs = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.RepositoryItemLookUpEdit7 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemColorPickEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.gvSchedules = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemLookUpEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvEscalation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.respinlevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.respinMins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.respinsecs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorPickEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSchedules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl2)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barDeleteSchedule, Me.BarListItem1, Me.barAddSchedule, Me.barExit, Me.BarAddEscalation, Me.BarButtonItem2, Me.BarEscalationName, Me.barDeleteEscalation, Me.EditBar, Me.barInsertEscalation, Me.barInsertREpeat, Me.barAddCancel, Me.barCreateXmlFile, Me.bargeSerialGroup})
        Me.BarManager1.MaxItemId = 23
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAddSchedule, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDeleteSchedule, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barCreateXmlFile, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.bargeSerialGroup, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.RotateWhenVertical = False
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        Me.Bar1.Text = "Tools"
        '
        'barAddSchedule
        '
        Me.barAddSchedule.Caption = "Add "
        Me.barAddSchedule.Id = 7
        Me.barAddSchedule.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.barAddSchedule.Name = "barAdd"
        '
        'barDeleteSchedule
        '
        Me.barDeleteSchedule.Caption = "Delete "
        Me.barDeleteSchedule.Id = 2
        Me.barDeleteSchedule.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.barDeleteSchedule.Name = "barDelete"
        '
        'barCreateXmlFile
        '
        Me.barCreateXmlFile.Caption = "Create XML File"
        Me.barCreateXmlFile.Id = 21
        Me.barCreateXmlFile.ImageOptions.Image = My.Resources.Resources.XML_CData
        Me.barCreateXmlFile.Name = "barCreateXmlFile"
        '
        'bargeSerialGroup
        '
        Me.bargeSerialGroup.Caption = "Import XML File"
        Me.bargeSerialGroup.Id = 22
        Me.bargeSerialGroup.Name = "bargeSerialGroup"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.StandaloneBarDockControl1.Appearance.Options.UseBackColor = True
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(256, 45)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'Bar2
        '
        Me.Bar2.BarName = "EscalationTools"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarEscalationName), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarAddEscalation, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.EditBar, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDeleteEscalation, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barInsertEscalation, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barInsertREpeat, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAddCancel, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.Offset = 1
        Me.Bar2.StandaloneBarDockControl = Me.StandaloneBarDockControl2
        Me.Bar2.Text = "EscalationTools"
        '
        'BarEscalationName
        '
        Me.BarEscalationName.Caption = "EscalationName"
        Me.BarEscalationName.Id = 11
        Me.BarEscalationName.ImageOptions.Image = My.Resources.Resources.CALCULATOR
        Me.BarEscalationName.Name = "BarEscalationName"
        '
        'BarAddEscalation
        '
        Me.BarAddEscalation.Caption = "Add Escalation"
        Me.BarAddEscalation.Id = 9
        Me.BarAddEscalation.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.BarAddEscalation.Name = "BarAddEscalation"
        '
        'EditBar
        '
        Me.EditBar.Caption = "Edit"
        Me.EditBar.Id = 17
        Me.EditBar.ImageOptions.Image = My.Resources.Resources.Key_1
        Me.EditBar.Name = "EditBar"
        '
        'barDeleteEscalation
        '
        Me.barDeleteEscalation.Caption = "Delete"
        Me.barDeleteEscalation.Id = 13
        Me.barDeleteEscalation.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.barDeleteEscalation.Name = "barDeleteEscalation"
        '
        'barInsertEscalation
        '
        Me.barInsertEscalation.Caption = "Insert Blank Escalation"
        Me.barInsertEscalation.Id = 18
        Me.barInsertEscalation.ImageOptions.Image = My.Resources.Resources.Next_2
        Me.barInsertEscalation.Name = "barInsertEscalation"
        '
        'barInsertREpeat
        '
        Me.barInsertREpeat.Caption = "Insert Repeat Call"
        Me.barInsertREpeat.Id = 19
        Me.barInsertREpeat.ImageOptions.Image = My.Resources.Resources.Memory_1
        Me.barInsertREpeat.Name = "barInsertREpeat"
        '
        'barAddCancel
        '
        Me.barAddCancel.Caption = "Add Cancel Call"
        Me.barAddCancel.Id = 20
        Me.barAddCancel.ImageOptions.Image = My.Resources.Resources.Apartment_Add
        Me.barAddCancel.Name = "barAddCancel"
        '
        'barExit
        '
        Me.barExit.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 8
        Me.barExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barExit.Name = "barExit"
        '
        'StandaloneBarDockControl2
        '
        Me.StandaloneBarDockControl2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.StandaloneBarDockControl2.Appearance.Options.UseBackColor = True
        Me.StandaloneBarDockControl2.CausesValidation = False
        Me.StandaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl2.Location = New System.Drawing.Point(256, 0)
        Me.StandaloneBarDockControl2.Manager = Me.BarManager1
        Me.StandaloneBarDockControl2.Margin = New System.Windows.Forms.Padding(0)
        Me.StandaloneBarDockControl2.Name = "StandaloneBarDockControl2"
        Me.StandaloneBarDockControl2.Size = New System.Drawing.Size(1193, 45)
        Me.StandaloneBarDockControl2.Text = "StandaloneBarDockControl2"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1449, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 547)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1449, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 547)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1449, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 547)
        '
        'BarListItem1
        '
        Me.BarListItem1.Caption = "BarListItem1"
        Me.BarListItem1.Id = 4
        Me.BarListItem1.Name = "BarListItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "EscalationName"
        Me.BarButtonItem2.Id = 10
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'EscalationGroupBindingSource
        '
        Me.EscalationGroupBindingSource.DataSource = GetType(DAL.OBJ.EscalationGroup)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.66736!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 82.33264!))
        Me.TableLayoutPanel1.Controls.Add(Me.GridControl2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StandaloneBarDockControl2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GridControl1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StandaloneBarDockControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.226691!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 91.77331!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1449, 547)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'GridControl2
        '
        Me.GridControl2.DataSource = Me.EscalationBindingSource
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.Location = New System.Drawing.Point(259, 48)
        Me.GridControl2.MainView = Me.gvEscalation
        Me.GridControl2.MenuManager = Me.BarManager1
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit1, Me.respinlevel, Me.RepositoryItemLookUpEdit4, Me.respinMins, Me.respinsecs, Me.RepositoryItemLookUpEdit5, Me.RepositoryItemLookUpEdit6, Me.RepositoryItemLookUpEdit7, Me.RepositoryItemLookUpEdit8, Me.RepositoryItemColorPickEdit1, Me.RepositoryItemColorEdit1, Me.RepositoryItemLookUpEdit9, Me.RepositoryItemCheckedComboBoxEdit1})
        Me.GridControl2.Size = New System.Drawing.Size(1187, 496)
        Me.GridControl2.TabIndex = 10
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvEscalation})
        '
        'EscalationBindingSource
        '
        Me.EscalationBindingSource.DataSource = GetType(DAL.OBJ.Escalation)
        '
        'gvEscalation
        '
        Me.gvEscalation.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.col_EscalationLevelString, Me.colEscName, Me.colEscalationTypeString, Me.colTimeinMinutes, Me.colUserTargetType, Me.colStartTimeType, Me.colEndTimeTypeString, Me.colShouldReserve, Me.colColour, Me.colNotifyTargetType, Me.colNoUserCalForward, Me.colUserGroupPKs})
        Me.gvEscalation.GridControl = Me.GridControl2
        Me.gvEscalation.Name = "gvEscalation"
        Me.gvEscalation.OptionsView.ShowFooter = True
        Me.gvEscalation.OptionsView.ShowGroupPanel = False
        '
        'col_EscalationLevelString
        '
        Me.col_EscalationLevelString.Caption = "Level"
        Me.col_EscalationLevelString.FieldName = "_EscalationLevelString"
        Me.col_EscalationLevelString.Name = "col_EscalationLevelString"
        Me.col_EscalationLevelString.Visible = True
        Me.col_EscalationLevelString.VisibleIndex = 0
        Me.col_EscalationLevelString.Width = 50
        '
        'colEscName
        '
        Me.colEscName.Caption = "Name"
        Me.colEscName.FieldName = "EscName"
        Me.colEscName.Name = "colEscName"
        Me.colEscName.Visible = True
        Me.colEscName.VisibleIndex = 1
        Me.colEscName.Width = 71
        '
        'colEscalationTypeString
        '
        Me.colEscalationTypeString.Caption = "Escalation Type"
        Me.colEscalationTypeString.FieldName = "EscalationTypeString"
        Me.colEscalationTypeString.Name = "colEscalationTypeString"
        Me.colEscalationTypeString.Visible = True
        Me.colEscalationTypeString.VisibleIndex = 2
        Me.colEscalationTypeString.Width = 90
        '
        'colTimeinMinutes
        '
        Me.colTimeinMinutes.Caption = "Activation Time"
        Me.colTimeinMinutes.FieldName = "TimeinMinutes"
        Me.colTimeinMinutes.Name = "colTimeinMinutes"
        Me.colTimeinMinutes.Visible = True
        Me.colTimeinMinutes.VisibleIndex = 4
        Me.colTimeinMinutes.Width = 99
        '
        'colUserTargetType
        '
        Me.colUserTargetType.Caption = "User Target Type"
        Me.colUserTargetType.ColumnEdit = Me.RepositoryItemLookUpEdit5
        Me.colUserTargetType.FieldName = "UserTargetType"
        Me.colUserTargetType.Name = "colUserTargetType"
        Me.colUserTargetType.OptionsColumn.ReadOnly = True
        Me.colUserTargetType.Visible = True
        Me.colUserTargetType.VisibleIndex = 5
        Me.colUserTargetType.Width = 123
        '
        'RepositoryItemLookUpEdit5
        '
        Me.RepositoryItemLookUpEdit5.AutoHeight = False
        Me.RepositoryItemLookUpEdit5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit5.Name = "RepositoryItemLookUpEdit5"
        '
        'colStartTimeType
        '
        Me.colStartTimeType.Caption = "Start Time"
        Me.colStartTimeType.ColumnEdit = Me.RepositoryItemLookUpEdit6
        Me.colStartTimeType.FieldName = "StartTimeType"
        Me.colStartTimeType.Name = "colStartTimeType"
        Me.colStartTimeType.OptionsColumn.ReadOnly = True
        Me.colStartTimeType.Visible = True
        Me.colStartTimeType.VisibleIndex = 7
        Me.colStartTimeType.Width = 86
        '
        'RepositoryItemLookUpEdit6
        '
        Me.RepositoryItemLookUpEdit6.AutoHeight = False
        Me.RepositoryItemLookUpEdit6.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit6.Name = "RepositoryItemLookUpEdit6"
        '
        'colEndTimeTypeString
        '
        Me.colEndTimeTypeString.Caption = "End Time"
        Me.colEndTimeTypeString.FieldName = "EndTimeTypeString"
        Me.colEndTimeTypeString.Name = "colEndTimeTypeString"
        Me.colEndTimeTypeString.OptionsColumn.ReadOnly = True
        Me.colEndTimeTypeString.Visible = True
        Me.colEndTimeTypeString.VisibleIndex = 8
        Me.colEndTimeTypeString.Width = 72
        '
        'colShouldReserve
        '
        Me.colShouldReserve.ColumnEdit = Me.RepositoryItemLookUpEdit8
        Me.colShouldReserve.FieldName = "ShouldReserve"
        Me.colShouldReserve.Name = "colShouldReserve"
        Me.colShouldReserve.OptionsColumn.ReadOnly = True
        Me.colShouldReserve.Visible = True
        Me.colShouldReserve.VisibleIndex = 6
        Me.colShouldReserve.Width = 116
        '
        'RepositoryItemLookUpEdit8
        '
        Me.RepositoryItemLookUpEdit8.AutoHeight = False
        Me.RepositoryItemLookUpEdit8.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit8.Name = "RepositoryItemLookUpEdit8"
        '
        'colColour
        '
        Me.colColour.ColumnEdit = Me.RepositoryItemColorEdit1
        Me.colColour.FieldName = "Colour"
        Me.colColour.Name = "colColour"
        Me.colColour.OptionsColumn.ReadOnly = True
        Me.colColour.Visible = True
        Me.colColour.VisibleIndex = 9
        Me.colColour.Width = 96
        '
        'RepositoryItemColorEdit1
        '
        Me.RepositoryItemColorEdit1.AutoHeight = False
        Me.RepositoryItemColorEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemColorEdit1.Name = "RepositoryItemColorEdit1"
        '
        'colNotifyTargetType
        '
        Me.colNotifyTargetType.Caption = "Notify Target"
        Me.colNotifyTargetType.ColumnEdit = Me.RepositoryItemLookUpEdit9
        Me.colNotifyTargetType.FieldName = "NotifyTargetType"
        Me.colNotifyTargetType.Name = "colNotifyTargetType"
        Me.colNotifyTargetType.OptionsColumn.ReadOnly = True
        Me.colNotifyTargetType.Visible = True
        Me.colNotifyTargetType.VisibleIndex = 10
        Me.colNotifyTargetType.Width = 127
        '
        'RepositoryItemLookUpEdit9
        '
        Me.RepositoryItemLookUpEdit9.AutoHeight = False
        Me.RepositoryItemLookUpEdit9.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit9.Name = "RepositoryItemLookUpEdit9"
        '
        'colNoUserCalForward
        '
        Me.colNoUserCalForward.FieldName = "NoUserCallForward"
        Me.colNoUserCalForward.Name = "colNoUserCalForward"
        Me.colNoUserCalForward.OptionsColumn.AllowEdit = False
        Me.colNoUserCalForward.OptionsColumn.ReadOnly = True
        Me.colNoUserCalForward.Visible = True
        Me.colNoUserCalForward.VisibleIndex = 11
        Me.colNoUserCalForward.Width = 112
        '
        'colUserGroupPKs
        '
        Me.colUserGroupPKs.Caption = "User Groups"
        Me.colUserGroupPKs.ColumnEdit = Me.RepositoryItemCheckedComboBoxEdit1
        Me.colUserGroupPKs.FieldName = "UserGroupPKs"
        Me.colUserGroupPKs.Name = "colUserGroupPKs"
        Me.colUserGroupPKs.OptionsColumn.AllowEdit = False
        Me.colUserGroupPKs.OptionsColumn.ReadOnly = True
        Me.colUserGroupPKs.Visible = True
        Me.colUserGroupPKs.VisibleIndex = 3
        Me.colUserGroupPKs.Width = 114
        '
        'RepositoryItemCheckedComboBoxEdit1
        '
        Me.RepositoryItemCheckedComboBoxEdit1.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEdit1.DataSource = Me.UserGroupBindingSource
        Me.RepositoryItemCheckedComboBoxEdit1.DisplayMember = "GroupName"
        Me.RepositoryItemCheckedComboBoxEdit1.Name = "RepositoryItemCheckedComboBoxEdit1"
        Me.RepositoryItemCheckedComboBoxEdit1.ValueMember = "PrimaryKey"
        '
        'UserGroupBindingSource
        '
        Me.UserGroupBindingSource.DataSource = GetType(DAL.OBJ.UserGroup)
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.AutoHeight = False
        Me.RepositoryItemLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        '
        'respinlevel
        '
        Me.respinlevel.AutoHeight = False
        Me.respinlevel.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.respinlevel.Name = "respinlevel"
        '
        'RepositoryItemLookUpEdit4
        '
        Me.RepositoryItemLookUpEdit4.AutoHeight = False
        Me.RepositoryItemLookUpEdit4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit4.Name = "RepositoryItemLookUpEdit4"
        Me.RepositoryItemLookUpEdit4.NullText = ""
        '
        'respinMins
        '
        Me.respinMins.AutoHeight = False
        Me.respinMins.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.respinMins.Name = "respinMins"
        '
        'respinsecs
        '
        Me.respinsecs.AutoHeight = False
        Me.respinsecs.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.respinsecs.Name = "respinsecs"
        '
        'RepositoryItemLookUpEdit7
        '
        Me.RepositoryItemLookUpEdit7.AutoHeight = False
        Me.RepositoryItemLookUpEdit7.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit7.Name = "RepositoryItemLookUpEdit7"
        '
        'RepositoryItemColorPickEdit1
        '
        Me.RepositoryItemColorPickEdit1.AutoHeight = False
        Me.RepositoryItemColorPickEdit1.AutomaticColor = System.Drawing.Color.Black
        Me.RepositoryItemColorPickEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemColorPickEdit1.Name = "RepositoryItemColorPickEdit1"
        Me.RepositoryItemColorPickEdit1.ReadOnly = True
        Me.RepositoryItemColorPickEdit1.ShowCustomColors = False
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.EscalationGroupBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(3, 48)
        Me.GridControl1.MainView = Me.gvSchedules
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit2, Me.RepositoryItemLookUpEdit3})
        Me.GridControl1.Size = New System.Drawing.Size(250, 496)
        Me.GridControl1.TabIndex = 7
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSchedules})
        '
        'gvSchedules
        '
        Me.gvSchedules.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGroupName})
        Me.gvSchedules.GridControl = Me.GridControl1
        Me.gvSchedules.Name = "gvSchedules"
        Me.gvSchedules.OptionsView.ShowFooter = True
        Me.gvSchedules.OptionsView.ShowGroupPanel = False
        '
        'colGroupName
        '
        Me.colGroupName.Caption = "Schedule Name"
        Me.colGroupName.FieldName = "GroupName"
        Me.colGroupName.Name = "colGroupName"
        Me.colGroupName.Visible = True
        Me.colGroupName.VisibleIndex = 0
        '
        'RepositoryItemLookUpEdit2
        '
        Me.RepositoryItemLookUpEdit2.AutoHeight = False
        Me.RepositoryItemLookUpEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit2.Name = "RepositoryItemLookUpEdit2"
        '
        'RepositoryItemLookUpEdit3
        '
        Me.RepositoryItemLookUpEdit3.AutoHeight = False
        Me.RepositoryItemLookUpEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit3.Name = "RepositoryItemLookUpEdit3"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmEscalationGroupsandChildren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1449, 547)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmEscalationGroupsandChildren"
        Me.Text = "EscalationGroups"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvEscalation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.respinlevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.respinMins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.respinsecs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorPickEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvSchedules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit2, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents barDeleteSchedule As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents EscalationGroupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarListItem1 As DevExpress.XtraBars.BarListItem
    Friend WithEvents barAddSchedule As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents StandaloneBarDockControl2 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarAddEscalation As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEscalationName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDeleteEscalation As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvEscalation As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents EscalationBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RepositoryItemLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents respinlevel As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents RepositoryItemLookUpEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents respinMins As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents respinsecs As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents colUserTargetType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStartTimeType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemLookUpEdit6 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemLookUpEdit7 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colShouldReserve As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit8 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents EditBar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents col_EscalationLevelString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEscalationTypeString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTimeinMinutes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEndTimeTypeString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colColour As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemColorPickEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit
    Friend WithEvents RepositoryItemColorEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemColorEdit
    Friend WithEvents barInsertEscalation As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barInsertREpeat As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddCancel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colNotifyTargetType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit9 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colNoUserCalForward As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barCreateXmlFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bargeSerialGroup As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSchedules As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemLookUpEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents colEscName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUserGroupPKs As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckedComboBoxEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents UserGroupBindingSource As System.Windows.Forms.BindingSource

End Class
