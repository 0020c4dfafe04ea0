<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SiteInfoBindingSource = New System.Windows.Forms.BindingSource()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.MemberClearPeriodStringLabel1 = New System.Windows.Forms.Label()
        Me.TimeMemberClearTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.MapFileDirectoryTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSetLogDir = New DevExpress.XtraBars.BarButtonItem()
        Me.barSetMapfile = New DevExpress.XtraBars.BarButtonItem()
        Me.barClearFirst = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSetImagePath = New DevExpress.XtraBars.BarButtonItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barexit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.TimeSiteOpenTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.TimeSiteClosedTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.ImagePathTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MemberClearsPerDaySpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.SiteNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PrintTimingTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForMapFileDirectory = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeSiteOpen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeSiteClosed = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForImagePath = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeMemberClear = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMemberClearsPerDay = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSiteName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPrintTiming = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RegistryBindingSource = New System.Windows.Forms.BindingSource()
        Me.DataLayoutControl2 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.LogFilePathTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        Me.DebugClientCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.SQLServiceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForLogFilePath = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemfroDebugService = New DevExpress.XtraLayout.LayoutControlItem()
        Me.itemForDebugServer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDebugClient = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSQLServiceName = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.SiteInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.TimeMemberClearTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapFileDirectoryTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeSiteOpenTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeSiteClosedTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImagePathTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemberClearsPerDaySpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SiteNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintTimingTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMapFileDirectory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeSiteOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeSiteClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForImagePath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeMemberClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMemberClearsPerDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSiteName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPrintTiming, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegistryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl2.SuspendLayout()
        CType(Me.LogFilePathTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DebugClientCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SQLServiceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLogFilePath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemfroDebugService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itemForDebugServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDebugClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSQLServiceName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SiteInfoBindingSource
        '
        Me.SiteInfoBindingSource.DataSource = GetType(DAL.OBJ.SiteInfo)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.MemberClearPeriodStringLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.TimeMemberClearTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MapFileDirectoryTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeSiteOpenTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeSiteClosedTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ImagePathTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MemberClearsPerDaySpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SiteNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PrintTimingTextEdit)
        Me.DataLayoutControl1.DataSource = Me.SiteInfoBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(32, 78)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(867, 200, 250, 350)
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(936, 310)
        Me.DataLayoutControl1.TabIndex = 5
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'MemberClearPeriodStringLabel1
        '
        Me.MemberClearPeriodStringLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.SiteInfoBindingSource, "MemberClearPeriodString", True))
        Me.MemberClearPeriodStringLabel1.Location = New System.Drawing.Point(479, 220)
        Me.MemberClearPeriodStringLabel1.Name = "MemberClearPeriodStringLabel1"
        Me.MemberClearPeriodStringLabel1.Size = New System.Drawing.Size(437, 20)
        Me.MemberClearPeriodStringLabel1.TabIndex = 20
        Me.MemberClearPeriodStringLabel1.Text = "Label1"
        Me.MemberClearPeriodStringLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimeMemberClearTimeEdit
        '
        Me.TimeMemberClearTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "TimeMemberClear", True))
        Me.TimeMemberClearTimeEdit.EditValue = New Date(2016, 12, 8, 0, 0, 0, 0)
        Me.TimeMemberClearTimeEdit.Location = New System.Drawing.Point(184, 180)
        Me.TimeMemberClearTimeEdit.Name = "TimeMemberClearTimeEdit"
        Me.TimeMemberClearTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeMemberClearTimeEdit.Size = New System.Drawing.Size(732, 20)
        Me.TimeMemberClearTimeEdit.StyleController = Me.DataLayoutControl1
        Me.TimeMemberClearTimeEdit.TabIndex = 8
        '
        'MapFileDirectoryTextEdit
        '
        Me.MapFileDirectoryTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "MapFileDirectory", True))
        Me.MapFileDirectoryTextEdit.Location = New System.Drawing.Point(184, 60)
        Me.MapFileDirectoryTextEdit.MenuManager = Me.BarManager1
        Me.MapFileDirectoryTextEdit.Name = "MapFileDirectoryTextEdit"
        Me.MapFileDirectoryTextEdit.Size = New System.Drawing.Size(732, 20)
        Me.MapFileDirectoryTextEdit.StyleController = Me.DataLayoutControl1
        Me.MapFileDirectoryTextEdit.TabIndex = 9
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSetLogDir, Me.barSave, Me.barexit, Me.barSetMapfile, Me.barClearFirst, Me.BarSetImagePath})
        Me.BarManager1.MaxItemId = 6
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSetLogDir, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSetMapfile, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barClearFirst, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSetImagePath, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barexit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSetLogDir
        '
        Me.barSetLogDir.Caption = "Set Logging Directory"
        Me.barSetLogDir.Id = 0
        Me.barSetLogDir.ImageOptions.Image = My.Resources.Resources.Find_1
        Me.barSetLogDir.Name = "barSetLogDir"
        '
        'barSetMapfile
        '
        Me.barSetMapfile.Caption = "Set MapFileDirectory"
        Me.barSetMapfile.Id = 3
        Me.barSetMapfile.ImageOptions.Image = My.Resources.Resources.NEW_FILES
        Me.barSetMapfile.Name = "barSetMapfile"
        '
        'barClearFirst
        '
        Me.barClearFirst.Caption = "Clear Todays First Card Records"
        Me.barClearFirst.Id = 4
        Me.barClearFirst.ImageOptions.Image = My.Resources.Resources.Undo
        Me.barClearFirst.Name = "barClearFirst"
        '
        'BarSetImagePath
        '
        Me.BarSetImagePath.Caption = "Set Image Directory"
        Me.BarSetImagePath.Id = 5
        Me.BarSetImagePath.ImageOptions.Image = My.Resources.Resources.Box
        Me.BarSetImagePath.Name = "BarSetImagePath"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 1
        Me.barSave.ImageOptions.Image = My.Resources.Resources.Save1
        Me.barSave.Name = "barSave"
        '
        'barexit
        '
        Me.barexit.Caption = "Exit"
        Me.barexit.Id = 2
        Me.barexit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barexit.Name = "barexit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(970, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 647)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(970, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 600)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(970, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 600)
        '
        'TimeSiteOpenTimeEdit
        '
        Me.TimeSiteOpenTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "TimeSiteOpen", True))
        Me.TimeSiteOpenTimeEdit.EditValue = New Date(2017, 1, 26, 0, 0, 0, 0)
        Me.TimeSiteOpenTimeEdit.Location = New System.Drawing.Point(184, 140)
        Me.TimeSiteOpenTimeEdit.MenuManager = Me.BarManager1
        Me.TimeSiteOpenTimeEdit.Name = "TimeSiteOpenTimeEdit"
        Me.TimeSiteOpenTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeSiteOpenTimeEdit.Size = New System.Drawing.Size(229, 20)
        Me.TimeSiteOpenTimeEdit.StyleController = Me.DataLayoutControl1
        Me.TimeSiteOpenTimeEdit.TabIndex = 10
        '
        'TimeSiteClosedTimeEdit
        '
        Me.TimeSiteClosedTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "TimeSiteClosed", True))
        Me.TimeSiteClosedTimeEdit.EditValue = New Date(2017, 1, 26, 0, 0, 0, 0)
        Me.TimeSiteClosedTimeEdit.Location = New System.Drawing.Point(597, 140)
        Me.TimeSiteClosedTimeEdit.MenuManager = Me.BarManager1
        Me.TimeSiteClosedTimeEdit.Name = "TimeSiteClosedTimeEdit"
        Me.TimeSiteClosedTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeSiteClosedTimeEdit.Size = New System.Drawing.Size(319, 20)
        Me.TimeSiteClosedTimeEdit.StyleController = Me.DataLayoutControl1
        Me.TimeSiteClosedTimeEdit.TabIndex = 11
        '
        'ImagePathTextEdit
        '
        Me.ImagePathTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "ImagePath", True))
        Me.ImagePathTextEdit.Location = New System.Drawing.Point(184, 100)
        Me.ImagePathTextEdit.MenuManager = Me.BarManager1
        Me.ImagePathTextEdit.Name = "ImagePathTextEdit"
        Me.ImagePathTextEdit.Size = New System.Drawing.Size(732, 20)
        Me.ImagePathTextEdit.StyleController = Me.DataLayoutControl1
        Me.ImagePathTextEdit.TabIndex = 12
        '
        'MemberClearsPerDaySpinEdit
        '
        Me.MemberClearsPerDaySpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "MemberClearsPerDay", True))
        Me.MemberClearsPerDaySpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MemberClearsPerDaySpinEdit.Location = New System.Drawing.Point(184, 220)
        Me.MemberClearsPerDaySpinEdit.MenuManager = Me.BarManager1
        Me.MemberClearsPerDaySpinEdit.Name = "MemberClearsPerDaySpinEdit"
        Me.MemberClearsPerDaySpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MemberClearsPerDaySpinEdit.Size = New System.Drawing.Size(275, 20)
        Me.MemberClearsPerDaySpinEdit.StyleController = Me.DataLayoutControl1
        Me.MemberClearsPerDaySpinEdit.TabIndex = 14
        '
        'SiteNameTextEdit
        '
        Me.SiteNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "SiteName", True))
        Me.SiteNameTextEdit.Enabled = False
        Me.SiteNameTextEdit.Location = New System.Drawing.Point(184, 20)
        Me.SiteNameTextEdit.MenuManager = Me.BarManager1
        Me.SiteNameTextEdit.Name = "SiteNameTextEdit"
        Me.SiteNameTextEdit.Properties.ReadOnly = True
        Me.SiteNameTextEdit.Size = New System.Drawing.Size(732, 20)
        Me.SiteNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.SiteNameTextEdit.TabIndex = 21
        '
        'PrintTimingTextEdit
        '
        Me.PrintTimingTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "PrintTiming", True))
        Me.PrintTimingTextEdit.Location = New System.Drawing.Point(184, 260)
        Me.PrintTimingTextEdit.MenuManager = Me.BarManager1
        Me.PrintTimingTextEdit.Name = "PrintTimingTextEdit"
        Me.PrintTimingTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PrintTimingTextEdit.Properties.NullText = ""
        Me.PrintTimingTextEdit.Size = New System.Drawing.Size(732, 20)
        Me.PrintTimingTextEdit.StyleController = Me.DataLayoutControl1
        Me.PrintTimingTextEdit.TabIndex = 22
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(936, 310)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForMapFileDirectory, Me.ItemForTimeSiteOpen, Me.ItemForTimeSiteClosed, Me.ItemForImagePath, Me.ItemForTimeMemberClear, Me.ItemForMemberClearsPerDay, Me.LayoutControlItem1, Me.ItemForSiteName, Me.ItemForPrintTiming})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(916, 290)
        '
        'ItemForMapFileDirectory
        '
        Me.ItemForMapFileDirectory.Control = Me.MapFileDirectoryTextEdit
        Me.ItemForMapFileDirectory.CustomizationFormText = "Map File Directory"
        Me.ItemForMapFileDirectory.Location = New System.Drawing.Point(0, 40)
        Me.ItemForMapFileDirectory.Name = "ItemForMapFileDirectory"
        Me.ItemForMapFileDirectory.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMapFileDirectory.Size = New System.Drawing.Size(916, 40)
        Me.ItemForMapFileDirectory.Text = "Map File Directory"
        Me.ItemForMapFileDirectory.TextSize = New System.Drawing.Size(161, 13)
        '
        'ItemForTimeSiteOpen
        '
        Me.ItemForTimeSiteOpen.Control = Me.TimeSiteOpenTimeEdit
        Me.ItemForTimeSiteOpen.CustomizationFormText = "Time Site Open"
        Me.ItemForTimeSiteOpen.Location = New System.Drawing.Point(0, 120)
        Me.ItemForTimeSiteOpen.Name = "ItemForTimeSiteOpen"
        Me.ItemForTimeSiteOpen.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForTimeSiteOpen.Size = New System.Drawing.Size(413, 40)
        Me.ItemForTimeSiteOpen.Text = "Time Site Open"
        Me.ItemForTimeSiteOpen.TextSize = New System.Drawing.Size(161, 13)
        '
        'ItemForTimeSiteClosed
        '
        Me.ItemForTimeSiteClosed.Control = Me.TimeSiteClosedTimeEdit
        Me.ItemForTimeSiteClosed.CustomizationFormText = "Time Site Closed"
        Me.ItemForTimeSiteClosed.Location = New System.Drawing.Point(413, 120)
        Me.ItemForTimeSiteClosed.Name = "ItemForTimeSiteClosed"
        Me.ItemForTimeSiteClosed.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForTimeSiteClosed.Size = New System.Drawing.Size(503, 40)
        Me.ItemForTimeSiteClosed.Text = "Time Site Closed"
        Me.ItemForTimeSiteClosed.TextSize = New System.Drawing.Size(161, 13)
        '
        'ItemForImagePath
        '
        Me.ItemForImagePath.Control = Me.ImagePathTextEdit
        Me.ItemForImagePath.CustomizationFormText = "Image Directory Path"
        Me.ItemForImagePath.Location = New System.Drawing.Point(0, 80)
        Me.ItemForImagePath.Name = "ItemForImagePath"
        Me.ItemForImagePath.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForImagePath.Size = New System.Drawing.Size(916, 40)
        Me.ItemForImagePath.Text = "Image Directory Path"
        Me.ItemForImagePath.TextSize = New System.Drawing.Size(161, 13)
        '
        'ItemForTimeMemberClear
        '
        Me.ItemForTimeMemberClear.Control = Me.TimeMemberClearTimeEdit
        Me.ItemForTimeMemberClear.CustomizationFormText = "Time Member Clear"
        Me.ItemForTimeMemberClear.Location = New System.Drawing.Point(0, 160)
        Me.ItemForTimeMemberClear.Name = "ItemForTimeMemberClear"
        Me.ItemForTimeMemberClear.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForTimeMemberClear.Size = New System.Drawing.Size(916, 40)
        Me.ItemForTimeMemberClear.Text = "Start Time for Member Data Clear"
        Me.ItemForTimeMemberClear.TextSize = New System.Drawing.Size(161, 13)
        '
        'ItemForMemberClearsPerDay
        '
        Me.ItemForMemberClearsPerDay.Control = Me.MemberClearsPerDaySpinEdit
        Me.ItemForMemberClearsPerDay.CustomizationFormText = "Member Clears Per Day"
        Me.ItemForMemberClearsPerDay.Location = New System.Drawing.Point(0, 200)
        Me.ItemForMemberClearsPerDay.Name = "ItemForMemberClearsPerDay"
        Me.ItemForMemberClearsPerDay.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMemberClearsPerDay.Size = New System.Drawing.Size(459, 40)
        Me.ItemForMemberClearsPerDay.Text = "Member Clears Per Day"
        Me.ItemForMemberClearsPerDay.TextSize = New System.Drawing.Size(161, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.MemberClearPeriodStringLabel1
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(459, 200)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(457, 40)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'ItemForSiteName
        '
        Me.ItemForSiteName.Control = Me.SiteNameTextEdit
        Me.ItemForSiteName.CustomizationFormText = "Site Name"
        Me.ItemForSiteName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForSiteName.Name = "ItemForSiteName"
        Me.ItemForSiteName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForSiteName.Size = New System.Drawing.Size(916, 40)
        Me.ItemForSiteName.Text = "Site Name"
        Me.ItemForSiteName.TextSize = New System.Drawing.Size(161, 13)
        '
        'ItemForPrintTiming
        '
        Me.ItemForPrintTiming.Control = Me.PrintTimingTextEdit
        Me.ItemForPrintTiming.CustomizationFormText = "Print Timing"
        Me.ItemForPrintTiming.Location = New System.Drawing.Point(0, 240)
        Me.ItemForPrintTiming.Name = "ItemForPrintTiming"
        Me.ItemForPrintTiming.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForPrintTiming.Size = New System.Drawing.Size(916, 50)
        Me.ItemForPrintTiming.Text = "Product Print Timing"
        Me.ItemForPrintTiming.TextSize = New System.Drawing.Size(161, 13)
        '
        'RegistryBindingSource
        '
        Me.RegistryBindingSource.DataSource = GetType(NMApp.Registry)
        '
        'DataLayoutControl2
        '
        Me.DataLayoutControl2.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl2.Controls.Add(Me.LogFilePathTextEdit)
        Me.DataLayoutControl2.Controls.Add(Me.CheckEdit1)
        Me.DataLayoutControl2.Controls.Add(Me.CheckEdit2)
        Me.DataLayoutControl2.Controls.Add(Me.DebugClientCheckEdit)
        Me.DataLayoutControl2.Controls.Add(Me.SQLServiceNameTextEdit)
        Me.DataLayoutControl2.DataSource = Me.RegistryBindingSource
        Me.DataLayoutControl2.Location = New System.Drawing.Point(36, 394)
        Me.DataLayoutControl2.Name = "DataLayoutControl2"
        Me.DataLayoutControl2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl2.Root = Me.LayoutControlGroup3
        Me.DataLayoutControl2.Size = New System.Drawing.Size(934, 229)
        Me.DataLayoutControl2.TabIndex = 15
        Me.DataLayoutControl2.Text = "DataLayoutControl2"
        '
        'LogFilePathTextEdit
        '
        Me.LogFilePathTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "LogFilePath", True))
        Me.LogFilePathTextEdit.Location = New System.Drawing.Point(112, 22)
        Me.LogFilePathTextEdit.MenuManager = Me.BarManager1
        Me.LogFilePathTextEdit.Name = "LogFilePathTextEdit"
        Me.LogFilePathTextEdit.Size = New System.Drawing.Size(800, 20)
        Me.LogFilePathTextEdit.StyleController = Me.DataLayoutControl2
        Me.LogFilePathTextEdit.TabIndex = 4
        '
        'CheckEdit1
        '
        Me.CheckEdit1.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "DebugService", True))
        Me.CheckEdit1.Location = New System.Drawing.Point(110, 64)
        Me.CheckEdit1.MenuManager = Me.BarManager1
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = ""
        Me.CheckEdit1.Size = New System.Drawing.Size(804, 19)
        Me.CheckEdit1.StyleController = Me.DataLayoutControl2
        Me.CheckEdit1.TabIndex = 8
        '
        'CheckEdit2
        '
        Me.CheckEdit2.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "DebugServer", True))
        Me.CheckEdit2.Location = New System.Drawing.Point(110, 103)
        Me.CheckEdit2.MenuManager = Me.BarManager1
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Caption = ""
        Me.CheckEdit2.Size = New System.Drawing.Size(804, 19)
        Me.CheckEdit2.StyleController = Me.DataLayoutControl2
        Me.CheckEdit2.TabIndex = 9
        '
        'DebugClientCheckEdit
        '
        Me.DebugClientCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "DebugClient", True))
        Me.DebugClientCheckEdit.Location = New System.Drawing.Point(110, 142)
        Me.DebugClientCheckEdit.MenuManager = Me.BarManager1
        Me.DebugClientCheckEdit.Name = "DebugClientCheckEdit"
        Me.DebugClientCheckEdit.Properties.Caption = ""
        Me.DebugClientCheckEdit.Size = New System.Drawing.Size(804, 19)
        Me.DebugClientCheckEdit.StyleController = Me.DataLayoutControl2
        Me.DebugClientCheckEdit.TabIndex = 10
        '
        'SQLServiceNameTextEdit
        '
        Me.SQLServiceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegistryBindingSource, "SQLServiceName", True))
        Me.SQLServiceNameTextEdit.Location = New System.Drawing.Point(110, 181)
        Me.SQLServiceNameTextEdit.MenuManager = Me.BarManager1
        Me.SQLServiceNameTextEdit.Name = "SQLServiceNameTextEdit"
        Me.SQLServiceNameTextEdit.Size = New System.Drawing.Size(804, 20)
        Me.SQLServiceNameTextEdit.StyleController = Me.DataLayoutControl2
        Me.SQLServiceNameTextEdit.TabIndex = 11
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "LayoutControlGroup3"
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup4})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(934, 229)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.AllowDrawBackground = False
        Me.LayoutControlGroup4.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForLogFilePath, Me.ItemfroDebugService, Me.itemForDebugServer, Me.ItemForDebugClient, Me.ItemForSQLServiceName})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(914, 209)
        '
        'ItemForLogFilePath
        '
        Me.ItemForLogFilePath.Control = Me.LogFilePathTextEdit
        Me.ItemForLogFilePath.CustomizationFormText = "Log File Path"
        Me.ItemForLogFilePath.Location = New System.Drawing.Point(0, 0)
        Me.ItemForLogFilePath.Name = "ItemForLogFilePath"
        Me.ItemForLogFilePath.Size = New System.Drawing.Size(914, 44)
        Me.ItemForLogFilePath.Spacing = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForLogFilePath.Text = "Log File Path"
        Me.ItemForLogFilePath.TextSize = New System.Drawing.Size(87, 13)
        '
        'ItemfroDebugService
        '
        Me.ItemfroDebugService.Control = Me.CheckEdit1
        Me.ItemfroDebugService.CustomizationFormText = "Debug Service"
        Me.ItemfroDebugService.Location = New System.Drawing.Point(0, 44)
        Me.ItemfroDebugService.Name = "ItemfroDebugService"
        Me.ItemfroDebugService.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemfroDebugService.Size = New System.Drawing.Size(914, 39)
        Me.ItemfroDebugService.Text = "Debug Service"
        Me.ItemfroDebugService.TextSize = New System.Drawing.Size(87, 13)
        '
        'itemForDebugServer
        '
        Me.itemForDebugServer.Control = Me.CheckEdit2
        Me.itemForDebugServer.CustomizationFormText = "Debug Server"
        Me.itemForDebugServer.Location = New System.Drawing.Point(0, 83)
        Me.itemForDebugServer.Name = "itemForDebugServer"
        Me.itemForDebugServer.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.itemForDebugServer.Size = New System.Drawing.Size(914, 39)
        Me.itemForDebugServer.Text = "Debug Server"
        Me.itemForDebugServer.TextSize = New System.Drawing.Size(87, 13)
        '
        'ItemForDebugClient
        '
        Me.ItemForDebugClient.Control = Me.DebugClientCheckEdit
        Me.ItemForDebugClient.CustomizationFormText = "Debug Client"
        Me.ItemForDebugClient.Location = New System.Drawing.Point(0, 122)
        Me.ItemForDebugClient.Name = "ItemForDebugClient"
        Me.ItemForDebugClient.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDebugClient.Size = New System.Drawing.Size(914, 39)
        Me.ItemForDebugClient.Text = "Debug Client"
        Me.ItemForDebugClient.TextSize = New System.Drawing.Size(87, 13)
        '
        'ItemForSQLServiceName
        '
        Me.ItemForSQLServiceName.Control = Me.SQLServiceNameTextEdit
        Me.ItemForSQLServiceName.CustomizationFormText = "SQL Service Name"
        Me.ItemForSQLServiceName.Location = New System.Drawing.Point(0, 161)
        Me.ItemForSQLServiceName.Name = "ItemForSQLServiceName"
        Me.ItemForSQLServiceName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForSQLServiceName.Size = New System.Drawing.Size(914, 48)
        Me.ItemForSQLServiceName.Text = "SQL Service Name"
        Me.ItemForSQLServiceName.TextSize = New System.Drawing.Size(87, 13)
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(970, 647)
        Me.Controls.Add(Me.DataLayoutControl2)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        CType(Me.SiteInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.TimeMemberClearTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapFileDirectoryTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeSiteOpenTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeSiteClosedTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImagePathTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemberClearsPerDaySpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SiteNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintTimingTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMapFileDirectory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeSiteOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeSiteClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForImagePath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeMemberClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMemberClearsPerDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSiteName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPrintTiming, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegistryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl2.ResumeLayout(False)
        CType(Me.LogFilePathTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DebugClientCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SQLServiceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLogFilePath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemfroDebugService, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itemForDebugServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDebugClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSQLServiceName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FolderBrowserDialog1 As Windows.Forms.FolderBrowserDialog
    Friend WithEvents SiteInfoBindingSource As Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents TimeMemberClearTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForTimeMemberClear As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSetLogDir As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents MapFileDirectoryTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForMapFileDirectory As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barSetMapfile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TimeSiteOpenTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents TimeSiteClosedTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents ItemForTimeSiteOpen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeSiteClosed As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barClearFirst As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImagePathTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForImagePath As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarSetImagePath As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RegistryBindingSource As Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl2 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents LogFilePathTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents DebugClientCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForLogFilePath As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemfroDebugService As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents itemForDebugServer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDebugClient As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SQLServiceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForSQLServiceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MemberClearsPerDaySpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ItemForMemberClearsPerDay As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MemberClearPeriodStringLabel1 As Windows.Forms.Label
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SiteNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForSiteName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PrintTimingTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForPrintTiming As DevExpress.XtraLayout.LayoutControlItem
End Class
