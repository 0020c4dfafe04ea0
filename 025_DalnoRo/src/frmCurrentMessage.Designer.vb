<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCurrentMessage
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
        Dim LiveAverageFuncs1 As NMControls.LiveAv.LiveAverageFuncs = New NMControls.LiveAv.LiveAverageFuncs()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.RepositoryItemLiveAverageCtl1 = New NMControls.RepositoryItemLiveAverageCtl()
        Me.CurrentMessageBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.barManageUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPause = New DevExpress.XtraBars.BarButtonItem()
        Me.barSaveLayout = New DevExpress.XtraBars.BarButtonItem()
        Me.barexit = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonControl1 = New AldaZa.RightAlignRibbonControl()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.BarSetFont = New DevExpress.XtraBars.BarButtonItem()
        Me.barCustomise = New DevExpress.XtraBars.BarButtonItem()
        Me.BarFilter = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStatusZones = New DevExpress.XtraBars.BarStaticItem()
        Me.barViewUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSendMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.barreg = New DevExpress.XtraBars.BarButtonItem()
        Me.barexEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.barCreateCall = New DevExpress.XtraBars.BarButtonItem()
        Me.barAverage = New DevExpress.XtraBars.BarStaticItem()
        Me.barLastMin = New DevExpress.XtraBars.BarStaticItem()
        Me.BarLinkContainerItem1 = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.barAvDisplay = New DevExpress.XtraBars.BarEditItem()
        Me.barShowUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMembersatMachines = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.TimCustomise = New System.Windows.Forms.Timer(Me.components)
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.gvcurrentMessage = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colEscalationLevel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZoneName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSequenceName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMachine_ID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotifyEventName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAttendantName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDispatchTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDeviceName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDPR = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPriorityLevel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsAccepted = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsCheckedIn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsParked = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colParkReason = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCancelLocation = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsAcknowledged = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UserView1 = New NMControls.UserAvailableView()
        Me.timAverage = New System.Windows.Forms.Timer(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        CType(Me.RepositoryItemLiveAverageCtl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvcurrentMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RepositoryItemLiveAverageCtl1
        '
        Me.RepositoryItemLiveAverageCtl1.Appearance.BackColor = System.Drawing.Color.Black
        Me.RepositoryItemLiveAverageCtl1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.RepositoryItemLiveAverageCtl1.Appearance.ForeColor = System.Drawing.Color.Tomato
        Me.RepositoryItemLiveAverageCtl1.Appearance.Options.UseBackColor = True
        Me.RepositoryItemLiveAverageCtl1.Appearance.Options.UseFont = True
        Me.RepositoryItemLiveAverageCtl1.Appearance.Options.UseForeColor = True
        Me.RepositoryItemLiveAverageCtl1.AutoHeight = False
        Me.RepositoryItemLiveAverageCtl1.DrawSplitCommentPerc = 0.58!
        LiveAverageFuncs1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        LiveAverageFuncs1.Font = New System.Drawing.Font("Tahoma", 12.0!)
        LiveAverageFuncs1.ForeColor = System.Drawing.Color.Tomato
        LiveAverageFuncs1.Parent = Me.RepositoryItemLiveAverageCtl1
        Me.RepositoryItemLiveAverageCtl1.LAF = LiveAverageFuncs1
        Me.RepositoryItemLiveAverageCtl1.MainTitle = "Average Call Time"
        Me.RepositoryItemLiveAverageCtl1.MainTitleFont = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RepositoryItemLiveAverageCtl1.Margin = New System.Windows.Forms.Padding(3, 5, 0, 5)
        Me.RepositoryItemLiveAverageCtl1.Name = "RepositoryItemLiveAverageCtl1"
        Me.RepositoryItemLiveAverageCtl1.Parent = Nothing
        Me.RepositoryItemLiveAverageCtl1.SubTextColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.RepositoryItemLiveAverageCtl1.SubTextFont = New System.Drawing.Font("Tahoma", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'CurrentMessageBindingSource
        '
        Me.CurrentMessageBindingSource.DataSource = GetType(DAL.OBJ.CurrentMessage)
        '
        'Timer1
        '
        '
        'barManageUsers
        '
        Me.barManageUsers.Caption = "Manage Users"
        Me.barManageUsers.Id = 0
        Me.barManageUsers.ImageOptions.LargeImage = My.Resources.Resources.Users_Cog
        Me.barManageUsers.LargeWidth = 80
        Me.barManageUsers.Name = "barManageUsers"
        '
        'BarPause
        '
        Me.BarPause.Caption = "Pause"
        Me.BarPause.Id = 2
        Me.BarPause.ImageOptions.LargeImage = My.Resources.Resources.Clock
        Me.BarPause.LargeWidth = 70
        Me.BarPause.Name = "BarPause"
        '
        'barSaveLayout
        '
        Me.barSaveLayout.Caption = "Save Settings"
        Me.barSaveLayout.Id = 3
        Me.barSaveLayout.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSaveLayout.LargeWidth = 80
        Me.barSaveLayout.Name = "barSaveLayout"
        '
        'barexit
        '
        Me.barexit.Caption = "Exit"
        Me.barexit.Id = 1
        Me.barexit.ImageOptions.LargeImage = My.Resources.Resources._Exit
        Me.barexit.LargeWidth = 80
        Me.barexit.Name = "barexit"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.Controller = Me.BarAndDockingController1
        Me.RibbonControl1.DrawGroupCaptions = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barManageUsers, Me.barexit, Me.BarPause, Me.barSaveLayout, Me.BarSetFont, Me.barCustomise, Me.BarFilter, Me.BarStatusZones, Me.barViewUsers, Me.BarDelete, Me.BarSendMessage, Me.BarStaticItem1, Me.barreg, Me.barexEvents, Me.barCreateCall, Me.barAverage, Me.barLastMin, Me.BarLinkContainerItem1, Me.barAvDisplay, Me.barShowUsers, Me.BarMembersatMachines})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.RibbonControl1.MaxItemId = 32
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLiveAverageCtl1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1574, 98)
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        Me.RibbonControl1.ToolTipController = Me.ToolTipController1
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.LookAndFeel.SkinName = "Visual Studio 2013 Dark"
        Me.BarAndDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'BarSetFont
        '
        Me.BarSetFont.Caption = "SetFont"
        Me.BarSetFont.Id = 1
        Me.BarSetFont.ImageOptions.LargeImage = My.Resources.Resources.Font
        Me.BarSetFont.LargeWidth = 70
        Me.BarSetFont.Name = "BarSetFont"
        '
        'barCustomise
        '
        Me.barCustomise.Caption = "Customise"
        Me.barCustomise.Id = 2
        Me.barCustomise.ImageOptions.LargeImage = My.Resources.Resources.Settings
        Me.barCustomise.LargeWidth = 70
        Me.barCustomise.Name = "barCustomise"
        '
        'BarFilter
        '
        Me.BarFilter.Caption = "Filter By Zones"
        Me.BarFilter.CausesValidation = True
        Me.BarFilter.Id = 3
        Me.BarFilter.ImageOptions.LargeImage = My.Resources.Resources.Filter1
        Me.BarFilter.LargeWidth = 80
        Me.BarFilter.Name = "BarFilter"
        '
        'BarStatusZones
        '
        Me.BarStatusZones.Caption = "zones"
        Me.BarStatusZones.Id = 5
        Me.BarStatusZones.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarStatusZones.ItemAppearance.Normal.Options.UseFont = True
        Me.BarStatusZones.Name = "BarStatusZones"
        '
        'barViewUsers
        '
        Me.barViewUsers.Caption = "View  Users"
        Me.barViewUsers.Id = 6
        Me.barViewUsers.ImageOptions.LargeImage = My.Resources.Resources.User_Red_Search
        Me.barViewUsers.LargeWidth = 70
        Me.barViewUsers.Name = "barViewUsers"
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Close Call"
        Me.BarDelete.Id = 9
        Me.BarDelete.ImageOptions.LargeImage = My.Resources.Resources.Delete_Red
        Me.BarDelete.LargeWidth = 70
        Me.BarDelete.Name = "BarDelete"
        '
        'BarSendMessage
        '
        Me.BarSendMessage.Caption = "Send Message To User"
        Me.BarSendMessage.Id = 10
        Me.BarSendMessage.ImageOptions.LargeImage = My.Resources.Resources.Mail_New
        Me.BarSendMessage.LargeWidth = 90
        Me.BarSendMessage.Name = "BarSendMessage"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "BarStaticItem1"
        Me.BarStaticItem1.Id = 22
        Me.BarStaticItem1.ImageOptions.LargeImage = My.Resources.Resources.BlueTick
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'barreg
        '
        Me.barreg.Caption = "Registered"
        Me.barreg.Id = 23
        Me.barreg.ImageOptions.LargeImage = My.Resources.Resources.Bank_Error
        Me.barreg.ItemAppearance.Normal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.barreg.ItemAppearance.Normal.Options.UseBackColor = True
        Me.barreg.LargeWidth = 250
        Me.barreg.Name = "barreg"
        '
        'barexEvents
        '
        Me.barexEvents.Caption = "Exclude Events"
        Me.barexEvents.Id = 24
        Me.barexEvents.ImageOptions.LargeImage = My.Resources.Resources.Clipboard
        Me.barexEvents.LargeWidth = 70
        Me.barexEvents.Name = "barexEvents"
        '
        'barCreateCall
        '
        Me.barCreateCall.Caption = "Create Manual Call"
        Me.barCreateCall.Id = 25
        Me.barCreateCall.ImageOptions.Image = My.Resources.Resources.Contact_Add
        Me.barCreateCall.ImageOptions.LargeImage = My.Resources.Resources.Contact_Add
        Me.barCreateCall.Name = "barCreateCall"
        '
        'barAverage
        '
        Me.barAverage.Caption = "Average Call Time"
        Me.barAverage.Id = 26
        Me.barAverage.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.barAverage.ItemAppearance.Normal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.barAverage.ItemAppearance.Normal.Options.UseFont = True
        Me.barAverage.ItemAppearance.Normal.Options.UseForeColor = True
        Me.barAverage.Name = "barAverage"
        '
        'barLastMin
        '
        Me.barLastMin.Caption = "Last 30 Minutes"
        Me.barLastMin.Id = 27
        Me.barLastMin.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.barLastMin.ItemAppearance.Normal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.barLastMin.ItemAppearance.Normal.Options.UseFont = True
        Me.barLastMin.ItemAppearance.Normal.Options.UseForeColor = True
        Me.barLastMin.Name = "barLastMin"
        '
        'BarLinkContainerItem1
        '
        Me.BarLinkContainerItem1.Caption = "BarLinkContainerItem1"
        Me.BarLinkContainerItem1.Id = 28
        Me.BarLinkContainerItem1.Name = "BarLinkContainerItem1"
        '
        'barAvDisplay
        '
        Me.barAvDisplay.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.[Right]
        Me.barAvDisplay.AutoFillWidthInMenu = DevExpress.Utils.DefaultBoolean.[False]
        Me.barAvDisplay.CaptionAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.barAvDisplay.Edit = Me.RepositoryItemLiveAverageCtl1
        Me.barAvDisplay.EditHeight = 50
        Me.barAvDisplay.EditWidth = 290
        Me.barAvDisplay.Id = 29
        Me.barAvDisplay.Name = "barAvDisplay"
        '
        'barShowUsers
        '
        Me.barShowUsers.Caption = "Show User View"
        Me.barShowUsers.Id = 30
        Me.barShowUsers.ImageOptions.Image = My.Resources.Resources.User_Red_Search
        Me.barShowUsers.ImageOptions.LargeImage = My.Resources.Resources.User_Red_Search
        Me.barShowUsers.LargeWidth = 80
        Me.barShowUsers.Name = "barShowUsers"
        '
        'BarMembersatMachines
        '
        Me.BarMembersatMachines.Caption = "Members at machines"
        Me.BarMembersatMachines.Id = 31
        Me.BarMembersatMachines.ImageOptions.Image = My.Resources.Resources._32_Users
        Me.BarMembersatMachines.ImageOptions.LargeImage = My.Resources.Resources._32_Users
        Me.BarMembersatMachines.LargeWidth = 80
        Me.BarMembersatMachines.Name = "BarMembersatMachines"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "ConvertedFromBarManager"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barManageUsers)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barCustomise)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarDelete)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarSendMessage)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarMembersatMachines)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barreg)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barShowUsers)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barexit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Tools"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barAvDisplay)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Tag = "AlignRight"
        Me.RibbonPageGroup2.Text = "Average Call Times"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStatusZones)
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 629)
        Me.RibbonStatusBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1574, 28)
        '
        'TimCustomise
        '
        Me.TimCustomise.Interval = 120000
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.CurrentMessageBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.RelationName = "Level1"
        Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControl1.Location = New System.Drawing.Point(0, 98)
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.gvcurrentMessage
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1574, 219)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvcurrentMessage})
        '
        'gvcurrentMessage
        '
        Me.gvcurrentMessage.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colEscalationLevel, Me.colZoneName, Me.colSequenceName, Me.colMachine_ID, Me.colNotifyEventName, Me.colAttendantName, Me.colCustomerTime, Me.colDispatchTime, Me.colMemberGroupName, Me.colMemberName, Me.colMemberid, Me.colProductName, Me.colDeviceName, Me.colCustom1, Me.colCustom2, Me.colCustom3, Me.colDPR, Me.colPriorityLevel, Me.colIsAccepted, Me.colIsCheckedIn, Me.colIsParked, Me.colParkReason, Me.colCancelLocation, Me.colIsAcknowledged})
        Me.gvcurrentMessage.GridControl = Me.GridControl1
        Me.gvcurrentMessage.Name = "gvcurrentMessage"
        Me.gvcurrentMessage.OptionsBehavior.Editable = False
        Me.gvcurrentMessage.OptionsCustomization.AllowColumnMoving = False
        Me.gvcurrentMessage.OptionsCustomization.AllowColumnResizing = False
        Me.gvcurrentMessage.OptionsDetail.AllowZoomDetail = False
        Me.gvcurrentMessage.OptionsDetail.EnableMasterViewMode = False
        Me.gvcurrentMessage.OptionsDetail.ShowDetailTabs = False
        Me.gvcurrentMessage.OptionsView.ShowDetailButtons = False
        Me.gvcurrentMessage.OptionsView.ShowGroupPanel = False
        Me.gvcurrentMessage.OptionsView.ShowIndicator = False
        '
        'colEscalationLevel
        '
        Me.colEscalationLevel.AppearanceCell.Options.UseTextOptions = True
        Me.colEscalationLevel.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colEscalationLevel.Caption = "Escalation"
        Me.colEscalationLevel.FieldName = "EscalationLevel"
        Me.colEscalationLevel.Name = "colEscalationLevel"
        Me.colEscalationLevel.OptionsColumn.AllowEdit = False
        Me.colEscalationLevel.OptionsColumn.ReadOnly = True
        Me.colEscalationLevel.Visible = True
        Me.colEscalationLevel.VisibleIndex = 9
        Me.colEscalationLevel.Width = 105
        '
        'colZoneName
        '
        Me.colZoneName.Caption = "Zone"
        Me.colZoneName.FieldName = "ZoneName"
        Me.colZoneName.Name = "colZoneName"
        Me.colZoneName.OptionsColumn.AllowEdit = False
        Me.colZoneName.OptionsColumn.ReadOnly = True
        Me.colZoneName.Visible = True
        Me.colZoneName.VisibleIndex = 0
        Me.colZoneName.Width = 92
        '
        'colSequenceName
        '
        Me.colSequenceName.Caption = "Sequence"
        Me.colSequenceName.FieldName = "SequenceName"
        Me.colSequenceName.Name = "colSequenceName"
        Me.colSequenceName.OptionsColumn.AllowEdit = False
        Me.colSequenceName.OptionsColumn.ReadOnly = True
        Me.colSequenceName.Visible = True
        Me.colSequenceName.VisibleIndex = 1
        Me.colSequenceName.Width = 90
        '
        'colMachine_ID
        '
        Me.colMachine_ID.AppearanceCell.Options.UseTextOptions = True
        Me.colMachine_ID.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colMachine_ID.Caption = "Machine"
        Me.colMachine_ID.FieldName = "Machine_IDString"
        Me.colMachine_ID.Name = "colMachine_ID"
        Me.colMachine_ID.OptionsColumn.AllowEdit = False
        Me.colMachine_ID.OptionsColumn.ReadOnly = True
        Me.colMachine_ID.Visible = True
        Me.colMachine_ID.VisibleIndex = 2
        Me.colMachine_ID.Width = 96
        '
        'colNotifyEventName
        '
        Me.colNotifyEventName.Caption = "Event"
        Me.colNotifyEventName.FieldName = "NotifyEventName"
        Me.colNotifyEventName.Name = "colNotifyEventName"
        Me.colNotifyEventName.OptionsColumn.AllowEdit = False
        Me.colNotifyEventName.OptionsColumn.ReadOnly = True
        Me.colNotifyEventName.Visible = True
        Me.colNotifyEventName.VisibleIndex = 3
        Me.colNotifyEventName.Width = 122
        '
        'colAttendantName
        '
        Me.colAttendantName.Caption = "Attendant"
        Me.colAttendantName.FieldName = "AttendantName"
        Me.colAttendantName.Name = "colAttendantName"
        Me.colAttendantName.OptionsColumn.AllowEdit = False
        Me.colAttendantName.OptionsColumn.ReadOnly = True
        Me.colAttendantName.Visible = True
        Me.colAttendantName.VisibleIndex = 4
        Me.colAttendantName.Width = 100
        '
        'colCustomerTime
        '
        Me.colCustomerTime.Caption = "Call"
        Me.colCustomerTime.FieldName = "CustomerTime"
        Me.colCustomerTime.Name = "colCustomerTime"
        Me.colCustomerTime.OptionsColumn.AllowEdit = False
        Me.colCustomerTime.OptionsColumn.ReadOnly = True
        Me.colCustomerTime.Visible = True
        Me.colCustomerTime.VisibleIndex = 5
        Me.colCustomerTime.Width = 89
        '
        'colDispatchTime
        '
        Me.colDispatchTime.Caption = "Dispatch"
        Me.colDispatchTime.FieldName = "DispatchTime"
        Me.colDispatchTime.Name = "colDispatchTime"
        Me.colDispatchTime.OptionsColumn.AllowEdit = False
        Me.colDispatchTime.OptionsColumn.ReadOnly = True
        Me.colDispatchTime.Visible = True
        Me.colDispatchTime.VisibleIndex = 6
        Me.colDispatchTime.Width = 98
        '
        'colMemberGroupName
        '
        Me.colMemberGroupName.Caption = "Tier"
        Me.colMemberGroupName.FieldName = "MemberGroupName"
        Me.colMemberGroupName.Name = "colMemberGroupName"
        Me.colMemberGroupName.OptionsColumn.AllowEdit = False
        Me.colMemberGroupName.OptionsColumn.ReadOnly = True
        Me.colMemberGroupName.Visible = True
        Me.colMemberGroupName.VisibleIndex = 8
        Me.colMemberGroupName.Width = 63
        '
        'colMemberName
        '
        Me.colMemberName.Caption = "Member"
        Me.colMemberName.FieldName = "MemberName"
        Me.colMemberName.Name = "colMemberName"
        Me.colMemberName.OptionsColumn.AllowEdit = False
        Me.colMemberName.OptionsColumn.ReadOnly = True
        Me.colMemberName.Visible = True
        Me.colMemberName.VisibleIndex = 7
        Me.colMemberName.Width = 105
        '
        'colMemberid
        '
        Me.colMemberid.Caption = "Mem No"
        Me.colMemberid.FieldName = "Memberid"
        Me.colMemberid.Name = "colMemberid"
        Me.colMemberid.OptionsColumn.AllowEdit = False
        Me.colMemberid.OptionsColumn.ReadOnly = True
        Me.colMemberid.Visible = True
        Me.colMemberid.VisibleIndex = 15
        '
        'colProductName
        '
        Me.colProductName.Caption = "Product"
        Me.colProductName.FieldName = "ProductName"
        Me.colProductName.Name = "colProductName"
        Me.colProductName.OptionsColumn.AllowEdit = False
        Me.colProductName.OptionsColumn.ReadOnly = True
        Me.colProductName.Visible = True
        Me.colProductName.VisibleIndex = 10
        Me.colProductName.Width = 96
        '
        'colDeviceName
        '
        Me.colDeviceName.Caption = "Device"
        Me.colDeviceName.FieldName = "DeviceName"
        Me.colDeviceName.Name = "colDeviceName"
        Me.colDeviceName.OptionsColumn.AllowEdit = False
        Me.colDeviceName.OptionsColumn.ReadOnly = True
        Me.colDeviceName.Visible = True
        Me.colDeviceName.VisibleIndex = 11
        Me.colDeviceName.Width = 88
        '
        'colCustom1
        '
        Me.colCustom1.FieldName = "Custom1"
        Me.colCustom1.Name = "colCustom1"
        Me.colCustom1.OptionsColumn.AllowEdit = False
        Me.colCustom1.OptionsColumn.ReadOnly = True
        Me.colCustom1.Visible = True
        Me.colCustom1.VisibleIndex = 12
        '
        'colCustom2
        '
        Me.colCustom2.FieldName = "Custom2"
        Me.colCustom2.Name = "colCustom2"
        Me.colCustom2.OptionsColumn.AllowEdit = False
        Me.colCustom2.OptionsColumn.ReadOnly = True
        Me.colCustom2.Visible = True
        Me.colCustom2.VisibleIndex = 13
        '
        'colCustom3
        '
        Me.colCustom3.FieldName = "Custom3"
        Me.colCustom3.Name = "colCustom3"
        Me.colCustom3.OptionsColumn.AllowEdit = False
        Me.colCustom3.OptionsColumn.ReadOnly = True
        Me.colCustom3.Visible = True
        Me.colCustom3.VisibleIndex = 14
        '
        'colDPR
        '
        Me.colDPR.FieldName = "DPR"
        Me.colDPR.Name = "colDPR"
        Me.colDPR.Visible = True
        Me.colDPR.VisibleIndex = 16
        '
        'colPriorityLevel
        '
        Me.colPriorityLevel.Caption = "Prority"
        Me.colPriorityLevel.FieldName = "PriorityLevel"
        Me.colPriorityLevel.Name = "colPriorityLevel"
        '
        'colIsAccepted
        '
        Me.colIsAccepted.Caption = "Accepted"
        Me.colIsAccepted.FieldName = "IsAccepted"
        Me.colIsAccepted.Name = "colIsAccepted"
        Me.colIsAccepted.Visible = True
        Me.colIsAccepted.VisibleIndex = 17
        '
        'colIsCheckedIn
        '
        Me.colIsCheckedIn.Caption = "Checked-In"
        Me.colIsCheckedIn.FieldName = "IsCheckedIn"
        Me.colIsCheckedIn.Name = "colIsCheckedIn"
        Me.colIsCheckedIn.Visible = True
        Me.colIsCheckedIn.VisibleIndex = 18
        '
        'colIsParked
        '
        Me.colIsParked.FieldName = "IsParked"
        Me.colIsParked.Name = "colIsParked"
        Me.colIsParked.Visible = True
        Me.colIsParked.VisibleIndex = 19
        '
        'colParkReason
        '
        Me.colParkReason.FieldName = "ParkReason"
        Me.colParkReason.Name = "colParkReason"
        Me.colParkReason.Visible = True
        Me.colParkReason.VisibleIndex = 20
        '
        'colCancelLocation
        '
        Me.colCancelLocation.FieldName = "CancelLocation"
        Me.colCancelLocation.Name = "colCancelLocation"
        '
        'colIsAcknowledged
        '
        Me.colIsAcknowledged.Caption = "Acknowledged"
        Me.colIsAcknowledged.FieldName = "IsAcknowledged"
        Me.colIsAcknowledged.Name = "colIsAcknowledged"
        Me.colIsAcknowledged.OptionsColumn.AllowEdit = False
        Me.colIsAcknowledged.OptionsColumn.ReadOnly = True
        Me.colIsAcknowledged.Visible = True
        Me.colIsAcknowledged.VisibleIndex = 21
        '
        'UserView1
        '
        Me.UserView1.BackCompat = Nothing
        Me.UserView1.ColumnHeaderColour = System.Drawing.Color.Tomato
        Me.UserView1.Cust = Nothing
        Me.UserView1.CustType = NMApp.Client.CustomInfo.CustType.Menu_Group
        Me.UserView1.DeviceHelper = Nothing
        Me.UserView1.Disabled = False
        Me.UserView1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UserView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserView1.Location = New System.Drawing.Point(0, 317)
        Me.UserView1.Logger = Nothing
        Me.UserView1.Margin = New System.Windows.Forms.Padding(4)
        Me.UserView1.Name = "UserView1"
        Me.UserView1.Size = New System.Drawing.Size(1574, 312)
        Me.UserView1.TabIndex = 9
        Me.UserView1.Visible = False
        '
        'timAverage
        '
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 314)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1574, 3)
        Me.Splitter1.TabIndex = 15
        Me.Splitter1.TabStop = False
        '
        'frmCurrentMessage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1574, 657)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.UserView1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "frmCurrentMessage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Current Messages"
        CType(Me.RepositoryItemLiveAverageCtl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvcurrentMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CurrentMessageBindingSource As BindingSource
    Friend WithEvents Timer1 As Timer
    Friend WithEvents barManageUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarPause As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSaveLayout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonControl1 As AldaZa.RightAlignRibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents BarSetFont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents barCustomise As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TimCustomise As Timer
    Friend WithEvents BarFilter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStatusZones As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barViewUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvcurrentMessage As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSequenceName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMachine_ID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotifyEventName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAttendantName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEscalationLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDispatchTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDeviceName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colCustom1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarSendMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colMemberid As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UserView1 As NMControls.UserAvailableView
    Friend WithEvents colDPR As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents timAverage As Timer
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barreg As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barexEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colPriorityLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barCreateCall As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents barAverage As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barLastMin As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarLinkContainerItem1 As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents barAvDisplay As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemLiveAverageCtl1 As NMControls.RepositoryItemLiveAverageCtl
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents barShowUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colIsAccepted As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsCheckedIn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsParked As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colParkReason As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Splitter1 As Splitter
    Friend WithEvents colCancelLocation As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsAcknowledged As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarMembersatMachines As DevExpress.XtraBars.BarButtonItem
End Class
