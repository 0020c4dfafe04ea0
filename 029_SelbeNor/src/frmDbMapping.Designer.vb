<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDbMapping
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDbMapping))
        Me.tvMapp = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapItemBindingSource = New System.Windows.Forms.BindingSource()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.GeneralPartNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TrimStartCharLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.TrimEndCharLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.NMPartNameLookupEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.MessageStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DBColumnNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.tbDataBase = New DevExpress.XtraBars.Bar()
        Me.BarFileName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarSaveDB = New DevExpress.XtraBars.BarButtonItem()
        Me.barImportone = New DevExpress.XtraBars.BarButtonItem()
        Me.barLastUploadId = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.barClearItems = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.Barsettings = New DevExpress.XtraBars.BarButtonItem()
        Me.BarConnection = New DevExpress.XtraBars.BarEditItem()
        Me.barConLookup = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.DBSourceConnectionBindingSource = New System.Windows.Forms.BindingSource()
        Me.barStart = New DevExpress.XtraBars.BarButtonItem()
        Me.barEnd = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.barName = New DevExpress.XtraBars.BarStaticItem()
        Me.barAddMapItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDeleteItem = New DevExpress.XtraBars.BarButtonItem()
        Me.barShiftRight = New DevExpress.XtraBars.BarButtonItem()
        Me.barAddTop = New DevExpress.XtraBars.BarButtonItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.GetBytesTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.FillEndCharsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.FillStartCharsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemIndexSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.SErrorTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForTrimStartChar = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTrimEndChar = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNMPartName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMessageString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDBColumnName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForGetBytes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFillEndChars = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFillStartChars = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForItemIndex = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForGeneralPartName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSError = New DevExpress.XtraLayout.LayoutControlItem()
        Me.barImportFileName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarImportFile = New DevExpress.XtraBars.BarButtonItem()
        Me.CurrentMessageBindingSource = New System.Windows.Forms.BindingSource()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.gvCurrentMessage = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMachine_IDString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZoneName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSequenceName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotifyEventName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource()
        Me.gvDebug = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStrValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.MapItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.GeneralPartNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrimStartCharLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrimEndCharLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMPartNameLookupEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MessageStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBColumnNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barConLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBSourceConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GetBytesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FillEndCharsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FillStartCharsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemIndexSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SErrorTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTrimStartChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTrimEndChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNMPartName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMessageString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDBColumnName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForGetBytes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFillEndChars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFillStartChars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForItemIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForGeneralPartName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvCurrentMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tvMapp
        '
        Me.tvMapp.AllowDrop = True
        Me.tvMapp.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvMapp.Location = New System.Drawing.Point(0, 70)
        Me.tvMapp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tvMapp.Name = "tvMapp"
        Me.tvMapp.Size = New System.Drawing.Size(343, 852)
        Me.tvMapp.TabIndex = 4
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(127, 64)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(126, 30)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(126, 30)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'MapItemBindingSource
        '
        Me.MapItemBindingSource.DataSource = GetType(DAL.OBJ.MapItem)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.GeneralPartNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TrimStartCharLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TrimEndCharLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NMPartNameLookupEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MessageStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DBColumnNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.GetBytesTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FillEndCharsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FillStartCharsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ItemIndexSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SErrorTextEdit)
        Me.DataLayoutControl1.DataSource = Me.MapItemBindingSource
        Me.DataLayoutControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataLayoutControl1.Location = New System.Drawing.Point(343, 70)
        Me.DataLayoutControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(862, 303, 250, 350)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(1568, 462)
        Me.DataLayoutControl1.TabIndex = 13
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'GeneralPartNameTextEdit
        '
        Me.GeneralPartNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "GeneralPartName", True))
        Me.GeneralPartNameTextEdit.Location = New System.Drawing.Point(154, 50)
        Me.GeneralPartNameTextEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GeneralPartNameTextEdit.Name = "GeneralPartNameTextEdit"
        Me.GeneralPartNameTextEdit.Size = New System.Drawing.Size(1396, 26)
        Me.GeneralPartNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.GeneralPartNameTextEdit.TabIndex = 7
        '
        'TrimStartCharLookUpEdit
        '
        Me.TrimStartCharLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "TrimStartChar", True))
        Me.TrimStartCharLookUpEdit.Location = New System.Drawing.Point(154, 82)
        Me.TrimStartCharLookUpEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TrimStartCharLookUpEdit.Name = "TrimStartCharLookUpEdit"
        Me.TrimStartCharLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TrimStartCharLookUpEdit.Size = New System.Drawing.Size(1396, 26)
        Me.TrimStartCharLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.TrimStartCharLookUpEdit.TabIndex = 10
        '
        'TrimEndCharLookUpEdit
        '
        Me.TrimEndCharLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "TrimEndChar", True))
        Me.TrimEndCharLookUpEdit.Location = New System.Drawing.Point(154, 114)
        Me.TrimEndCharLookUpEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TrimEndCharLookUpEdit.Name = "TrimEndCharLookUpEdit"
        Me.TrimEndCharLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TrimEndCharLookUpEdit.Size = New System.Drawing.Size(1396, 26)
        Me.TrimEndCharLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.TrimEndCharLookUpEdit.TabIndex = 11
        '
        'NMPartNameLookupEdit
        '
        Me.NMPartNameLookupEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "NMPartName", True))
        Me.NMPartNameLookupEdit.Location = New System.Drawing.Point(154, 146)
        Me.NMPartNameLookupEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.NMPartNameLookupEdit.Name = "NMPartNameLookupEdit"
        Me.NMPartNameLookupEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NMPartNameLookupEdit.Properties.NullText = ""
        Me.NMPartNameLookupEdit.Size = New System.Drawing.Size(1396, 26)
        Me.NMPartNameLookupEdit.StyleController = Me.DataLayoutControl1
        Me.NMPartNameLookupEdit.TabIndex = 12
        '
        'MessageStringTextEdit
        '
        Me.MessageStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "MessageString", True))
        Me.MessageStringTextEdit.Location = New System.Drawing.Point(154, 178)
        Me.MessageStringTextEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MessageStringTextEdit.Name = "MessageStringTextEdit"
        Me.MessageStringTextEdit.Size = New System.Drawing.Size(1396, 26)
        Me.MessageStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.MessageStringTextEdit.TabIndex = 16
        '
        'DBColumnNameTextEdit
        '
        Me.DBColumnNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "DBColumnName", True))
        Me.DBColumnNameTextEdit.Location = New System.Drawing.Point(154, 18)
        Me.DBColumnNameTextEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DBColumnNameTextEdit.MenuManager = Me.BarManager1
        Me.DBColumnNameTextEdit.Name = "DBColumnNameTextEdit"
        Me.DBColumnNameTextEdit.Size = New System.Drawing.Size(1396, 26)
        Me.DBColumnNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DBColumnNameTextEdit.TabIndex = 24
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowItemAnimatedHighlighting = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.AllowShowToolbarsPopup = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tbDataBase, Me.Bar3})
        Me.BarManager1.CloseButtonAffectAllTabs = False
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarStaticItem1, Me.barImportone, Me.BarSaveDB, Me.barName, Me.barAddMapItem, Me.BarDeleteItem, Me.BarFileName, Me.barShiftRight, Me.Barsettings, Me.BarConnection, Me.barAddTop, Me.BarExit, Me.barLastUploadId, Me.barStart, Me.barEnd, Me.barClearItems})
        Me.BarManager1.MaxItemId = 35
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.barConLookup, Me.RepositoryItemTextEdit1, Me.RepositoryItemSpinEdit1})
        '
        'tbDataBase
        '
        Me.tbDataBase.BarName = "Tools"
        Me.tbDataBase.DockCol = 0
        Me.tbDataBase.DockRow = 0
        Me.tbDataBase.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tbDataBase.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarFileName, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSaveDB, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barImportone, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barLastUploadId, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barClearItems, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.tbDataBase.Text = "Tools"
        '
        'BarFileName
        '
        Me.BarFileName.Caption = "Name"
        Me.BarFileName.Id = 11
        Me.BarFileName.Name = "BarFileName"
        '
        'BarSaveDB
        '
        Me.BarSaveDB.Caption = "Save to Data Base"
        Me.BarSaveDB.Id = 3
        Me.BarSaveDB.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Save1
        Me.BarSaveDB.Name = "BarSaveDB"
        '
        'barImportone
        '
        Me.barImportone.Caption = "Upload One Item"
        Me.barImportone.Id = 2
        Me.barImportone.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Books
        Me.barImportone.Name = "barImportone"
        '
        'barLastUploadId
        '
        Me.barLastUploadId.Caption = "Last Upload Id"
        Me.barLastUploadId.Edit = Me.RepositoryItemSpinEdit1
        Me.barLastUploadId.EditWidth = 150
        Me.barLastUploadId.Id = 31
        Me.barLastUploadId.Name = "barLastUploadId"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'barClearItems
        '
        Me.barClearItems.Caption = "Clear List Items"
        Me.barClearItems.Id = 34
        Me.barClearItems.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._New
        Me.barClearItems.Name = "barClearItems"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 29
        Me.BarExit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'Bar3
        '
        Me.Bar3.BarName = "toolCommport"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.Barsettings, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarConnection), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barStart, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barEnd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar3.Offset = 3
        Me.Bar3.OptionsBar.AllowRename = True
        Me.Bar3.Text = "toolCommport"
        '
        'Barsettings
        '
        Me.Barsettings.Caption = "Connection Settings"
        Me.Barsettings.Id = 19
        Me.Barsettings.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Setting
        Me.Barsettings.ImageOptions.LargeImage = Global.SelbeNor.My.Resources.Resources.Setting
        Me.Barsettings.Name = "Barsettings"
        '
        'BarConnection
        '
        Me.BarConnection.Caption = "Connections"
        Me.BarConnection.Edit = Me.barConLookup
        Me.BarConnection.EditWidth = 168
        Me.BarConnection.Id = 25
        Me.BarConnection.Name = "BarConnection"
        '
        'barConLookup
        '
        Me.barConLookup.AutoHeight = False
        Me.barConLookup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.barConLookup.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("DeviceName", "Name")})
        Me.barConLookup.DataSource = Me.DBSourceConnectionBindingSource
        Me.barConLookup.DisplayMember = "DeviceName"
        Me.barConLookup.Name = "barConLookup"
        Me.barConLookup.ShowFooter = False
        Me.barConLookup.ShowHeader = False
        '
        'DBSourceConnectionBindingSource
        '
        Me.DBSourceConnectionBindingSource.DataSource = GetType(DAL.OBJ.DBSourceConnection)
        '
        'barStart
        '
        Me.barStart.Caption = "Start Upload "
        Me.barStart.Id = 32
        Me.barStart.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.BALL_GREEN_
        Me.barStart.Name = "barStart"
        '
        'barEnd
        '
        Me.barEnd.Caption = "Stop Upload"
        Me.barEnd.Id = 33
        Me.barEnd.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.BALL_RED_
        Me.barEnd.Name = "barEnd"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlTop.Size = New System.Drawing.Size(1911, 70)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 922)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1911, 70)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 70)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 852)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1911, 70)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 852)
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
        'barAddMapItem
        '
        Me.barAddMapItem.Caption = "Add Map Item"
        Me.barAddMapItem.Id = 7
        Me.barAddMapItem.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Item_Add
        Me.barAddMapItem.Name = "barAddMapItem"
        '
        'BarDeleteItem
        '
        Me.BarDeleteItem.Caption = "Delete Item"
        Me.BarDeleteItem.Id = 8
        Me.BarDeleteItem.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Delete_Red
        Me.BarDeleteItem.Name = "BarDeleteItem"
        '
        'barShiftRight
        '
        Me.barShiftRight.Caption = "Shift Right"
        Me.barShiftRight.Id = 12
        Me.barShiftRight.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Next_2
        Me.barShiftRight.Name = "barShiftRight"
        '
        'barAddTop
        '
        Me.barAddTop.Caption = "Add Top Level Item"
        Me.barAddTop.Id = 28
        Me.barAddTop.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Entry
        Me.barAddTop.Name = "barAddTop"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'GetBytesTextEdit
        '
        Me.GetBytesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "GetBytes", True))
        Me.GetBytesTextEdit.Location = New System.Drawing.Point(154, 210)
        Me.GetBytesTextEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GetBytesTextEdit.MenuManager = Me.BarManager1
        Me.GetBytesTextEdit.Name = "GetBytesTextEdit"
        Me.GetBytesTextEdit.Size = New System.Drawing.Size(1396, 26)
        Me.GetBytesTextEdit.StyleController = Me.DataLayoutControl1
        Me.GetBytesTextEdit.TabIndex = 27
        '
        'FillEndCharsTextEdit
        '
        Me.FillEndCharsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "FillEndChars", True))
        Me.FillEndCharsTextEdit.Location = New System.Drawing.Point(154, 242)
        Me.FillEndCharsTextEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.FillEndCharsTextEdit.MenuManager = Me.BarManager1
        Me.FillEndCharsTextEdit.Name = "FillEndCharsTextEdit"
        Me.FillEndCharsTextEdit.Size = New System.Drawing.Size(1396, 26)
        Me.FillEndCharsTextEdit.StyleController = Me.DataLayoutControl1
        Me.FillEndCharsTextEdit.TabIndex = 28
        '
        'FillStartCharsTextEdit
        '
        Me.FillStartCharsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "FillStartChars", True))
        Me.FillStartCharsTextEdit.Location = New System.Drawing.Point(154, 274)
        Me.FillStartCharsTextEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.FillStartCharsTextEdit.MenuManager = Me.BarManager1
        Me.FillStartCharsTextEdit.Name = "FillStartCharsTextEdit"
        Me.FillStartCharsTextEdit.Size = New System.Drawing.Size(1396, 26)
        Me.FillStartCharsTextEdit.StyleController = Me.DataLayoutControl1
        Me.FillStartCharsTextEdit.TabIndex = 29
        '
        'ItemIndexSpinEdit
        '
        Me.ItemIndexSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "ItemIndex", True))
        Me.ItemIndexSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ItemIndexSpinEdit.Location = New System.Drawing.Point(154, 306)
        Me.ItemIndexSpinEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ItemIndexSpinEdit.MenuManager = Me.BarManager1
        Me.ItemIndexSpinEdit.Name = "ItemIndexSpinEdit"
        Me.ItemIndexSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ItemIndexSpinEdit.Size = New System.Drawing.Size(1396, 26)
        Me.ItemIndexSpinEdit.StyleController = Me.DataLayoutControl1
        Me.ItemIndexSpinEdit.TabIndex = 30
        '
        'SErrorTextEdit
        '
        Me.SErrorTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "SError", True))
        Me.SErrorTextEdit.Location = New System.Drawing.Point(154, 338)
        Me.SErrorTextEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SErrorTextEdit.MenuManager = Me.BarManager1
        Me.SErrorTextEdit.Name = "SErrorTextEdit"
        Me.SErrorTextEdit.Size = New System.Drawing.Size(1396, 26)
        Me.SErrorTextEdit.StyleController = Me.DataLayoutControl1
        Me.SErrorTextEdit.TabIndex = 31
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1568, 462)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForTrimStartChar, Me.ItemForTrimEndChar, Me.ItemForNMPartName, Me.ItemForMessageString, Me.ItemForDBColumnName, Me.ItemForGetBytes, Me.ItemForFillEndChars, Me.ItemForFillStartChars, Me.ItemForItemIndex, Me.ItemForGeneralPartName, Me.ItemForSError})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(1538, 432)
        '
        'ItemForTrimStartChar
        '
        Me.ItemForTrimStartChar.Control = Me.TrimStartCharLookUpEdit
        Me.ItemForTrimStartChar.CustomizationFormText = "Trim Start Char"
        Me.ItemForTrimStartChar.Location = New System.Drawing.Point(0, 64)
        Me.ItemForTrimStartChar.Name = "ItemForTrimStartChar"
        Me.ItemForTrimStartChar.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForTrimStartChar.Text = "Trim Start Char"
        Me.ItemForTrimStartChar.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForTrimEndChar
        '
        Me.ItemForTrimEndChar.Control = Me.TrimEndCharLookUpEdit
        Me.ItemForTrimEndChar.CustomizationFormText = "Trim End Char"
        Me.ItemForTrimEndChar.Location = New System.Drawing.Point(0, 96)
        Me.ItemForTrimEndChar.Name = "ItemForTrimEndChar"
        Me.ItemForTrimEndChar.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForTrimEndChar.Text = "Trim End Char"
        Me.ItemForTrimEndChar.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForNMPartName
        '
        Me.ItemForNMPartName.Control = Me.NMPartNameLookupEdit
        Me.ItemForNMPartName.CustomizationFormText = "NM Part Name"
        Me.ItemForNMPartName.Location = New System.Drawing.Point(0, 128)
        Me.ItemForNMPartName.Name = "ItemForNMPartName"
        Me.ItemForNMPartName.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForNMPartName.Text = "NM Part Name"
        Me.ItemForNMPartName.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForMessageString
        '
        Me.ItemForMessageString.Control = Me.MessageStringTextEdit
        Me.ItemForMessageString.CustomizationFormText = "Message String"
        Me.ItemForMessageString.Location = New System.Drawing.Point(0, 160)
        Me.ItemForMessageString.Name = "ItemForMessageString"
        Me.ItemForMessageString.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForMessageString.Text = "Message String"
        Me.ItemForMessageString.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForDBColumnName
        '
        Me.ItemForDBColumnName.Control = Me.DBColumnNameTextEdit
        Me.ItemForDBColumnName.CustomizationFormText = "DB Column Name"
        Me.ItemForDBColumnName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDBColumnName.Name = "ItemForDBColumnName"
        Me.ItemForDBColumnName.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForDBColumnName.Text = "DB Column Name"
        Me.ItemForDBColumnName.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForGetBytes
        '
        Me.ItemForGetBytes.Control = Me.GetBytesTextEdit
        Me.ItemForGetBytes.CustomizationFormText = "Get Bytes"
        Me.ItemForGetBytes.Location = New System.Drawing.Point(0, 192)
        Me.ItemForGetBytes.Name = "ItemForGetBytes"
        Me.ItemForGetBytes.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForGetBytes.Text = "Get Bytes"
        Me.ItemForGetBytes.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForFillEndChars
        '
        Me.ItemForFillEndChars.Control = Me.FillEndCharsTextEdit
        Me.ItemForFillEndChars.CustomizationFormText = "Fill End Chars"
        Me.ItemForFillEndChars.Location = New System.Drawing.Point(0, 224)
        Me.ItemForFillEndChars.Name = "ItemForFillEndChars"
        Me.ItemForFillEndChars.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForFillEndChars.Text = "Fill End Chars"
        Me.ItemForFillEndChars.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForFillStartChars
        '
        Me.ItemForFillStartChars.Control = Me.FillStartCharsTextEdit
        Me.ItemForFillStartChars.CustomizationFormText = "Fill Start Chars"
        Me.ItemForFillStartChars.Location = New System.Drawing.Point(0, 256)
        Me.ItemForFillStartChars.Name = "ItemForFillStartChars"
        Me.ItemForFillStartChars.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForFillStartChars.Text = "Fill Start Chars"
        Me.ItemForFillStartChars.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForItemIndex
        '
        Me.ItemForItemIndex.Control = Me.ItemIndexSpinEdit
        Me.ItemForItemIndex.CustomizationFormText = "Item Index"
        Me.ItemForItemIndex.Location = New System.Drawing.Point(0, 288)
        Me.ItemForItemIndex.Name = "ItemForItemIndex"
        Me.ItemForItemIndex.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForItemIndex.Text = "Item Index"
        Me.ItemForItemIndex.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForGeneralPartName
        '
        Me.ItemForGeneralPartName.Control = Me.GeneralPartNameTextEdit
        Me.ItemForGeneralPartName.CustomizationFormText = "General Part Name"
        Me.ItemForGeneralPartName.Location = New System.Drawing.Point(0, 32)
        Me.ItemForGeneralPartName.Name = "ItemForGeneralPartName"
        Me.ItemForGeneralPartName.Size = New System.Drawing.Size(1538, 32)
        Me.ItemForGeneralPartName.Text = "General Part Name"
        Me.ItemForGeneralPartName.TextSize = New System.Drawing.Size(133, 19)
        '
        'ItemForSError
        '
        Me.ItemForSError.Control = Me.SErrorTextEdit
        Me.ItemForSError.CustomizationFormText = "Error"
        Me.ItemForSError.Location = New System.Drawing.Point(0, 320)
        Me.ItemForSError.Name = "ItemForSError"
        Me.ItemForSError.Size = New System.Drawing.Size(1538, 112)
        Me.ItemForSError.Text = "Error"
        Me.ItemForSError.TextSize = New System.Drawing.Size(133, 19)
        '
        'barImportFileName
        '
        Me.barImportFileName.Caption = "C:\Program Files (x86)\SelbeNor\Mapping Files\IGT Sample.txt"
        Me.barImportFileName.Id = 18
        Me.barImportFileName.Name = "barImportFileName"
        '
        'BarImportFile
        '
        Me.BarImportFile.Caption = "Import File"
        Me.BarImportFile.Id = 17
        Me.BarImportFile.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.DOCUMENT_11
        Me.BarImportFile.Name = "BarImportFile"
        '
        'CurrentMessageBindingSource
        '
        Me.CurrentMessageBindingSource.DataSource = GetType(DAL.OBJ.CurrentMessage)
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.CurrentMessageBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.Location = New System.Drawing.Point(343, 532)
        Me.GridControl1.MainView = Me.gvCurrentMessage
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1568, 172)
        Me.GridControl1.TabIndex = 18
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvCurrentMessage})
        '
        'gvCurrentMessage
        '
        Me.gvCurrentMessage.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMachine_IDString, Me.colZoneName, Me.colSequenceName, Me.colNotifyEventName, Me.colMemberGroupName, Me.colMemberName, Me.colProductName, Me.colMemberid, Me.colCustom1, Me.colCustom2, Me.colCustom3})
        Me.gvCurrentMessage.GridControl = Me.GridControl1
        Me.gvCurrentMessage.Name = "gvCurrentMessage"
        Me.gvCurrentMessage.OptionsView.ShowGroupPanel = False
        '
        'colMachine_IDString
        '
        Me.colMachine_IDString.Caption = "Machine ID"
        Me.colMachine_IDString.FieldName = "Machine_IDString"
        Me.colMachine_IDString.Name = "colMachine_IDString"
        Me.colMachine_IDString.Visible = True
        Me.colMachine_IDString.VisibleIndex = 0
        '
        'colZoneName
        '
        Me.colZoneName.FieldName = "ZoneName"
        Me.colZoneName.Name = "colZoneName"
        Me.colZoneName.Visible = True
        Me.colZoneName.VisibleIndex = 1
        '
        'colSequenceName
        '
        Me.colSequenceName.FieldName = "SequenceName"
        Me.colSequenceName.Name = "colSequenceName"
        Me.colSequenceName.Visible = True
        Me.colSequenceName.VisibleIndex = 2
        '
        'colNotifyEventName
        '
        Me.colNotifyEventName.FieldName = "NotifyEventName"
        Me.colNotifyEventName.Name = "colNotifyEventName"
        Me.colNotifyEventName.Visible = True
        Me.colNotifyEventName.VisibleIndex = 3
        '
        'colMemberGroupName
        '
        Me.colMemberGroupName.Caption = "Tier"
        Me.colMemberGroupName.FieldName = "MemberGroupName"
        Me.colMemberGroupName.Name = "colMemberGroupName"
        Me.colMemberGroupName.Visible = True
        Me.colMemberGroupName.VisibleIndex = 4
        '
        'colMemberName
        '
        Me.colMemberName.FieldName = "MemberName"
        Me.colMemberName.Name = "colMemberName"
        Me.colMemberName.Visible = True
        Me.colMemberName.VisibleIndex = 5
        '
        'colProductName
        '
        Me.colProductName.FieldName = "ProductName"
        Me.colProductName.Name = "colProductName"
        Me.colProductName.Visible = True
        Me.colProductName.VisibleIndex = 6
        '
        'colMemberid
        '
        Me.colMemberid.FieldName = "Memberid"
        Me.colMemberid.Name = "colMemberid"
        Me.colMemberid.Visible = True
        Me.colMemberid.VisibleIndex = 7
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
        Me.colCustom2.VisibleIndex = 9
        '
        'colCustom3
        '
        Me.colCustom3.FieldName = "Custom3"
        Me.colCustom3.Name = "colCustom3"
        Me.colCustom3.Visible = True
        Me.colCustom3.VisibleIndex = 10
        '
        'GridControl2
        '
        Me.GridControl2.DataSource = Me.StringWrapperBindingSource
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GridControl2.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl2.Location = New System.Drawing.Point(343, 704)
        Me.GridControl2.MainView = Me.gvDebug
        Me.GridControl2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl2.MenuManager = Me.BarManager1
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(1568, 218)
        Me.GridControl2.TabIndex = 40
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvDebug})
        '
        'StringWrapperBindingSource
        '
        Me.StringWrapperBindingSource.DataSource = GetType(CR.KV.KeyValueStrings)
        '
        'gvDebug
        '
        Me.gvDebug.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStrValue})
        Me.gvDebug.GridControl = Me.GridControl2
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
        'frmDbMapping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1911, 992)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.GridControl2)
        Me.Controls.Add(Me.tvMapp)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.Name = "frmDbMapping"
        Me.Text = "frmDbMapping"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.MapItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.GeneralPartNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrimStartCharLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrimEndCharLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMPartNameLookupEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MessageStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBColumnNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barConLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBSourceConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GetBytesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FillEndCharsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FillStartCharsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemIndexSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SErrorTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTrimStartChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTrimEndChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNMPartName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMessageString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDBColumnName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForGetBytes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFillEndChars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFillStartChars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForItemIndex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForGeneralPartName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvCurrentMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvDebug, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tvMapp As TreeView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MapItemBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents GeneralPartNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TrimStartCharLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TrimEndCharLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents NMPartNameLookupEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents MessageStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForTrimStartChar As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTrimEndChar As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNMPartName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForGeneralPartName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMessageString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents tbDataBase As DevExpress.XtraBars.Bar
    Friend WithEvents BarFileName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarSaveDB As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barImportone As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents Barsettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarConnection As DevExpress.XtraBars.BarEditItem
    Friend WithEvents barConLookup As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barAddMapItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDeleteItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barShiftRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddTop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barImportFileName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarImportFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DBSourceConnectionBindingSource As BindingSource
    Friend WithEvents DBColumnNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForDBColumnName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barLastUploadId As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents barStart As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEnd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents CurrentMessageBindingSource As BindingSource
    Friend WithEvents gvCurrentMessage As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colMachine_IDString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotifyEventName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvDebug As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colStrValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StringWrapperBindingSource As BindingSource
    Friend WithEvents barClearItems As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GetBytesTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForGetBytes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colSequenceName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberid As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FillEndCharsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents FillStartCharsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemIndexSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForFillEndChars As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForFillStartChars As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForItemIndex As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SErrorTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForSError As DevExpress.XtraLayout.LayoutControlItem
End Class
