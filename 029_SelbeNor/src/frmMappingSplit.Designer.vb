<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMappingSplit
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DbMappControl1 = New NMControls.DbMappControl()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.gridCM = New DevExpress.XtraGrid.GridControl()
        Me.CurrentMessageBindingSource = New System.Windows.Forms.BindingSource()
        Me.gvCm = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMachine_ID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZoneName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotifyEventName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDPR = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductIdentifier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.tbDataBase = New DevExpress.XtraBars.Bar()
        Me.BarFileName = New DevExpress.XtraBars.BarStaticItem()
        Me.barGetDB = New DevExpress.XtraBars.BarButtonItem()
        Me.barOpenFile = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSaveDB = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSaveToFile = New DevExpress.XtraBars.BarButtonItem()
        Me.BarFunctions = New DevExpress.XtraBars.Bar()
        Me.barBreakDownMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barInsertMapItem = New DevExpress.XtraBars.BarButtonItem()
        Me.barAddMapItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDeleteItem = New DevExpress.XtraBars.BarButtonItem()
        Me.barAddTop = New DevExpress.XtraBars.BarButtonItem()
        Me.barClear = New DevExpress.XtraBars.BarButtonItem()
        Me.barRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarImportFile = New DevExpress.XtraBars.BarButtonItem()
        Me.barImportFileName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.Barsettings = New DevExpress.XtraBars.BarButtonItem()
        Me.BarNmCon = New DevExpress.XtraBars.BarEditItem()
        Me.nmConLookup = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource()
        Me.BarStartCommportConnect = New DevExpress.XtraBars.BarButtonItem()
        Me.barCloseCommport = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.barName = New DevExpress.XtraBars.BarStaticItem()
        Me.barAddPelnolin = New DevExpress.XtraBars.BarButtonItem()
        Me.barShiftRight = New DevExpress.XtraBars.BarButtonItem()
        Me.BarShiftLeft = New DevExpress.XtraBars.BarButtonItem()
        Me.gcDebug = New DevExpress.XtraGrid.GridControl()
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource()
        Me.gvDebug = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStrValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BarListItem1 = New DevExpress.XtraBars.BarListItem()
        Me.BarOldMessage = New DevExpress.XtraBars.BarSubItem()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.gridCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvCm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmConLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 86)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DbMappControl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtMessage)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gridCM)
        Me.SplitContainer1.Panel2.Controls.Add(Me.gcDebug)
        Me.SplitContainer1.Size = New System.Drawing.Size(1195, 514)
        Me.SplitContainer1.SplitterDistance = 591
        Me.SplitContainer1.TabIndex = 4
        '
        'DbMappControl1
        '
        Me.DbMappControl1.BackColor = System.Drawing.Color.Transparent
        Me.DbMappControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbMappControl1.Location = New System.Drawing.Point(0, 20)
        Me.DbMappControl1.Name = "DbMappControl1"
        Me.DbMappControl1.Size = New System.Drawing.Size(591, 494)
        Me.DbMappControl1.TabIndex = 1
        '
        'txtMessage
        '
        Me.txtMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMessage.Location = New System.Drawing.Point(0, 0)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(591, 20)
        Me.txtMessage.TabIndex = 23
        Me.txtMessage.Text = "" & Global.Microsoft.VisualBasic.ChrW(57346) & "  000023eN02712521:PAT SAMPLE:Regal Blue Star:909 Attendant Button Request On:$0" & _
    ".00" & Global.Microsoft.VisualBasic.ChrW(57347)
        '
        'gridCM
        '
        Me.gridCM.DataSource = Me.CurrentMessageBindingSource
        Me.gridCM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCM.Location = New System.Drawing.Point(0, 0)
        Me.gridCM.MainView = Me.gvCm
        Me.gridCM.MenuManager = Me.BarManager1
        Me.gridCM.Name = "gridCM"
        Me.gridCM.Size = New System.Drawing.Size(600, 153)
        Me.gridCM.TabIndex = 40
        Me.gridCM.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvCm})
        '
        'CurrentMessageBindingSource
        '
        Me.CurrentMessageBindingSource.DataSource = GetType(DAL.OBJ.CurrentMessage)
        '
        'gvCm
        '
        Me.gvCm.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMachine_ID, Me.colProductName, Me.colMemberName, Me.colMemberid, Me.colZoneName, Me.colNotifyEventName, Me.colMemberGroupName, Me.colDPR, Me.colCustom1, Me.colCustom2, Me.colCustom3, Me.colProductIdentifier})
        Me.gvCm.GridControl = Me.gridCM
        Me.gvCm.Name = "gvCm"
        Me.gvCm.OptionsView.ShowGroupPanel = False
        Me.gvCm.OptionsView.ShowIndicator = False
        '
        'colMachine_ID
        '
        Me.colMachine_ID.FieldName = "Machine_ID"
        Me.colMachine_ID.Name = "colMachine_ID"
        Me.colMachine_ID.Visible = True
        Me.colMachine_ID.VisibleIndex = 0
        '
        'colProductName
        '
        Me.colProductName.FieldName = "ProductName"
        Me.colProductName.Name = "colProductName"
        Me.colProductName.Visible = True
        Me.colProductName.VisibleIndex = 6
        '
        'colMemberName
        '
        Me.colMemberName.FieldName = "MemberName"
        Me.colMemberName.Name = "colMemberName"
        Me.colMemberName.Visible = True
        Me.colMemberName.VisibleIndex = 4
        '
        'colMemberid
        '
        Me.colMemberid.FieldName = "Memberid"
        Me.colMemberid.Name = "colMemberid"
        Me.colMemberid.Visible = True
        Me.colMemberid.VisibleIndex = 5
        '
        'colZoneName
        '
        Me.colZoneName.FieldName = "ZoneName"
        Me.colZoneName.Name = "colZoneName"
        Me.colZoneName.OptionsColumn.ReadOnly = True
        Me.colZoneName.Visible = True
        Me.colZoneName.VisibleIndex = 2
        '
        'colNotifyEventName
        '
        Me.colNotifyEventName.Caption = "Notification Type"
        Me.colNotifyEventName.FieldName = "NotifyEventName"
        Me.colNotifyEventName.Name = "colNotifyEventName"
        Me.colNotifyEventName.OptionsColumn.ReadOnly = True
        Me.colNotifyEventName.Visible = True
        Me.colNotifyEventName.VisibleIndex = 1
        '
        'colMemberGroupName
        '
        Me.colMemberGroupName.Caption = "Tier"
        Me.colMemberGroupName.FieldName = "MemberGroupName"
        Me.colMemberGroupName.Name = "colMemberGroupName"
        Me.colMemberGroupName.OptionsColumn.ReadOnly = True
        Me.colMemberGroupName.Visible = True
        Me.colMemberGroupName.VisibleIndex = 3
        '
        'colDPR
        '
        Me.colDPR.FieldName = "DPR"
        Me.colDPR.Name = "colDPR"
        Me.colDPR.Visible = True
        Me.colDPR.VisibleIndex = 7
        '
        'colCustom1
        '
        Me.colCustom1.FieldName = "Custom1"
        Me.colCustom1.Name = "colCustom1"
        Me.colCustom1.Visible = True
        Me.colCustom1.VisibleIndex = 8
        '
        'colCustom2
        '
        Me.colCustom2.FieldName = "Custom2"
        Me.colCustom2.Name = "colCustom2"
        Me.colCustom2.Visible = True
        Me.colCustom2.VisibleIndex = 10
        '
        'colCustom3
        '
        Me.colCustom3.FieldName = "Custom3"
        Me.colCustom3.Name = "colCustom3"
        Me.colCustom3.Visible = True
        Me.colCustom3.VisibleIndex = 9
        '
        'colProductIdentifier
        '
        Me.colProductIdentifier.FieldName = "ProductIdentifier"
        Me.colProductIdentifier.Name = "colProductIdentifier"
        Me.colProductIdentifier.Visible = True
        Me.colProductIdentifier.VisibleIndex = 11
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowItemAnimatedHighlighting = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.AllowShowToolbarsPopup = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tbDataBase, Me.BarFunctions, Me.Bar1, Me.Bar3})
        Me.BarManager1.CloseButtonAffectAllTabs = False
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarStaticItem1, Me.barGetDB, Me.barBreakDownMessage, Me.BarSaveDB, Me.barName, Me.barOpenFile, Me.BarSaveToFile, Me.barAddMapItem, Me.BarDeleteItem, Me.barAddPelnolin, Me.BarFileName, Me.barShiftRight, Me.BarExit, Me.BarShiftLeft, Me.BarImportFile, Me.barImportFileName, Me.Barsettings, Me.BarStartCommportConnect, Me.barCloseCommport, Me.BarNmCon, Me.barClear, Me.barInsertMapItem, Me.barAddTop, Me.barRefresh, Me.BarSubItem1, Me.BarListItem1, Me.BarOldMessage})
        Me.BarManager1.MaxItemId = 33
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.nmConLookup})
        '
        'tbDataBase
        '
        Me.tbDataBase.BarName = "Tools"
        Me.tbDataBase.DockCol = 0
        Me.tbDataBase.DockRow = 0
        Me.tbDataBase.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tbDataBase.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarFileName, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barGetDB, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barOpenFile, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSaveDB, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSaveToFile, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.tbDataBase.Text = "Tools"
        '
        'BarFileName
        '
        Me.BarFileName.Caption = "Name"
        Me.BarFileName.Id = 11
        Me.BarFileName.Name = "BarFileName"
        '
        'barGetDB
        '
        Me.barGetDB.Caption = "Retrieve from Database"
        Me.barGetDB.Id = 1
        Me.barGetDB.ImageOptions.Image = My.Resources.Resources.Database1
        Me.barGetDB.Name = "barGetDB"
        '
        'barOpenFile
        '
        Me.barOpenFile.Caption = "Open Map File"
        Me.barOpenFile.Id = 5
        Me.barOpenFile.ImageOptions.Image = My.Resources.Resources.Folders
        Me.barOpenFile.Name = "barOpenFile"
        '
        'BarSaveDB
        '
        Me.BarSaveDB.Caption = "Save to Data Base"
        Me.BarSaveDB.Id = 3
        Me.BarSaveDB.ImageOptions.Image = My.Resources.Resources.Save1
        Me.BarSaveDB.Name = "BarSaveDB"
        '
        'BarSaveToFile
        '
        Me.BarSaveToFile.Caption = "Save To File"
        Me.BarSaveToFile.Id = 6
        Me.BarSaveToFile.ImageOptions.Image = My.Resources.Resources.Save1
        Me.BarSaveToFile.Name = "BarSaveToFile"
        '
        'BarFunctions
        '
        Me.BarFunctions.BarName = "Test"
        Me.BarFunctions.DockCol = 0
        Me.BarFunctions.DockRow = 1
        Me.BarFunctions.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BarFunctions.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarOldMessage), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barBreakDownMessage, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barInsertMapItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAddMapItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDeleteItem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAddTop, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barClear, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barRefresh, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.BarFunctions.OptionsBar.AllowRename = True
        Me.BarFunctions.Text = "Test"
        '
        'barBreakDownMessage
        '
        Me.barBreakDownMessage.Caption = "Breakdown Message"
        Me.barBreakDownMessage.Id = 2
        Me.barBreakDownMessage.ImageOptions.Image = My.Resources.Resources.Books
        Me.barBreakDownMessage.Name = "barBreakDownMessage"
        '
        'barInsertMapItem
        '
        Me.barInsertMapItem.Caption = "Insert Map Item"
        Me.barInsertMapItem.Id = 27
        Me.barInsertMapItem.ImageOptions.Image = My.Resources.Resources.Database_Edit
        Me.barInsertMapItem.Name = "barInsertMapItem"
        '
        'barAddMapItem
        '
        Me.barAddMapItem.Caption = "Add Map Item"
        Me.barAddMapItem.Id = 7
        Me.barAddMapItem.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.barAddMapItem.Name = "barAddMapItem"
        '
        'BarDeleteItem
        '
        Me.BarDeleteItem.Caption = "Delete Item"
        Me.BarDeleteItem.Id = 8
        Me.BarDeleteItem.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.BarDeleteItem.Name = "BarDeleteItem"
        '
        'barAddTop
        '
        Me.barAddTop.Caption = "Add Top Level Item"
        Me.barAddTop.Id = 28
        Me.barAddTop.ImageOptions.Image = My.Resources.Resources.Entry
        Me.barAddTop.Name = "barAddTop"
        '
        'barClear
        '
        Me.barClear.Caption = "Clear List items"
        Me.barClear.Id = 26
        Me.barClear.ImageOptions.Image = My.Resources.Resources._New
        Me.barClear.Name = "barClear"
        '
        'barRefresh
        '
        Me.barRefresh.Caption = "Refresh Decoding "
        Me.barRefresh.Id = 29
        Me.barRefresh.ImageOptions.Image = My.Resources.Resources.Refresh_All
        Me.barRefresh.Name = "barRefresh"
        '
        'Bar1
        '
        Me.Bar1.BarName = "tbFileandCommport"
        Me.Bar1.DockCol = 1
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarImportFile, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.barImportFileName, True), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Offset = 609
        Me.Bar1.OptionsBar.AllowRename = True
        Me.Bar1.Text = "tbFileandCommport"
        '
        'BarImportFile
        '
        Me.BarImportFile.Caption = "Import File"
        Me.BarImportFile.Id = 17
        Me.BarImportFile.ImageOptions.Image = My.Resources.Resources.DOCUMENT_11
        Me.BarImportFile.Name = "BarImportFile"
        '
        'barImportFileName
        '
        Me.barImportFileName.Caption = "C:\Program Files (x86)\SelbeNor\Mapping Files\IGT Sample.txt"
        Me.barImportFileName.Id = 18
        Me.barImportFileName.Name = "barImportFileName"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 13
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'Bar3
        '
        Me.Bar3.BarName = "toolCommport"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.Barsettings, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarNmCon), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarStartCommportConnect, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barCloseCommport, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar3.Offset = 3
        Me.Bar3.OptionsBar.AllowRename = True
        Me.Bar3.Text = "toolCommport"
        '
        'Barsettings
        '
        Me.Barsettings.Caption = "Connection Settings"
        Me.Barsettings.Id = 19
        Me.Barsettings.ImageOptions.Image = My.Resources.Resources.Setting
        Me.Barsettings.ImageOptions.LargeImage = My.Resources.Resources.Setting
        Me.Barsettings.Name = "Barsettings"
        '
        'BarNmCon
        '
        Me.BarNmCon.Caption = "Connections"
        Me.BarNmCon.Edit = Me.nmConLookup
        Me.BarNmCon.EditWidth = 168
        Me.BarNmCon.Id = 25
        Me.BarNmCon.Name = "BarNmCon"
        '
        'nmConLookup
        '
        Me.nmConLookup.AutoHeight = False
        Me.nmConLookup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nmConLookup.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("DeviceName", "Name")})
        Me.nmConLookup.DataSource = Me.NMConnectionBindingSource
        Me.nmConLookup.DisplayMember = "DeviceName"
        Me.nmConLookup.Name = "nmConLookup"
        Me.nmConLookup.ShowFooter = False
        Me.nmConLookup.ShowHeader = False
        '
        'NMConnectionBindingSource
        '
        Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
        '
        'BarStartCommportConnect
        '
        Me.BarStartCommportConnect.Caption = "Open Connection"
        Me.BarStartCommportConnect.Id = 20
        Me.BarStartCommportConnect.ImageOptions.Image = My.Resources.Resources.BALL_GREEN_
        Me.BarStartCommportConnect.Name = "BarStartCommportConnect"
        '
        'barCloseCommport
        '
        Me.barCloseCommport.Caption = "Close Connection"
        Me.barCloseCommport.Id = 21
        Me.barCloseCommport.ImageOptions.Image = My.Resources.Resources.BALL_RED_
        Me.barCloseCommport.Name = "barCloseCommport"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1195, 86)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 600)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1195, 47)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 86)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 514)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1195, 86)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 514)
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "BarStaticItem1"
        Me.BarStaticItem1.Id = 0
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'barName
        '
        Me.barName.Caption = "Name"
        Me.barName.Id = 4
        Me.barName.Name = "barName"
        '
        'barAddPelnolin
        '
        Me.barAddPelnolin.Caption = "Add Pelnolin Item"
        Me.barAddPelnolin.Id = 9
        Me.barAddPelnolin.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.barAddPelnolin.Name = "barAddPelnolin"
        '
        'barShiftRight
        '
        Me.barShiftRight.Caption = "Shift Right"
        Me.barShiftRight.Id = 12
        Me.barShiftRight.ImageOptions.Image = My.Resources.Resources.Next_2
        Me.barShiftRight.Name = "barShiftRight"
        '
        'BarShiftLeft
        '
        Me.BarShiftLeft.Caption = "Shift Left"
        Me.BarShiftLeft.Id = 14
        Me.BarShiftLeft.ImageOptions.Image = My.Resources.Resources.PREVIOUS_2
        Me.BarShiftLeft.Name = "BarShiftLeft"
        '
        'gcDebug
        '
        Me.gcDebug.DataSource = Me.StringWrapperBindingSource
        Me.gcDebug.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gcDebug.Location = New System.Drawing.Point(0, 153)
        Me.gcDebug.MainView = Me.gvDebug
        Me.gcDebug.Name = "gcDebug"
        Me.gcDebug.Size = New System.Drawing.Size(600, 361)
        Me.gcDebug.TabIndex = 41
        Me.gcDebug.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvDebug})
        '
        'StringWrapperBindingSource
        '
        Me.StringWrapperBindingSource.DataSource = GetType(CR.KV.KeyValueStrings)
        '
        'gvDebug
        '
        Me.gvDebug.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStrValue})
        Me.gvDebug.GridControl = Me.gcDebug
        Me.gvDebug.Name = "gvDebug"
        Me.gvDebug.OptionsView.ShowColumnHeaders = False
        Me.gvDebug.OptionsView.ShowGroupPanel = False
        Me.gvDebug.OptionsView.ShowIndicator = False
        '
        'colStrValue
        '
        Me.colStrValue.FieldName = "Value"
        Me.colStrValue.Name = "colStrValue"
        Me.colStrValue.OptionsColumn.ReadOnly = True
        Me.colStrValue.Visible = True
        Me.colStrValue.VisibleIndex = 0
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "BarSubItem1"
        Me.BarSubItem1.Id = 30
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BarListItem1
        '
        Me.BarListItem1.Caption = "BarListItem1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dffgsgsgf" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "fddfdfdffds" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.BarListItem1.Id = 31
        Me.BarListItem1.Name = "BarListItem1"
        '
        'BarOldMessage
        '
        Me.BarOldMessage.Caption = "PreviousMessages"
        Me.BarOldMessage.Id = 32
        Me.BarOldMessage.Name = "BarOldMessage"
        '
        'frmMappingSplit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1195, 647)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmMappingSplit"
        Me.Text = "frmMappingSplit"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.gridCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvCm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmConLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcDebug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvDebug, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents DbMappControl1 As NMControls.DbMappControl
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents StringWrapperBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CurrentMessageBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NMConnectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents tbDataBase As DevExpress.XtraBars.Bar
    Friend WithEvents BarFileName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barGetDB As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barOpenFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSaveDB As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSaveToFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarFunctions As DevExpress.XtraBars.Bar
    Friend WithEvents barAddPelnolin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barBreakDownMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barInsertMapItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddMapItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDeleteItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barShiftRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarShiftLeft As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddTop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barClear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarImportFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barImportFileName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents Barsettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarNmCon As DevExpress.XtraBars.BarEditItem
    Friend WithEvents nmConLookup As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents BarStartCommportConnect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCloseCommport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents gridCM As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvCm As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colMachine_ID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberid As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotifyEventName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcDebug As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvDebug As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colStrValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDPR As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductIdentifier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarOldMessage As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarListItem1 As DevExpress.XtraBars.BarListItem
End Class
