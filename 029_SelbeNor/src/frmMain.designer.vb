Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.bbUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.barVenuesZones = New DevExpress.XtraBars.BarButtonItem()
        Me.BarConnections = New DevExpress.XtraBars.BarButtonItem()
        Me.BarmsgMapping = New DevExpress.XtraBars.BarButtonItem()
        Me.barTiers = New DevExpress.XtraBars.BarButtonItem()
        Me.barnotifyEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.barSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.barEscalation = New DevExpress.XtraBars.BarButtonItem()
        Me.barBreaks = New DevExpress.XtraBars.BarButtonItem()
        Me.barUserGroups = New DevExpress.XtraBars.BarButtonItem()
        Me.barMapFiles = New DevExpress.XtraBars.BarButtonItem()
        Me.barMaptest = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.barPagers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarService = New DevExpress.XtraBars.BarButtonItem()
        Me.barPOI = New DevExpress.XtraBars.BarButtonItem()
        Me.barMarchineSeries = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManageUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMessages = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSetLocation = New DevExpress.XtraBars.BarButtonItem()
        Me.barNotGroups = New DevExpress.XtraBars.BarButtonItem()
        Me.BarAvergeCallTimes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSplitters = New DevExpress.XtraBars.BarButtonItem()
        Me.barSplitterTest = New DevExpress.XtraBars.BarButtonItem()
        Me.barMachines = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPassThrough = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCallCounts = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDefinitions = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMessageItems = New DevExpress.XtraBars.BarButtonItem()
        Me.barEscalations = New DevExpress.XtraBars.BarButtonItem()
        Me.barEmailSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.barDect = New DevExpress.XtraBars.BarButtonItem()
        Me.barEmailReports = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCallPercentages = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCanceledCalls = New DevExpress.XtraBars.BarButtonItem()
        Me.barSceduledEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.barAppLog = New DevExpress.XtraBars.BarButtonItem()
        Me.barAppLogViewer = New DevExpress.XtraBars.BarButtonItem()
        Me.barConnDiag = New DevExpress.XtraBars.BarButtonItem()
        Me.barAppEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.barCustomMapping = New DevExpress.XtraBars.BarButtonItem()
        Me.barCustColNames = New DevExpress.XtraBars.BarButtonItem()
        Me.barAlerts = New DevExpress.XtraBars.BarButtonItem()
        Me.bardbMapping = New DevExpress.XtraBars.BarButtonItem()
        Me.barConStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.barAchiveSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.BarImDevices = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMobiles = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSendMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barOneoffSchedule = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCustomcolMapping = New DevExpress.XtraBars.BarButtonItem()
        Me.barActivityLog = New DevExpress.XtraBars.BarButtonItem()
        Me.BarProductReport = New DevExpress.XtraBars.BarButtonItem()
        Me.barProducts = New DevExpress.XtraBars.BarButtonItem()
        Me.barProdPrinter = New DevExpress.XtraBars.BarButtonItem()
        Me.BarScripting = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarUserImport = New DevExpress.XtraBars.BarButtonItem()
        Me.barPrintItems = New DevExpress.XtraBars.BarButtonItem()
        Me.barEula = New DevExpress.XtraBars.BarButtonItem()
        Me.barReg = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMembers = New DevExpress.XtraBars.BarButtonItem()
        Me.barSelbeNorsssItems = New DevExpress.XtraBars.BarButtonItem()
        Me.barMemberSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.barSoftwareUpdate = New DevExpress.XtraBars.BarButtonItem()
        Me.barSupdateStatus = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPop3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMobileApp = New DevExpress.XtraBars.BarButtonItem()
        Me.barAbout = New DevExpress.XtraBars.BarButtonItem()
        Me.barConfigSensor = New DevExpress.XtraBars.BarButtonItem()
        Me.barSensorCats = New DevExpress.XtraBars.BarButtonItem()
        Me.BarViewSensor1 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensor2 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensor3 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensor4 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensor5 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensor6 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensor7 = New DevExpress.XtraBars.BarButtonItem()
        Me.barSenseorBaseUnit = New DevExpress.XtraBars.BarButtonItem()
        Me.barBattery = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSensorReport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCountmeView = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPeopleclientView = New DevExpress.XtraBars.BarButtonItem()
        Me.barReportPeoplCounting = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCountmeEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.barCountmeDevice = New DevExpress.XtraBars.BarButtonItem()
        Me.barManualDispatch = New DevExpress.XtraBars.BarButtonItem()
        Me.BarUserPageOpt = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCoasterPager = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPmMachines = New DevExpress.XtraBars.BarButtonItem()
        Me.Barsensorcons = New DevExpress.XtraBars.BarButtonItem()
        Me.barClientSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.barMachineGroups = New DevExpress.XtraBars.BarButtonItem()
        Me.barWalkthroughs = New DevExpress.XtraBars.BarButtonItem()
        Me.barWalkthroughReport = New DevExpress.XtraBars.BarButtonItem()
        Me.barCancelRecording = New DevExpress.XtraBars.BarButtonItem()
        Me.barCloseCalldata = New DevExpress.XtraBars.BarButtonItem()
        Me.barRegisterAdmin = New DevExpress.XtraBars.BarButtonItem()
        Me.BarRegerrorString = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.BarRegIcon = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBehaviors = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBehaviours = New DevExpress.XtraBars.BarButtonItem()
        Me.barAssesmentTypes = New DevExpress.XtraBars.BarButtonItem()
        Me.barIPOutPuts = New DevExpress.XtraBars.BarButtonItem()
        Me.barwebOutput = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCardMovements = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSitedataSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.barCallDetails = New DevExpress.XtraBars.BarButtonItem()
        Me.barCameras = New DevExpress.XtraBars.BarButtonItem()
        Me.BarAttendantResponseTimes = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageCategory1 = New DevExpress.XtraBars.Ribbon.RibbonPageCategory()
        Me.RibbonPageCategory2 = New DevExpress.XtraBars.Ribbon.RibbonPageCategory()
        Me.RibbonPageCategory3 = New DevExpress.XtraBars.Ribbon.RibbonPageCategory()
        Me.rpSelbenor = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup25 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgMessage = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup23 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup16 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rbReports = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup12 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup14 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpMessageconfig = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup11 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup17 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rbClient = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgPeopleCounts = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpSettingsandDevices = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgSite = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgDevices = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup10 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage2 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup9 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup15 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup18 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup24 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RPSensors = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgSensorConfig = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup21 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup20 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpPeopleCounting = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup19 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage3 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup22 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage4 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup26 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpCompliance = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpTroubleshooting = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgTroubleshooting = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup27 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup28 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup29 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup13 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.barCustomise = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPause = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSetFont = New DevExpress.XtraBars.BarButtonItem()
        Me.BarFilter = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.barSaveLayout = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barexit = New DevExpress.XtraBars.BarButtonItem()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.TimReg = New System.Windows.Forms.Timer(Me.components)
        Me.BaRmeberVisits = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowDrop = True
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.DrawGroupCaptions = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.bbUsers, Me.barVenuesZones, Me.BarConnections, Me.BarmsgMapping, Me.barTiers, Me.barnotifyEvents, Me.barSettings, Me.barEscalation, Me.barBreaks, Me.barUserGroups, Me.barMapFiles, Me.barMaptest, Me.BarButtonItem1, Me.barPagers, Me.BarService, Me.barPOI, Me.barMarchineSeries, Me.BarManageUsers, Me.BarMessages, Me.BarSetLocation, Me.barNotGroups, Me.BarAvergeCallTimes, Me.BarSplitters, Me.barSplitterTest, Me.barMachines, Me.BarPassThrough, Me.BarCallCounts, Me.BarDefinitions, Me.BarMessageItems, Me.barEscalations, Me.barEmailSettings, Me.barDect, Me.barEmailReports, Me.BarCallPercentages, Me.BarCanceledCalls, Me.barSceduledEvents, Me.barAppLog, Me.barAppLogViewer, Me.barConnDiag, Me.barAppEvents, Me.barCustomMapping, Me.barCustColNames, Me.barAlerts, Me.bardbMapping, Me.barConStatus, Me.barAchiveSettings, Me.BarImDevices, Me.BarMobiles, Me.BarSendMessage, Me.barOneoffSchedule, Me.BarCustomcolMapping, Me.barActivityLog, Me.BarProductReport, Me.barProducts, Me.barProdPrinter, Me.BarScripting, Me.BarButtonItem3, Me.BarUserImport, Me.barPrintItems, Me.barEula, Me.barReg, Me.BarMembers, Me.barSelbeNorsssItems, Me.barMemberSettings, Me.barSoftwareUpdate, Me.barSupdateStatus, Me.BarPop3, Me.BarMobileApp, Me.barAbout, Me.barConfigSensor, Me.barSensorCats, Me.BarViewSensor1, Me.barViewSensor2, Me.barViewSensor3, Me.barViewSensor4, Me.barViewSensor5, Me.barViewSensor6, Me.barViewSensor7, Me.barSenseorBaseUnit, Me.barBattery, Me.BarSensorReport, Me.BarCountmeView, Me.BarPeopleclientView, Me.barReportPeoplCounting, Me.BarCountmeEvents, Me.barCountmeDevice, Me.barManualDispatch, Me.BarUserPageOpt, Me.BarCoasterPager, Me.BarPmMachines, Me.Barsensorcons, Me.barClientSettings, Me.barMachineGroups, Me.barCancelRecording, Me.barCloseCalldata, Me.barRegisterAdmin, Me.BarRegerrorString, Me.BarRegIcon, Me.BarBehaviors, Me.BarBehaviours, Me.barAssesmentTypes, Me.barIPOutPuts, Me.barwebOutput, Me.BarCardMovements, Me.BarSitedataSettings, Me.barCallDetails, Me.barCameras, Me.BarAttendantResponseTimes, Me.BaRmeberVisits, Me.barWalkthroughs, Me.barWalkthroughReport})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 114
        Me.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.PageCategories.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageCategory() {Me.RibbonPageCategory1, Me.RibbonPageCategory2, Me.RibbonPageCategory3})
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.rpSelbenor, Me.rbReports, Me.rpMessageconfig, Me.rbClient, Me.rpSettingsandDevices, Me.RibbonPage2, Me.RPSensors, Me.rpPeopleCounting, Me.RibbonPage3, Me.RibbonPage4, Me.rpCompliance, Me.rpTroubleshooting})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Hide
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1495, 109)
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'bbUsers
        '
        Me.bbUsers.Caption = "Users"
        Me.bbUsers.Id = 1
        Me.bbUsers.ImageOptions.LargeImage = My.Resources.Resources.User_6
        Me.bbUsers.LargeWidth = 70
        Me.bbUsers.Name = "bbUsers"
        '
        'barVenuesZones
        '
        Me.barVenuesZones.Caption = "Venues Zones"
        Me.barVenuesZones.Id = 4
        Me.barVenuesZones.ImageOptions.LargeImage = My.Resources.Resources.BorderInside
        Me.barVenuesZones.LargeWidth = 80
        Me.barVenuesZones.Name = "barVenuesZones"
        '
        'BarConnections
        '
        Me.BarConnections.Caption = "Connections and Devices"
        Me.BarConnections.Id = 5
        Me.BarConnections.ImageOptions.Image = My.Resources.Resources.COMMUNICATION1
        Me.BarConnections.ImageOptions.LargeImage = My.Resources.Resources.PC
        Me.BarConnections.LargeWidth = 80
        Me.BarConnections.Name = "BarConnections"
        '
        'BarmsgMapping
        '
        Me.BarmsgMapping.Caption = "Message Mapping"
        Me.BarmsgMapping.Id = 6
        Me.BarmsgMapping.ImageOptions.Image = My.Resources.Resources.Books
        Me.BarmsgMapping.ImageOptions.LargeImage = My.Resources.Resources.News1
        Me.BarmsgMapping.LargeWidth = 80
        Me.BarmsgMapping.Name = "BarmsgMapping"
        '
        'barTiers
        '
        Me.barTiers.Caption = "Tiers"
        Me.barTiers.Id = 7
        Me.barTiers.ImageOptions.Image = My.Resources.Resources.USER_GROUP_2
        Me.barTiers.ImageOptions.LargeImage = My.Resources.Resources.Users_Details_2
        Me.barTiers.LargeWidth = 70
        Me.barTiers.Name = "barTiers"
        '
        'barnotifyEvents
        '
        Me.barnotifyEvents.Caption = "Notifications"
        Me.barnotifyEvents.Id = 8
        Me.barnotifyEvents.ImageOptions.Image = My.Resources.Resources.Brightness
        Me.barnotifyEvents.ImageOptions.LargeImage = My.Resources.Resources.Blur
        Me.barnotifyEvents.LargeWidth = 70
        Me.barnotifyEvents.Name = "barnotifyEvents"
        '
        'barSettings
        '
        Me.barSettings.Caption = "Settings"
        Me.barSettings.Id = 9
        Me.barSettings.ImageOptions.LargeImage = My.Resources.Resources.Settings
        Me.barSettings.LargeWidth = 70
        Me.barSettings.Name = "barSettings"
        '
        'barEscalation
        '
        Me.barEscalation.Caption = "Escalations"
        Me.barEscalation.Id = 10
        Me.barEscalation.ImageOptions.LargeImage = My.Resources.Resources.STREET_LAMP
        Me.barEscalation.LargeWidth = 70
        Me.barEscalation.Name = "barEscalation"
        '
        'barBreaks
        '
        Me.barBreaks.Caption = "Breaks"
        Me.barBreaks.Id = 11
        Me.barBreaks.ImageOptions.LargeImage = My.Resources.Resources.Hourglass1
        Me.barBreaks.LargeWidth = 70
        Me.barBreaks.Name = "barBreaks"
        '
        'barUserGroups
        '
        Me.barUserGroups.Caption = "User Groups"
        Me.barUserGroups.Id = 12
        Me.barUserGroups.ImageOptions.Image = My.Resources.Resources.USER_GROUP_2
        Me.barUserGroups.ImageOptions.LargeImage = My.Resources.Resources.USER_GROUP_2
        Me.barUserGroups.LargeWidth = 70
        Me.barUserGroups.Name = "barUserGroups"
        '
        'barMapFiles
        '
        Me.barMapFiles.Caption = "Manage Map Files"
        Me.barMapFiles.Id = 13
        Me.barMapFiles.ImageOptions.LargeImage = My.Resources.Resources.Work1
        Me.barMapFiles.LargeWidth = 90
        Me.barMapFiles.Name = "barMapFiles"
        Me.barMapFiles.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barMaptest
        '
        Me.barMaptest.Caption = "Map Test"
        Me.barMaptest.Id = 14
        Me.barMaptest.ImageOptions.LargeImage = My.Resources.Resources.PROCESSING_1
        Me.barMaptest.LargeWidth = 90
        Me.barMaptest.Name = "barMaptest"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Id = 15
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'barPagers
        '
        Me.barPagers.Caption = "Pagers"
        Me.barPagers.Id = 16
        Me.barPagers.ImageOptions.Image = My.Resources.Resources.INFORMATIONS
        Me.barPagers.ImageOptions.LargeImage = My.Resources.Resources.Budget_Information
        Me.barPagers.LargeWidth = 80
        Me.barPagers.Name = "barPagers"
        '
        'BarService
        '
        Me.BarService.Caption = "Services"
        Me.BarService.Id = 17
        Me.BarService.ImageOptions.Image = CType(resources.GetObject("BarService.ImageOptions.Image"), System.Drawing.Image)
        Me.BarService.ImageOptions.LargeImage = My.Resources.Resources.Settings
        Me.BarService.LargeWidth = 70
        Me.BarService.Name = "BarService"
        '
        'barPOI
        '
        Me.barPOI.Caption = "Person of Interest"
        Me.barPOI.Id = 18
        Me.barPOI.ImageOptions.LargeImage = My.Resources.Resources.User_Blue_Search
        Me.barPOI.LargeWidth = 70
        Me.barPOI.Name = "barPOI"
        '
        'barMarchineSeries
        '
        Me.barMarchineSeries.Caption = "Machines Series"
        Me.barMarchineSeries.Id = 19
        Me.barMarchineSeries.ImageOptions.Image = My.Resources.Resources.DOCUMENT_1
        Me.barMarchineSeries.ImageOptions.LargeImage = My.Resources.Resources.Expenses1
        Me.barMarchineSeries.LargeWidth = 70
        Me.barMarchineSeries.Name = "barMarchineSeries"
        '
        'BarManageUsers
        '
        Me.BarManageUsers.Caption = "Manage Users"
        Me.BarManageUsers.Id = 20
        Me.BarManageUsers.ImageOptions.Image = CType(resources.GetObject("BarManageUsers.ImageOptions.Image"), System.Drawing.Image)
        Me.BarManageUsers.ImageOptions.LargeImage = My.Resources.Resources.Users
        Me.BarManageUsers.LargeWidth = 100
        Me.BarManageUsers.Name = "BarManageUsers"
        '
        'BarMessages
        '
        Me.BarMessages.Caption = "View Messages"
        Me.BarMessages.Id = 21
        Me.BarMessages.ImageOptions.Image = CType(resources.GetObject("BarMessages.ImageOptions.Image"), System.Drawing.Image)
        Me.BarMessages.ImageOptions.LargeImage = My.Resources.Resources.PropertyFriend1
        Me.BarMessages.LargeWidth = 100
        Me.BarMessages.Name = "BarMessages"
        '
        'BarSetLocation
        '
        Me.BarSetLocation.Caption = "Client Settings"
        Me.BarSetLocation.Id = 22
        Me.BarSetLocation.ImageOptions.Image = CType(resources.GetObject("BarSetLocation.ImageOptions.Image"), System.Drawing.Image)
        Me.BarSetLocation.ImageOptions.LargeImage = My.Resources.Resources.Transitions
        Me.BarSetLocation.LargeWidth = 100
        Me.BarSetLocation.Name = "BarSetLocation"
        '
        'barNotGroups
        '
        Me.barNotGroups.Caption = "Notification Groups"
        Me.barNotGroups.Id = 23
        Me.barNotGroups.ImageOptions.Image = My.Resources.Resources.Group
        Me.barNotGroups.ImageOptions.LargeImage = My.Resources.Resources.Group
        Me.barNotGroups.LargeWidth = 70
        Me.barNotGroups.Name = "barNotGroups"
        '
        'BarAvergeCallTimes
        '
        Me.BarAvergeCallTimes.Caption = "Average Call Times"
        Me.BarAvergeCallTimes.Id = 24
        Me.BarAvergeCallTimes.ImageOptions.LargeImage = My.Resources.Resources.Summary1
        Me.BarAvergeCallTimes.LargeWidth = 100
        Me.BarAvergeCallTimes.Name = "BarAvergeCallTimes"
        '
        'BarSplitters
        '
        Me.BarSplitters.Caption = "Splitters"
        Me.BarSplitters.Id = 25
        Me.BarSplitters.ImageOptions.Image = My.Resources.Resources.Chart_3
        Me.BarSplitters.ImageOptions.LargeImage = My.Resources.Resources.Intersection
        Me.BarSplitters.LargeWidth = 90
        Me.BarSplitters.Name = "BarSplitters"
        '
        'barSplitterTest
        '
        Me.barSplitterTest.Caption = "Splitter Testing"
        Me.barSplitterTest.Id = 26
        Me.barSplitterTest.ImageOptions.Image = My.Resources.Resources.CHECK_DOCUMENT
        Me.barSplitterTest.ImageOptions.LargeImage = My.Resources.Resources.Highlighter
        Me.barSplitterTest.LargeWidth = 100
        Me.barSplitterTest.Name = "barSplitterTest"
        '
        'barMachines
        '
        Me.barMachines.Caption = "Machines"
        Me.barMachines.Id = 27
        Me.barMachines.ImageOptions.LargeImage = My.Resources.Resources.NetworkComputeEdit
        Me.barMachines.LargeWidth = 70
        Me.barMachines.Name = "barMachines"
        '
        'BarPassThrough
        '
        Me.BarPassThrough.Caption = "PassThrough Filters"
        Me.BarPassThrough.Id = 28
        Me.BarPassThrough.ImageOptions.Image = My.Resources.Resources.Report_21
        Me.BarPassThrough.ImageOptions.LargeImage = My.Resources.Resources.Filter_Open
        Me.BarPassThrough.Name = "BarPassThrough"
        '
        'BarCallCounts
        '
        Me.BarCallCounts.Caption = "Call Counts"
        Me.BarCallCounts.Id = 29
        Me.BarCallCounts.ImageOptions.Image = My.Resources.Resources.Workflow
        Me.BarCallCounts.ImageOptions.LargeImage = My.Resources.Resources.StructureFriend
        Me.BarCallCounts.Name = "BarCallCounts"
        '
        'BarDefinitions
        '
        Me.BarDefinitions.Caption = "Close Call Defintions"
        Me.BarDefinitions.CausesValidation = True
        Me.BarDefinitions.Id = 30
        Me.BarDefinitions.ImageOptions.LargeImage = My.Resources.Resources.Bullets
        Me.BarDefinitions.LargeWidth = 80
        Me.BarDefinitions.Name = "BarDefinitions"
        Me.BarDefinitions.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarMessageItems
        '
        Me.BarMessageItems.Caption = "Message Items"
        Me.BarMessageItems.Id = 31
        Me.BarMessageItems.ImageOptions.LargeImage = My.Resources.Resources.Chart_Pie
        Me.BarMessageItems.LargeWidth = 90
        Me.BarMessageItems.Name = "BarMessageItems"
        '
        'barEscalations
        '
        Me.barEscalations.Caption = "Escalations"
        Me.barEscalations.Id = 32
        Me.barEscalations.ImageOptions.Image = My.Resources.Resources.DIAGRAM_2
        Me.barEscalations.ImageOptions.LargeImage = My.Resources.Resources.ChartArea
        Me.barEscalations.LargeWidth = 90
        Me.barEscalations.Name = "barEscalations"
        '
        'barEmailSettings
        '
        Me.barEmailSettings.Caption = "Email Settings"
        Me.barEmailSettings.Id = 33
        Me.barEmailSettings.ImageOptions.Image = CType(resources.GetObject("barEmailSettings.ImageOptions.Image"), System.Drawing.Image)
        Me.barEmailSettings.ImageOptions.LargeImage = My.Resources.Resources.Email_Merge
        Me.barEmailSettings.LargeWidth = 80
        Me.barEmailSettings.Name = "barEmailSettings"
        '
        'barDect
        '
        Me.barDect.Caption = "Dect Extensions"
        Me.barDect.Id = 34
        Me.barDect.ImageOptions.LargeImage = My.Resources.Resources.Telephone
        Me.barDect.Name = "barDect"
        '
        'barEmailReports
        '
        Me.barEmailReports.Caption = "Scheduled Emails"
        Me.barEmailReports.Id = 35
        Me.barEmailReports.ImageOptions.Image = CType(resources.GetObject("barEmailReports.ImageOptions.Image"), System.Drawing.Image)
        Me.barEmailReports.ImageOptions.LargeImage = My.Resources.Resources.NotebookDetails
        Me.barEmailReports.LargeWidth = 90
        Me.barEmailReports.Name = "barEmailReports"
        '
        'BarCallPercentages
        '
        Me.BarCallPercentages.Caption = "Call Percentages"
        Me.BarCallPercentages.Id = 36
        Me.BarCallPercentages.ImageOptions.LargeImage = My.Resources.Resources.Transfer_Pause
        Me.BarCallPercentages.LargeWidth = 90
        Me.BarCallPercentages.Name = "BarCallPercentages"
        '
        'BarCanceledCalls
        '
        Me.BarCanceledCalls.Caption = "Cancelled Calls"
        Me.BarCanceledCalls.Id = 37
        Me.BarCanceledCalls.ImageOptions.LargeImage = My.Resources.Resources.ProjectTask_Error
        Me.BarCanceledCalls.LargeWidth = 80
        Me.BarCanceledCalls.Name = "BarCanceledCalls"
        '
        'barSceduledEvents
        '
        Me.barSceduledEvents.Caption = "Scheduled Events"
        Me.barSceduledEvents.Id = 38
        Me.barSceduledEvents.ImageOptions.Image = My.Resources.Resources.Calendar_User
        Me.barSceduledEvents.ImageOptions.LargeImage = My.Resources.Resources.Calendar_User
        Me.barSceduledEvents.LargeWidth = 70
        Me.barSceduledEvents.Name = "barSceduledEvents"
        '
        'barAppLog
        '
        Me.barAppLog.Caption = "Application Log"
        Me.barAppLog.Id = 39
        Me.barAppLog.ImageOptions.Image = My.Resources.Resources.Summary2
        Me.barAppLog.ImageOptions.LargeImage = My.Resources.Resources.Summary2
        Me.barAppLog.LargeWidth = 70
        Me.barAppLog.Name = "barAppLog"
        '
        'barAppLogViewer
        '
        Me.barAppLogViewer.Caption = "Application Log Viewer"
        Me.barAppLogViewer.Id = 110
        Me.barAppLogViewer.ImageOptions.Image = My.Resources.Resources.Summary2
        Me.barAppLogViewer.ImageOptions.LargeImage = My.Resources.Resources.Summary2
        Me.barAppLogViewer.LargeWidth = 70
        Me.barAppLogViewer.Name = "barAppLogViewer"
        '
        'barConnDiag
        '
        Me.barConnDiag.Caption = "Connection Diagnostics"
        Me.barConnDiag.Id = 111
        Me.barConnDiag.ImageOptions.Image = My.Resources.Resources.Summary2
        Me.barConnDiag.ImageOptions.LargeImage = My.Resources.Resources.Summary2
        Me.barConnDiag.LargeWidth = 70
        Me.barConnDiag.Name = "barConnDiag"
        '
        'barAppEvents
        '
        Me.barAppEvents.Caption = "Attendant Events"
        Me.barAppEvents.Id = 40
        Me.barAppEvents.ImageOptions.LargeImage = My.Resources.Resources.Family
        Me.barAppEvents.LargeWidth = 90
        Me.barAppEvents.Name = "barAppEvents"
        '
        'barCustomMapping
        '
        Me.barCustomMapping.Caption = "Custom Mapping"
        Me.barCustomMapping.Id = 41
        Me.barCustomMapping.ImageOptions.Image = My.Resources.Resources.Paste
        Me.barCustomMapping.ImageOptions.LargeImage = My.Resources.Resources.TreeView
        Me.barCustomMapping.LargeWidth = 90
        Me.barCustomMapping.Name = "barCustomMapping"
        Me.barCustomMapping.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barCustColNames
        '
        Me.barCustColNames.Caption = "Custom Column Names"
        Me.barCustColNames.Id = 42
        Me.barCustColNames.ImageOptions.LargeImage = My.Resources.Resources.PropertyFriend
        Me.barCustColNames.LargeWidth = 90
        Me.barCustColNames.Name = "barCustColNames"
        Me.barCustColNames.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barAlerts
        '
        Me.barAlerts.Caption = "Alerts"
        Me.barAlerts.Id = 43
        Me.barAlerts.ImageOptions.Image = My.Resources.Resources.Clock
        Me.barAlerts.ImageOptions.LargeImage = My.Resources.Resources.Clock1
        Me.barAlerts.LargeWidth = 70
        Me.barAlerts.Name = "barAlerts"
        '
        'bardbMapping
        '
        Me.bardbMapping.Caption = "DataBase Connection Mapping"
        Me.bardbMapping.Id = 44
        Me.bardbMapping.ImageOptions.LargeImage = My.Resources.Resources.Field1
        Me.bardbMapping.Name = "bardbMapping"
        '
        'barConStatus
        '
        Me.barConStatus.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.barConStatus.Caption = "Connected"
        Me.barConStatus.Id = 8
        Me.barConStatus.Name = "barConStatus"
        '
        'barAchiveSettings
        '
        Me.barAchiveSettings.Caption = "Archive Settings"
        Me.barAchiveSettings.Id = 46
        Me.barAchiveSettings.ImageOptions.Image = My.Resources.Resources.PropertyFriend
        Me.barAchiveSettings.ImageOptions.LargeImage = My.Resources.Resources.PropertyFriend
        Me.barAchiveSettings.LargeWidth = 80
        Me.barAchiveSettings.Name = "barAchiveSettings"
        '
        'BarImDevices
        '
        Me.BarImDevices.Caption = "IM Devices"
        Me.BarImDevices.Id = 47
        Me.BarImDevices.ImageOptions.Image = CType(resources.GetObject("BarImDevices.ImageOptions.Image"), System.Drawing.Image)
        Me.BarImDevices.ImageOptions.LargeImage = My.Resources.Resources.Internet_Link
        Me.BarImDevices.LargeWidth = 80
        Me.BarImDevices.Name = "BarImDevices"
        '
        'BarMobiles
        '
        Me.BarMobiles.Caption = "Mobile Phones"
        Me.BarMobiles.Id = 48
        Me.BarMobiles.ImageOptions.LargeImage = My.Resources.Resources.Mobile_Phone
        Me.BarMobiles.LargeWidth = 80
        Me.BarMobiles.Name = "BarMobiles"
        '
        'BarSendMessage
        '
        Me.BarSendMessage.Caption = "Send Message to User"
        Me.BarSendMessage.Id = 49
        Me.BarSendMessage.ImageOptions.Image = CType(resources.GetObject("BarSendMessage.ImageOptions.Image"), System.Drawing.Image)
        Me.BarSendMessage.ImageOptions.LargeImage = My.Resources.Resources.Mail_New
        Me.BarSendMessage.LargeWidth = 100
        Me.BarSendMessage.Name = "BarSendMessage"
        '
        'barOneoffSchedule
        '
        Me.barOneoffSchedule.Caption = "Calander Events"
        Me.barOneoffSchedule.Id = 50
        Me.barOneoffSchedule.ImageOptions.Image = My.Resources.Resources.Calendar
        Me.barOneoffSchedule.ImageOptions.LargeImage = My.Resources.Resources.TimeSheet
        Me.barOneoffSchedule.Name = "barOneoffSchedule"
        '
        'BarCustomcolMapping
        '
        Me.BarCustomcolMapping.Caption = "Custom Mapping"
        Me.BarCustomcolMapping.Id = 51
        Me.BarCustomcolMapping.ImageOptions.LargeImage = My.Resources.Resources.DelegateFriend
        Me.BarCustomcolMapping.LargeWidth = 90
        Me.BarCustomcolMapping.Name = "BarCustomcolMapping"
        '
        'barActivityLog
        '
        Me.barActivityLog.Caption = "Activity Log"
        Me.barActivityLog.Id = 52
        Me.barActivityLog.ImageOptions.Image = CType(resources.GetObject("barActivityLog.ImageOptions.Image"), System.Drawing.Image)
        Me.barActivityLog.ImageOptions.LargeImage = CType(resources.GetObject("barActivityLog.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.barActivityLog.LargeWidth = 70
        Me.barActivityLog.Name = "barActivityLog"
        '
        'BarProductReport
        '
        Me.BarProductReport.Caption = "Products"
        Me.BarProductReport.Id = 54
        Me.BarProductReport.ImageOptions.LargeImage = My.Resources.Resources.Receipt_New
        Me.BarProductReport.LargeWidth = 90
        Me.BarProductReport.Name = "BarProductReport"
        '
        'barProducts
        '
        Me.barProducts.Caption = "Products by Category"
        Me.barProducts.Id = 55
        Me.barProducts.ImageOptions.LargeImage = My.Resources.Resources.Tax1
        Me.barProducts.LargeWidth = 110
        Me.barProducts.Name = "barProducts"
        '
        'barProdPrinter
        '
        Me.barProdPrinter.Caption = "Printers"
        Me.barProdPrinter.Id = 56
        Me.barProdPrinter.ImageOptions.LargeImage = My.Resources.Resources.Network_Printer
        Me.barProdPrinter.LargeWidth = 90
        Me.barProdPrinter.Name = "barProdPrinter"
        '
        'BarScripting
        '
        Me.BarScripting.Caption = "Message Scripting"
        Me.BarScripting.Id = 57
        Me.BarScripting.ImageOptions.LargeImage = My.Resources.Resources.ScrollingSynchronous
        Me.BarScripting.LargeWidth = 90
        Me.BarScripting.Name = "BarScripting"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Email"
        Me.BarButtonItem3.Id = 58
        Me.BarButtonItem3.ImageOptions.Image = My.Resources.Resources.Mailing_Envelopes
        Me.BarButtonItem3.ImageOptions.LargeImage = My.Resources.Resources.Mailing_Envelopes
        Me.BarButtonItem3.LargeWidth = 70
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarUserImport
        '
        Me.BarUserImport.Caption = "Import Users"
        Me.BarUserImport.Id = 59
        Me.BarUserImport.ImageOptions.LargeImage = My.Resources.Resources.UsersAdd1
        Me.BarUserImport.LargeWidth = 70
        Me.BarUserImport.Name = "BarUserImport"
        '
        'barPrintItems
        '
        Me.barPrintItems.Caption = "Print Items"
        Me.barPrintItems.Id = 60
        Me.barPrintItems.ImageOptions.LargeImage = My.Resources.Resources.Print_All_Pages
        Me.barPrintItems.LargeWidth = 80
        Me.barPrintItems.Name = "barPrintItems"
        '
        'barEula
        '
        Me.barEula.Caption = "EULA"
        Me.barEula.Id = 61
        Me.barEula.ImageOptions.LargeImage = My.Resources.Resources.About
        Me.barEula.LargeWidth = 70
        Me.barEula.Name = "barEula"
        '
        'barReg
        '
        Me.barReg.Caption = "Registration"
        Me.barReg.Id = 62
        Me.barReg.ImageOptions.LargeImage = My.Resources.Resources.Receipt_Edit
        Me.barReg.LargeWidth = 70
        Me.barReg.Name = "barReg"
        '
        'BarMembers
        '
        Me.BarMembers.Caption = "Members"
        Me.BarMembers.Id = 63
        Me.BarMembers.ImageOptions.Image = My.Resources.Resources.Users
        Me.BarMembers.ImageOptions.LargeImage = My.Resources.Resources.Users
        Me.BarMembers.LargeWidth = 90
        Me.BarMembers.Name = "BarMembers"
        '
        'barSelbeNorsssItems
        '
        Me.barSelbeNorsssItems.Caption = "Notification Message Items"
        Me.barSelbeNorsssItems.Id = 64
        Me.barSelbeNorsssItems.ImageOptions.LargeImage = My.Resources.Resources.Chart_Combination
        Me.barSelbeNorsssItems.LargeWidth = 100
        Me.barSelbeNorsssItems.Name = "barSelbeNorsssItems"
        '
        'barMemberSettings
        '
        Me.barMemberSettings.Caption = "Member Import Settings"
        Me.barMemberSettings.Id = 65
        Me.barMemberSettings.ImageOptions.LargeImage = My.Resources.Resources.Import_Text
        Me.barMemberSettings.Name = "barMemberSettings"
        '
        'barSoftwareUpdate
        '
        Me.barSoftwareUpdate.Caption = "Software Update Data"
        Me.barSoftwareUpdate.Id = 66
        Me.barSoftwareUpdate.ImageOptions.LargeImage = My.Resources.Resources.Site_Map
        Me.barSoftwareUpdate.LargeWidth = 90
        Me.barSoftwareUpdate.Name = "barSoftwareUpdate"
        '
        'barSupdateStatus
        '
        Me.barSupdateStatus.Caption = "Software Update Status"
        Me.barSupdateStatus.Id = 67
        Me.barSupdateStatus.ImageOptions.LargeImage = My.Resources.Resources.BookBlue
        Me.barSupdateStatus.Name = "barSupdateStatus"
        '
        'BarPop3
        '
        Me.BarPop3.Caption = "Pop3 Message Mapping"
        Me.BarPop3.Id = 68
        Me.BarPop3.ImageOptions.LargeImage = My.Resources.Resources.Link1
        Me.BarPop3.Name = "BarPop3"
        Me.BarPop3.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarMobileApp
        '
        Me.BarMobileApp.Caption = "Moblie App Devices"
        Me.BarMobileApp.Id = 69
        Me.BarMobileApp.ImageOptions.LargeImage = My.Resources.Resources.Mobile_Phone
        Me.BarMobileApp.LargeWidth = 70
        Me.BarMobileApp.Name = "BarMobileApp"
        '
        'barAbout
        '
        Me.barAbout.Caption = "About"
        Me.barAbout.Id = 70
        Me.barAbout.ImageOptions.LargeImage = My.Resources.Resources.About
        Me.barAbout.LargeWidth = 80
        Me.barAbout.Name = "barAbout"
        '
        'barConfigSensor
        '
        Me.barConfigSensor.Caption = "Configure Sensors"
        Me.barConfigSensor.Id = 71
        Me.barConfigSensor.ImageOptions.LargeImage = My.Resources.Resources.Alarm
        Me.barConfigSensor.LargeWidth = 70
        Me.barConfigSensor.Name = "barConfigSensor"
        '
        'barSensorCats
        '
        Me.barSensorCats.Caption = "Sensor Categories"
        Me.barSensorCats.Id = 72
        Me.barSensorCats.ImageOptions.Image = My.Resources.Resources.Archive
        Me.barSensorCats.ImageOptions.LargeImage = My.Resources.Resources.Archive
        Me.barSensorCats.LargeWidth = 70
        Me.barSensorCats.Name = "barSensorCats"
        '
        'BarViewSensor1
        '
        Me.BarViewSensor1.Caption = "Fridges"
        Me.BarViewSensor1.Id = 73
        Me.BarViewSensor1.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.BarViewSensor1.LargeWidth = 100
        Me.BarViewSensor1.Name = "BarViewSensor1"
        '
        'barViewSensor2
        '
        Me.barViewSensor2.Caption = "Ovens"
        Me.barViewSensor2.Id = 74
        Me.barViewSensor2.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensor2.LargeWidth = 90
        Me.barViewSensor2.Name = "barViewSensor2"
        '
        'barViewSensor3
        '
        Me.barViewSensor3.Caption = "Other1"
        Me.barViewSensor3.Id = 75
        Me.barViewSensor3.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensor3.LargeWidth = 90
        Me.barViewSensor3.Name = "barViewSensor3"
        '
        'barViewSensor4
        '
        Me.barViewSensor4.Caption = "Fridges"
        Me.barViewSensor4.Id = 73
        Me.barViewSensor4.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensor4.LargeWidth = 100
        Me.barViewSensor4.Name = "barViewSensor4"
        '
        'barViewSensor5
        '
        Me.barViewSensor5.Caption = "Fridges"
        Me.barViewSensor5.Id = 73
        Me.barViewSensor5.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensor5.LargeWidth = 100
        Me.barViewSensor5.Name = "barViewSensor5"
        '
        'barViewSensor6
        '
        Me.barViewSensor6.Caption = "Fridges"
        Me.barViewSensor6.Id = 73
        Me.barViewSensor6.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensor6.LargeWidth = 100
        Me.barViewSensor6.Name = "barViewSensor6"
        '
        'barViewSensor7
        '
        Me.barViewSensor7.Caption = "Fridges"
        Me.barViewSensor7.Id = 73
        Me.barViewSensor7.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensor7.LargeWidth = 100
        Me.barViewSensor7.Name = "barViewSensor7"
        '
        'barSenseorBaseUnit
        '
        Me.barSenseorBaseUnit.Caption = "Base Units"
        Me.barSenseorBaseUnit.Id = 79
        Me.barSenseorBaseUnit.ImageOptions.LargeImage = My.Resources.Resources.Apartment
        Me.barSenseorBaseUnit.LargeWidth = 70
        Me.barSenseorBaseUnit.Name = "barSenseorBaseUnit"
        '
        'barBattery
        '
        Me.barBattery.Caption = "Battery Status"
        Me.barBattery.Id = 80
        Me.barBattery.ImageOptions.LargeImage = My.Resources.Resources.Battery_50
        Me.barBattery.LargeWidth = 70
        Me.barBattery.Name = "barBattery"
        '
        'BarSensorReport
        '
        Me.BarSensorReport.Caption = "Sensors"
        Me.BarSensorReport.Id = 81
        Me.BarSensorReport.ImageOptions.LargeImage = My.Resources.Resources.GPS
        Me.BarSensorReport.LargeWidth = 80
        Me.BarSensorReport.Name = "BarSensorReport"
        '
        'BarCountmeView
        '
        Me.BarCountmeView.Caption = "View Zone Counts"
        Me.BarCountmeView.Id = 82
        Me.BarCountmeView.ImageOptions.LargeImage = My.Resources.Resources.User_Yellow_View
        Me.BarCountmeView.LargeWidth = 90
        Me.BarCountmeView.Name = "BarCountmeView"
        '
        'BarPeopleclientView
        '
        Me.BarPeopleclientView.Caption = "People Counts"
        Me.BarPeopleclientView.Id = 83
        Me.BarPeopleclientView.ImageOptions.Image = My.Resources.Resources.User_Yellow_View
        Me.BarPeopleclientView.ImageOptions.LargeImage = My.Resources.Resources.User_Yellow_View
        Me.BarPeopleclientView.LargeWidth = 90
        Me.BarPeopleclientView.Name = "BarPeopleclientView"
        '
        'barReportPeoplCounting
        '
        Me.barReportPeoplCounting.Caption = "Count Me Zones"
        Me.barReportPeoplCounting.Id = 84
        Me.barReportPeoplCounting.ImageOptions.LargeImage = My.Resources.Resources.Users_Edit
        Me.barReportPeoplCounting.LargeWidth = 90
        Me.barReportPeoplCounting.Name = "barReportPeoplCounting"
        '
        'BarCountmeEvents
        '
        Me.BarCountmeEvents.Caption = "Count Me Notifications"
        Me.BarCountmeEvents.Id = 85
        Me.BarCountmeEvents.ImageOptions.LargeImage = My.Resources.Resources.Bullets
        Me.BarCountmeEvents.Name = "BarCountmeEvents"
        '
        'barCountmeDevice
        '
        Me.barCountmeDevice.Caption = "Count Me Devices"
        Me.barCountmeDevice.Id = 86
        Me.barCountmeDevice.ImageOptions.LargeImage = My.Resources.Resources.Camera
        Me.barCountmeDevice.LargeWidth = 80
        Me.barCountmeDevice.Name = "barCountmeDevice"
        '
        'barManualDispatch
        '
        Me.barManualDispatch.Caption = "Manual Dispatch"
        Me.barManualDispatch.Id = 87
        Me.barManualDispatch.ImageOptions.Image = My.Resources.Resources.Push_Pin_Blue
        Me.barManualDispatch.ImageOptions.LargeImage = My.Resources.Resources.Push_Pin_Blue
        Me.barManualDispatch.LargeWidth = 70
        Me.barManualDispatch.Name = "barManualDispatch"
        '
        'BarUserPageOpt
        '
        Me.BarUserPageOpt.Caption = "User Paging Options"
        Me.BarUserPageOpt.Id = 88
        Me.BarUserPageOpt.ImageOptions.LargeImage = My.Resources.Resources.Manager_Cog
        Me.BarUserPageOpt.LargeWidth = 80
        Me.BarUserPageOpt.Name = "BarUserPageOpt"
        '
        'BarCoasterPager
        '
        Me.BarCoasterPager.Caption = "Coaster Pagers"
        Me.BarCoasterPager.Id = 89
        Me.BarCoasterPager.ImageOptions.Image = My.Resources.Resources.TouchMode
        Me.BarCoasterPager.ImageOptions.LargeImage = My.Resources.Resources.Touch_Mode
        Me.BarCoasterPager.LargeWidth = 80
        Me.BarCoasterPager.Name = "BarCoasterPager"
        '
        'BarPmMachines
        '
        Me.BarPmMachines.Caption = "Poll Me Machine Mapping"
        Me.BarPmMachines.Id = 90
        Me.BarPmMachines.ImageOptions.LargeImage = My.Resources.Resources.Workgroup
        Me.BarPmMachines.Name = "BarPmMachines"
        '
        'Barsensorcons
        '
        Me.Barsensorcons.Caption = "Connections"
        Me.Barsensorcons.Id = 91
        Me.Barsensorcons.ImageOptions.LargeImage = My.Resources.Resources.NetworkComputeEdit
        Me.Barsensorcons.Name = "Barsensorcons"
        '
        'barClientSettings
        '
        Me.barClientSettings.Caption = "Client Settings"
        Me.barClientSettings.Id = 92
        Me.barClientSettings.ImageOptions.LargeImage = My.Resources.Resources.Apartment_View
        Me.barClientSettings.LargeWidth = 80
        Me.barClientSettings.Name = "barClientSettings"
        '
        'barWalkthroughReport
        '
        Me.barWalkthroughReport.Caption = "Walkthroughs"
        Me.barWalkthroughReport.Id = 113
        Me.barWalkthroughReport.ImageOptions.Image = My.Resources.Resources.Group
        Me.barWalkthroughReport.ImageOptions.LargeImage = My.Resources.Resources.Group
        Me.barWalkthroughReport.LargeWidth = 100
        Me.barWalkthroughReport.Name = "barWalkthroughReport"
        '
        'barWalkthroughs
        '
        Me.barWalkthroughs.Caption = "Walkthroughs"
        Me.barWalkthroughs.Id = 112
        Me.barWalkthroughs.ImageOptions.Image = My.Resources.Resources.Group
        Me.barWalkthroughs.ImageOptions.LargeImage = My.Resources.Resources.Group
        Me.barWalkthroughs.LargeWidth = 100
        Me.barWalkthroughs.Name = "barWalkthroughs"
        '
        'barMachineGroups
        '
        Me.barMachineGroups.Caption = "Locations"
        Me.barMachineGroups.Id = 93
        Me.barMachineGroups.ImageOptions.Image = My.Resources.Resources.Group
        Me.barMachineGroups.ImageOptions.LargeImage = My.Resources.Resources.Group
        Me.barMachineGroups.LargeWidth = 100
        Me.barMachineGroups.Name = "barMachineGroups"
        '
        'barCancelRecording
        '
        Me.barCancelRecording.Caption = "Close Call Recording"
        Me.barCancelRecording.CausesValidation = True
        Me.barCancelRecording.Id = 94
        Me.barCancelRecording.ImageOptions.Image = My.Resources.Resources.Clipboard
        Me.barCancelRecording.ImageOptions.LargeImage = My.Resources.Resources.Clipboard
        Me.barCancelRecording.LargeWidth = 90
        Me.barCancelRecording.Name = "barCancelRecording"
        Me.barCancelRecording.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barCloseCalldata
        '
        Me.barCloseCalldata.Caption = "Closed Call Data"
        Me.barCloseCalldata.Id = 95
        Me.barCloseCalldata.ImageOptions.Image = My.Resources.Resources.dbTable
        Me.barCloseCalldata.ImageOptions.LargeImage = My.Resources.Resources.dbTable
        Me.barCloseCalldata.LargeWidth = 90
        Me.barCloseCalldata.Name = "barCloseCalldata"
        '
        'barRegisterAdmin
        '
        Me.barRegisterAdmin.Caption = "Registration Admin"
        Me.barRegisterAdmin.Id = 96
        Me.barRegisterAdmin.ImageOptions.LargeImage = My.Resources.Resources.USER_GROUP_2
        Me.barRegisterAdmin.Name = "barRegisterAdmin"
        Me.barRegisterAdmin.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarRegerrorString
        '
        Me.BarRegerrorString.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarRegerrorString.CanOpenEdit = False
        Me.BarRegerrorString.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.BarRegerrorString.Edit = Me.RepositoryItemMemoEdit1
        Me.BarRegerrorString.EditHeight = 60
        Me.BarRegerrorString.EditWidth = 120
        Me.BarRegerrorString.Id = 97
        Me.BarRegerrorString.Name = "BarRegerrorString"
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.RepositoryItemMemoEdit1.LinesCount = 7
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'BarRegIcon
        '
        Me.BarRegIcon.Id = 98
        Me.BarRegIcon.ImageOptions.Image = My.Resources.Resources.Control_Check_Box
        Me.BarRegIcon.ImageOptions.LargeImage = My.Resources.Resources._32_Information
        Me.BarRegIcon.Name = "BarRegIcon"
        Me.BarRegIcon.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarBehaviors
        '
        Me.BarBehaviors.Caption = "Compliance"
        Me.BarBehaviors.Id = 99
        Me.BarBehaviors.Name = "BarBehaviors"
        '
        'BarBehaviours
        '
        Me.BarBehaviours.Caption = "Compliance Behaviours"
        Me.BarBehaviours.Id = 100
        Me.BarBehaviours.ImageOptions.LargeImage = My.Resources.Resources._32_Lady
        Me.BarBehaviours.LargeWidth = 80
        Me.BarBehaviours.Name = "BarBehaviours"
        '
        'barAssesmentTypes
        '
        Me.barAssesmentTypes.Caption = "Compliance Assesment Types"
        Me.barAssesmentTypes.Id = 101
        Me.barAssesmentTypes.ImageOptions.LargeImage = My.Resources.Resources.Budget_Information
        Me.barAssesmentTypes.LargeWidth = 90
        Me.barAssesmentTypes.Name = "barAssesmentTypes"
        Me.barAssesmentTypes.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barIPOutPuts
        '
        Me.barIPOutPuts.Caption = "IP Outputs"
        Me.barIPOutPuts.Id = 102
        Me.barIPOutPuts.ImageOptions.Image = My.Resources.Resources.Bullets
        Me.barIPOutPuts.ImageOptions.LargeImage = My.Resources.Resources.Bullets
        Me.barIPOutPuts.Name = "barIPOutPuts"
        '
        'barwebOutput
        '
        Me.barwebOutput.Caption = "Web Outputs"
        Me.barwebOutput.Id = 103
        Me.barwebOutput.ImageOptions.LargeImage = My.Resources.Resources.Workgroup
        Me.barwebOutput.Name = "barwebOutput"
        '
        'BarCardMovements
        '
        Me.BarCardMovements.Caption = "Member Card Movements"
        Me.BarCardMovements.Id = 104
        Me.BarCardMovements.ImageOptions.Image = My.Resources.Resources.USER_GROUP_2
        Me.BarCardMovements.ImageOptions.LargeImage = My.Resources.Resources.USER_GROUP_2
        Me.BarCardMovements.LargeWidth = 100
        Me.BarCardMovements.Name = "BarCardMovements"
        '
        'BarSitedataSettings
        '
        Me.BarSitedataSettings.Caption = "Misc Other  Settings"
        Me.BarSitedataSettings.Id = 105
        Me.BarSitedataSettings.ImageOptions.Image = My.Resources.Resources._32_Write_Letter
        Me.BarSitedataSettings.ImageOptions.LargeImage = My.Resources.Resources._32_Write_Letter
        Me.BarSitedataSettings.LargeWidth = 70
        Me.BarSitedataSettings.Name = "BarSitedataSettings"
        '
        'barCallDetails
        '
        Me.barCallDetails.Caption = "Call Details"
        Me.barCallDetails.Id = 106
        Me.barCallDetails.ImageOptions.Image = My.Resources.Resources.Flip
        Me.barCallDetails.ImageOptions.LargeImage = My.Resources.Resources.Flip
        Me.barCallDetails.LargeWidth = 80
        Me.barCallDetails.Name = "barCallDetails"
        '
        'barCameras
        '
        Me.barCameras.Caption = "Cameras"
        Me.barCameras.Id = 107
        Me.barCameras.ImageOptions.Image = My.Resources.Resources.Camera
        Me.barCameras.ImageOptions.LargeImage = My.Resources.Resources.Camera
        Me.barCameras.LargeWidth = 90
        Me.barCameras.Name = "barCameras"
        '
        'BarAttendantResponseTimes
        '
        Me.BarAttendantResponseTimes.Caption = "Attendant Response"
        Me.BarAttendantResponseTimes.Id = 108
        Me.BarAttendantResponseTimes.ImageOptions.LargeImage = My.Resources.Resources.User_Yellow_View
        Me.BarAttendantResponseTimes.LargeWidth = 80
        Me.BarAttendantResponseTimes.Name = "BarAttendantResponseTimes"
        '
        'RibbonPageCategory1
        '
        Me.RibbonPageCategory1.Name = "RibbonPageCategory1"
        Me.RibbonPageCategory1.Text = "RibbonPageCategory1"
        '
        'RibbonPageCategory2
        '
        Me.RibbonPageCategory2.Name = "RibbonPageCategory2"
        Me.RibbonPageCategory2.Text = "RibbonPageCategory2"
        '
        'RibbonPageCategory3
        '
        Me.RibbonPageCategory3.Name = "RibbonPageCategory3"
        Me.RibbonPageCategory3.Text = "Misc"
        '
        'rpSelbenor
        '
        Me.rpSelbenor.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup25, Me.rpgMessage, Me.RibbonPageGroup1, Me.RibbonPageGroup2, Me.RibbonPageGroup23, Me.RibbonPageGroup16})
        Me.rpSelbenor.Name = "rpSelbenor"
        Me.rpSelbenor.Text = "SelbeNor"
        '
        'RibbonPageGroup25
        '
        Me.RibbonPageGroup25.ItemLinks.Add(Me.barNotGroups)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.barnotifyEvents)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.barManualDispatch)
        Me.RibbonPageGroup25.Name = "RibbonPageGroup25"
        Me.RibbonPageGroup25.Text = "RibbonPageGroup25"
        '
        'rpgMessage
        '
        Me.rpgMessage.ItemLinks.Add(Me.barSceduledEvents)
        Me.rpgMessage.ItemLinks.Add(Me.barOneoffSchedule)
        Me.rpgMessage.ItemLinks.Add(Me.barAlerts)
        Me.rpgMessage.Name = "rpgMessage"
        Me.rpgMessage.Text = "Notifications and Alerts"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barEscalation)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barBreaks)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Escalations and Breaks"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.bbUsers)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barUserGroups)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BarUserImport)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "Users"
        '
        'RibbonPageGroup23
        '
        Me.RibbonPageGroup23.ItemLinks.Add(Me.barActivityLog)
        Me.RibbonPageGroup23.ItemLinks.Add(Me.BarService)
        Me.RibbonPageGroup23.Name = "RibbonPageGroup23"
        Me.RibbonPageGroup23.Text = "RibbonPageGroup23"
        '
        'RibbonPageGroup16
        '
        Me.RibbonPageGroup16.ItemLinks.Add(Me.barEula)
        Me.RibbonPageGroup16.ItemLinks.Add(Me.barReg)
        Me.RibbonPageGroup16.ItemLinks.Add(Me.barRegisterAdmin)
        Me.RibbonPageGroup16.ItemLinks.Add(Me.BarRegIcon)
        Me.RibbonPageGroup16.ItemLinks.Add(Me.BarRegerrorString)
        Me.RibbonPageGroup16.Name = "RibbonPageGroup16"
        Me.RibbonPageGroup16.Text = "About"
        '
        'rbReports
        '
        Me.rbReports.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup7, Me.RibbonPageGroup12, Me.RibbonPageGroup14})
        Me.rbReports.Name = "rbReports"
        Me.rbReports.Text = "Reports"
        '
        'RibbonPageGroup7
        '
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BarAvergeCallTimes)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BarCallCounts)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.barEscalations)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BarCallPercentages)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BarCanceledCalls)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BarProductReport)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BarSensorReport)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.barReportPeoplCounting)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.barCallDetails)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.barWalkthroughReport)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.barAppEvents)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BarAttendantResponseTimes)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BaRmeberVisits)
        Me.RibbonPageGroup7.Name = "RibbonPageGroup7"
        Me.RibbonPageGroup7.Text = "Reports"
        '
        'RibbonPageGroup12
        '
        Me.RibbonPageGroup12.ItemLinks.Add(Me.barEmailReports)
        Me.RibbonPageGroup12.Name = "RibbonPageGroup12"
        Me.RibbonPageGroup12.Text = "Emails"
        '
        'RibbonPageGroup14
        '
        Me.RibbonPageGroup14.Name = "RibbonPageGroup14"
        Me.RibbonPageGroup14.Text = "Activity Log"
        '
        'rpMessageconfig
        '
        Me.rpMessageconfig.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup8, Me.RibbonPageGroup11, Me.RibbonPageGroup17})
        Me.rpMessageconfig.Name = "rpMessageconfig"
        Me.rpMessageconfig.Text = "Message Configuration"
        '
        'RibbonPageGroup8
        '
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BarmsgMapping)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.barCustColNames)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.barCustomMapping)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.bardbMapping)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BarCustomcolMapping)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BarScripting)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BarPop3)
        Me.RibbonPageGroup8.Name = "RibbonPageGroup8"
        Me.RibbonPageGroup8.Text = "Message Mapping"
        '
        'RibbonPageGroup11
        '
        Me.RibbonPageGroup11.ItemLinks.Add(Me.BarSplitters)
        Me.RibbonPageGroup11.ItemLinks.Add(Me.barSplitterTest)
        Me.RibbonPageGroup11.Name = "RibbonPageGroup11"
        Me.RibbonPageGroup11.Text = "Splitters"
        '
        'RibbonPageGroup17
        '
        Me.RibbonPageGroup17.ItemLinks.Add(Me.BarMessageItems)
        Me.RibbonPageGroup17.ItemLinks.Add(Me.barSelbeNorsssItems)
        Me.RibbonPageGroup17.Name = "RibbonPageGroup17"
        Me.RibbonPageGroup17.Text = "Message Item Parts"
        '
        'rbClient
        '
        Me.rbClient.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup4, Me.RibbonPageGroup5, Me.RibbonPageGroup6, Me.rpgPeopleCounts})
        Me.rbClient.Name = "rbClient"
        Me.rbClient.Text = "SelbeNor Client"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BarManageUsers)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.Text = "Login"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.ItemLinks.Add(Me.BarSendMessage)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.BarMessages)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        Me.RibbonPageGroup5.Text = "View"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.ItemLinks.Add(Me.BarSetLocation)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.Text = "Admin"
        '
        'rpgPeopleCounts
        '
        Me.rpgPeopleCounts.ItemLinks.Add(Me.BarPeopleclientView)
        Me.rpgPeopleCounts.Name = "rpgPeopleCounts"
        Me.rpgPeopleCounts.Text = "People Counts"
        '
        'rpSettingsandDevices
        '
        Me.rpSettingsandDevices.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgSite, Me.rpgDevices, Me.RibbonPageGroup10})
        Me.rpSettingsandDevices.Name = "rpSettingsandDevices"
        Me.rpSettingsandDevices.Text = "Settings & Devices"
        '
        'rpgSite
        '
        Me.rpgSite.ItemLinks.Add(Me.barSettings)
        Me.rpgSite.ItemLinks.Add(Me.barEmailSettings)
        Me.rpgSite.ItemLinks.Add(Me.barAchiveSettings)
        Me.rpgSite.ItemLinks.Add(Me.BarSitedataSettings)
        Me.rpgSite.Name = "rpgSite"
        Me.rpgSite.Text = "Site Configuration"
        '
        'rpgDevices
        '
        Me.rpgDevices.ItemLinks.Add(Me.BarConnections)
        Me.rpgDevices.ItemLinks.Add(Me.BarPassThrough)
        Me.rpgDevices.ItemLinks.Add(Me.barPagers)
        Me.rpgDevices.ItemLinks.Add(Me.barDect)
        Me.rpgDevices.ItemLinks.Add(Me.BarImDevices)
        Me.rpgDevices.ItemLinks.Add(Me.BarMobiles)
        Me.rpgDevices.ItemLinks.Add(Me.BarButtonItem3)
        Me.rpgDevices.ItemLinks.Add(Me.BarMobileApp)
        Me.rpgDevices.ItemLinks.Add(Me.BarCoasterPager)
        Me.rpgDevices.ItemLinks.Add(Me.barIPOutPuts)
        Me.rpgDevices.ItemLinks.Add(Me.barwebOutput)
        Me.rpgDevices.Name = "rpgDevices"
        Me.rpgDevices.Text = "Devices"
        '
        'RibbonPageGroup10
        '
        Me.RibbonPageGroup10.ItemLinks.Add(Me.barAppLog)
        Me.RibbonPageGroup10.Name = "RibbonPageGroup10"
        Me.RibbonPageGroup10.Text = "Services"
        '
        'RibbonPage2
        '
        Me.RibbonPage2.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup3, Me.RibbonPageGroup9, Me.RibbonPageGroup15, Me.RibbonPageGroup18, Me.RibbonPageGroup24})
        Me.RibbonPage2.Name = "RibbonPage2"
        Me.RibbonPage2.Text = "Set Up"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "Customers"
        '
        'RibbonPageGroup9
        '
        Me.RibbonPageGroup9.ItemLinks.Add(Me.barMachines)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.barMarchineSeries)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.barVenuesZones)
        Me.RibbonPageGroup9.Name = "RibbonPageGroup9"
        Me.RibbonPageGroup9.Text = "Location"
        '
        'RibbonPageGroup15
        '
        Me.RibbonPageGroup15.ItemLinks.Add(Me.barProducts)
        Me.RibbonPageGroup15.ItemLinks.Add(Me.barProdPrinter)
        Me.RibbonPageGroup15.ItemLinks.Add(Me.barPrintItems)
        Me.RibbonPageGroup15.Name = "RibbonPageGroup15"
        Me.RibbonPageGroup15.Text = "Products"
        '
        'RibbonPageGroup18
        '
        Me.RibbonPageGroup18.ItemLinks.Add(Me.barSoftwareUpdate)
        Me.RibbonPageGroup18.ItemLinks.Add(Me.barSupdateStatus)
        Me.RibbonPageGroup18.Name = "RibbonPageGroup18"
        Me.RibbonPageGroup18.Text = "Software Updates"
        '
        'RibbonPageGroup24
        '
        Me.RibbonPageGroup24.ItemLinks.Add(Me.barClientSettings)
        Me.RibbonPageGroup24.ItemLinks.Add(Me.BarUserPageOpt)
        Me.RibbonPageGroup24.Name = "RibbonPageGroup24"
        Me.RibbonPageGroup24.Text = "RibbonPageGroup24"
        '
        'RPSensors
        '
        Me.RPSensors.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgSensorConfig, Me.RibbonPageGroup21, Me.RibbonPageGroup20})
        Me.RPSensors.Name = "RPSensors"
        Me.RPSensors.Text = "Sensors"
        '
        'rpgSensorConfig
        '
        Me.rpgSensorConfig.ItemLinks.Add(Me.Barsensorcons)
        Me.rpgSensorConfig.ItemLinks.Add(Me.barSenseorBaseUnit)
        Me.rpgSensorConfig.ItemLinks.Add(Me.barSensorCats)
        Me.rpgSensorConfig.ItemLinks.Add(Me.barConfigSensor)
        Me.rpgSensorConfig.Name = "rpgSensorConfig"
        Me.rpgSensorConfig.Text = "Configure"
        '
        'RibbonPageGroup21
        '
        Me.RibbonPageGroup21.ItemLinks.Add(Me.barBattery)
        Me.RibbonPageGroup21.Name = "RibbonPageGroup21"
        Me.RibbonPageGroup21.Text = "Batteries"
        '
        'RibbonPageGroup20
        '
        Me.RibbonPageGroup20.ItemLinks.Add(Me.BarViewSensor1)
        Me.RibbonPageGroup20.ItemLinks.Add(Me.barViewSensor2)
        Me.RibbonPageGroup20.ItemLinks.Add(Me.barViewSensor3)
        Me.RibbonPageGroup20.ItemLinks.Add(Me.barViewSensor4)
        Me.RibbonPageGroup20.ItemLinks.Add(Me.barViewSensor5)
        Me.RibbonPageGroup20.ItemLinks.Add(Me.barViewSensor6)
        Me.RibbonPageGroup20.ItemLinks.Add(Me.barViewSensor7)
        Me.RibbonPageGroup20.Name = "RibbonPageGroup20"
        Me.RibbonPageGroup20.Text = "Sensors"
        '
        'rpPeopleCounting
        '
        Me.rpPeopleCounting.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup19})
        Me.rpPeopleCounting.Name = "rpPeopleCounting"
        Me.rpPeopleCounting.Text = "People Counting"
        '
        'RibbonPageGroup19
        '
        Me.RibbonPageGroup19.ItemLinks.Add(Me.BarCountmeView)
        Me.RibbonPageGroup19.ItemLinks.Add(Me.BarCountmeEvents)
        Me.RibbonPageGroup19.Name = "RibbonPageGroup19"
        Me.RibbonPageGroup19.Text = "View"
        '
        'RibbonPage3
        '
        Me.RibbonPage3.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup22})
        Me.RibbonPage3.Name = "RibbonPage3"
        Me.RibbonPage3.Text = "Poll Me"
        '
        'RibbonPageGroup22
        '
        Me.RibbonPageGroup22.ItemLinks.Add(Me.BarPmMachines)
        Me.RibbonPageGroup22.Name = "RibbonPageGroup22"
        Me.RibbonPageGroup22.Text = "PollMe"
        '
        'RibbonPage4
        '
        Me.RibbonPage4.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup26})
        Me.RibbonPage4.Name = "RibbonPage4"
        Me.RibbonPage4.Text = "Members"
        '
        'RibbonPageGroup26
        '
        Me.RibbonPageGroup26.ItemLinks.Add(Me.BarCardMovements)
        Me.RibbonPageGroup26.ItemLinks.Add(Me.BarMembers)
        Me.RibbonPageGroup26.ItemLinks.Add(Me.barTiers)
        Me.RibbonPageGroup26.ItemLinks.Add(Me.barMemberSettings)
        Me.RibbonPageGroup26.ItemLinks.Add(Me.barPOI)
        Me.RibbonPageGroup26.ItemLinks.Add(Me.BarDefinitions)
        Me.RibbonPageGroup26.ItemLinks.Add(Me.barCancelRecording)
        Me.RibbonPageGroup26.Name = "RibbonPageGroup26"
        Me.RibbonPageGroup26.Text = "RibbonPageGroup26"
        '
        'rpCompliance
        '
        Me.rpCompliance.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup27, Me.RibbonPageGroup28, Me.RibbonPageGroup29})
        Me.rpCompliance.Name = "rpCompliance"
        Me.rpCompliance.Text = "Compliance and Locations"
        '
        'rpTroubleshooting
        '
        Me.rpTroubleshooting.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgTroubleshooting})
        Me.rpTroubleshooting.Name = "rpTroubleshooting"
        Me.rpTroubleshooting.Text = "Troubleshooting & Help"
        '
        'rpgTroubleshooting
        '
        Me.rpgTroubleshooting.ItemLinks.Add(Me.barAppLogViewer)
        Me.rpgTroubleshooting.ItemLinks.Add(Me.barConnDiag)
        Me.rpgTroubleshooting.Name = "rpgTroubleshooting"
        Me.rpgTroubleshooting.Text = "Logs"
        '
        'RibbonPageGroup27
        '
        Me.RibbonPageGroup27.ItemLinks.Add(Me.BarBehaviours)
        Me.RibbonPageGroup27.ItemLinks.Add(Me.barAssesmentTypes)
        Me.RibbonPageGroup27.ItemLinks.Add(Me.barMachineGroups)
        Me.RibbonPageGroup27.ItemLinks.Add(Me.barWalkthroughs)
        Me.RibbonPageGroup27.Name = "RibbonPageGroup27"
        Me.RibbonPageGroup27.Text = "RibbonPageGroup27"
        '
        'RibbonPageGroup28
        '
        Me.RibbonPageGroup28.ItemLinks.Add(Me.barCloseCalldata)
        Me.RibbonPageGroup28.Name = "RibbonPageGroup28"
        Me.RibbonPageGroup28.Text = "Mambers"
        '
        'RibbonPageGroup29
        '
        Me.RibbonPageGroup29.ItemLinks.Add(Me.barCameras)
        Me.RibbonPageGroup29.Name = "RibbonPageGroup29"
        Me.RibbonPageGroup29.Text = "Cameras"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.barConStatus)
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 722)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1495, 27)
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup13})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "ConvertedFromBarManager"
        '
        'RibbonPageGroup13
        '
        Me.RibbonPageGroup13.ItemLinks.Add(Me.BarButtonItem2)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.barCustomise)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.BarPause)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.BarSetFont)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.BarFilter)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.barViewUsers)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.barSaveLayout)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.BarDelete)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.barexit)
        Me.RibbonPageGroup13.Name = "RibbonPageGroup13"
        Me.RibbonPageGroup13.Text = "Tools"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Manage Users"
        Me.BarButtonItem2.Id = 0
        Me.BarButtonItem2.LargeWidth = 100
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'barCustomise
        '
        Me.barCustomise.Caption = "Customise"
        Me.barCustomise.Id = 2
        Me.barCustomise.LargeWidth = 90
        Me.barCustomise.Name = "barCustomise"
        '
        'BarPause
        '
        Me.BarPause.Caption = "Pause"
        Me.BarPause.Id = 2
        Me.BarPause.LargeWidth = 100
        Me.BarPause.Name = "BarPause"
        '
        'BarSetFont
        '
        Me.BarSetFont.Caption = "SetFont"
        Me.BarSetFont.Id = 1
        Me.BarSetFont.LargeWidth = 90
        Me.BarSetFont.Name = "BarSetFont"
        '
        'BarFilter
        '
        Me.BarFilter.Caption = "Filter By Zones"
        Me.BarFilter.CausesValidation = True
        Me.BarFilter.Id = 3
        Me.BarFilter.LargeWidth = 90
        Me.BarFilter.Name = "BarFilter"
        '
        'barViewUsers
        '
        Me.barViewUsers.Caption = "View  Users"
        Me.barViewUsers.Id = 6
        Me.barViewUsers.LargeWidth = 90
        Me.barViewUsers.Name = "barViewUsers"
        '
        'barSaveLayout
        '
        Me.barSaveLayout.Caption = "Save Settings"
        Me.barSaveLayout.Id = 3
        Me.barSaveLayout.LargeWidth = 100
        Me.barSaveLayout.Name = "barSaveLayout"
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Cancel Call"
        Me.BarDelete.Id = 9
        Me.BarDelete.LargeWidth = 90
        Me.BarDelete.Name = "BarDelete"
        '
        'barexit
        '
        Me.barexit.Caption = "Exit"
        Me.barexit.Id = 1
        Me.barexit.LargeWidth = 100
        Me.barexit.Name = "barexit"
        '
        'TimReg
        '
        Me.TimReg.Interval = 5000
        '
        'BaRmeberVisits
        '
        Me.BaRmeberVisits.Caption = "Visits by Members in Period"
        Me.BaRmeberVisits.Id = 109
        Me.BaRmeberVisits.ImageOptions.Image = My.Resources.Resources.User_Green_Details
        Me.BaRmeberVisits.ImageOptions.LargeImage = My.Resources.Resources.User_Green_Details
        Me.BaRmeberVisits.Name = "BaRmeberVisits"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1495, 749)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SelbeNor"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
