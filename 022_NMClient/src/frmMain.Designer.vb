<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.barLogin = New DevExpress.XtraBars.BarButtonItem()
        Me.barView = New DevExpress.XtraBars.BarButtonItem()
        Me.BarLoginWizard = New DevExpress.XtraBars.BarButtonItem()
        Me.BarLocationName = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barsendMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPagerStat = New DevExpress.XtraBars.BarButtonItem()
        Me.barLogs = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensor1 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensor2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarViewSensors3 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensors4 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensors5 = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensors6 = New DevExpress.XtraBars.BarButtonItem()
        Me.barBattery = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewSensors7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarViewPeople = New DevExpress.XtraBars.BarButtonItem()
        Me.bartest = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.barCloseCallData = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgSensors = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgPeoplecounts = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.barConStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.rpSelbenor = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgMessage = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.barNotGroups = New DevExpress.XtraBars.BarButtonItem()
        Me.barnotifyEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDefinitions = New DevExpress.XtraBars.BarButtonItem()
        Me.barSceduledEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.barAlerts = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.barEscalation = New DevExpress.XtraBars.BarButtonItem()
        Me.barBreaks = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.bbUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.barUserGroups = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.barTiers = New DevExpress.XtraBars.BarButtonItem()
        Me.barCustomes = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup9 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.barMachines = New DevExpress.XtraBars.BarButtonItem()
        Me.barMarchineSeries = New DevExpress.XtraBars.BarButtonItem()
        Me.barVenuesZones = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup10 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarService = New DevExpress.XtraBars.BarButtonItem()
        Me.barAppLog = New DevExpress.XtraBars.BarButtonItem()
        Me.rbReports = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarAvergeCallTimes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCallCounts = New DevExpress.XtraBars.BarButtonItem()
        Me.barEscalations = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCallPercentages = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCanceledCalls = New DevExpress.XtraBars.BarButtonItem()
        Me.barAppEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup12 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.barEmailReports = New DevExpress.XtraBars.BarButtonItem()
        Me.rpMessageconfig = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup11 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarmsgMapping = New DevExpress.XtraBars.BarButtonItem()
        Me.BarMessageItems = New DevExpress.XtraBars.BarButtonItem()
        Me.barCustColNames = New DevExpress.XtraBars.BarButtonItem()
        Me.barCustomMapping = New DevExpress.XtraBars.BarButtonItem()
        Me.bardbMapping = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup13 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarSplitters = New DevExpress.XtraBars.BarButtonItem()
        Me.barSplitterTest = New DevExpress.XtraBars.BarButtonItem()
        Me.rbClient = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup14 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarManageUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup15 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarMessages = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup16 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarSetLocation = New DevExpress.XtraBars.BarButtonItem()
        Me.rpSettingsandDevices = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgSite = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.barSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.barEmailSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.rpgDevices = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarConnections = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPassThrough = New DevExpress.XtraBars.BarButtonItem()
        Me.barPagers = New DevExpress.XtraBars.BarButtonItem()
        Me.barDect = New DevExpress.XtraBars.BarButtonItem()
        Me.barMapFiles = New DevExpress.XtraBars.BarButtonItem()
        Me.barMaptest = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BarMembersatMachines = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.DrawGroupCaptions = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barLogin, Me.barView, Me.BarLoginWizard, Me.BarLocationName, Me.barExit, Me.barsendMessage, Me.BarPagerStat, Me.barLogs, Me.barViewSensor1, Me.barViewSensor2, Me.BarViewSensors3, Me.barViewSensors4, Me.barViewSensors5, Me.barViewSensors6, Me.barBattery, Me.barViewSensors7, Me.BarViewPeople, Me.bartest, Me.BarButtonItem2, Me.barCloseCallData, Me.BarMembersatMachines})
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.MaxItemId = 22
        Me.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.OptionsPageCategories.ShowCaptions = False
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barLogin
        '
        resources.ApplyResources(Me.barLogin, "barLogin")
        Me.barLogin.Id = 1
        Me.barLogin.ImageOptions.Image = My.Resources.Resources.Users_Edit
        Me.barLogin.ImageOptions.LargeImage = My.Resources.Resources.Users_Edit
        Me.barLogin.Name = "barLogin"
        '
        'barView
        '
        resources.ApplyResources(Me.barView, "barView")
        Me.barView.Id = 2
        Me.barView.ImageOptions.Image = My.Resources.Resources.Notebook_View
        Me.barView.ImageOptions.LargeImage = My.Resources.Resources.Notebook_View
        Me.barView.Name = "barView"
        '
        'BarLoginWizard
        '
        resources.ApplyResources(Me.BarLoginWizard, "BarLoginWizard")
        Me.BarLoginWizard.Id = 3
        Me.BarLoginWizard.Name = "BarLoginWizard"
        '
        'BarLocationName
        '
        resources.ApplyResources(Me.BarLocationName, "BarLocationName")
        Me.BarLocationName.Id = 4
        Me.BarLocationName.ImageOptions.Image = My.Resources.Resources.Settings
        Me.BarLocationName.ImageOptions.LargeImage = My.Resources.Resources.Settings
        Me.BarLocationName.Name = "BarLocationName"
        '
        'barExit
        '
        resources.ApplyResources(Me.barExit, "barExit")
        Me.barExit.Id = 5
        Me.barExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barExit.Name = "barExit"
        '
        'barsendMessage
        '
        resources.ApplyResources(Me.barsendMessage, "barsendMessage")
        Me.barsendMessage.Id = 6
        Me.barsendMessage.ImageOptions.LargeImage = My.Resources.Resources.Mail_New
        Me.barsendMessage.Name = "barsendMessage"
        '
        'BarPagerStat
        '
        resources.ApplyResources(Me.BarPagerStat, "BarPagerStat")
        Me.BarPagerStat.Id = 7
        Me.BarPagerStat.ImageOptions.Image = My.Resources.Resources.Flag_Green
        Me.BarPagerStat.Name = "BarPagerStat"
        '
        'barLogs
        '
        resources.ApplyResources(Me.barLogs, "barLogs")
        Me.barLogs.Id = 8
        Me.barLogs.ImageOptions.Image = My.Resources.Resources._32_Tab_Sheet_Edit
        Me.barLogs.ImageOptions.LargeImage = My.Resources.Resources._32_Write_Letter
        Me.barLogs.Name = "barLogs"
        '
        'barViewSensor1
        '
        resources.ApplyResources(Me.barViewSensor1, "barViewSensor1")
        Me.barViewSensor1.Id = 9
        Me.barViewSensor1.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensor1.Name = "barViewSensor1"
        '
        'barViewSensor2
        '
        resources.ApplyResources(Me.barViewSensor2, "barViewSensor2")
        Me.barViewSensor2.Id = 10
        Me.barViewSensor2.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensor2.Name = "barViewSensor2"
        '
        'BarViewSensors3
        '
        resources.ApplyResources(Me.BarViewSensors3, "BarViewSensors3")
        Me.BarViewSensors3.Id = 11
        Me.BarViewSensors3.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.BarViewSensors3.Name = "BarViewSensors3"
        '
        'barViewSensors4
        '
        resources.ApplyResources(Me.barViewSensors4, "barViewSensors4")
        Me.barViewSensors4.Id = 12
        Me.barViewSensors4.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensors4.Name = "barViewSensors4"
        '
        'barViewSensors5
        '
        resources.ApplyResources(Me.barViewSensors5, "barViewSensors5")
        Me.barViewSensors5.Id = 13
        Me.barViewSensors5.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensors5.Name = "barViewSensors5"
        '
        'barViewSensors6
        '
        resources.ApplyResources(Me.barViewSensors6, "barViewSensors6")
        Me.barViewSensors6.Id = 14
        Me.barViewSensors6.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensors6.Name = "barViewSensors6"
        '
        'barBattery
        '
        resources.ApplyResources(Me.barBattery, "barBattery")
        Me.barBattery.Id = 15
        Me.barBattery.ImageOptions.LargeImage = My.Resources.Resources.Battery_50
        Me.barBattery.Name = "barBattery"
        '
        'barViewSensors7
        '
        resources.ApplyResources(Me.barViewSensors7, "barViewSensors7")
        Me.barViewSensors7.Id = 16
        Me.barViewSensors7.ImageOptions.LargeImage = My.Resources.Resources.Milestone
        Me.barViewSensors7.Name = "barViewSensors7"
        '
        'BarViewPeople
        '
        resources.ApplyResources(Me.BarViewPeople, "BarViewPeople")
        Me.BarViewPeople.Id = 17
        Me.BarViewPeople.ImageOptions.LargeImage = My.Resources.Resources.User_Yellow_View
        Me.BarViewPeople.Name = "BarViewPeople"
        '
        'bartest
        '
        resources.ApplyResources(Me.bartest, "bartest")
        Me.bartest.Id = 18
        Me.bartest.Name = "bartest"
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 19
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'barCloseCallData
        '
        resources.ApplyResources(Me.barCloseCallData, "barCloseCallData")
        Me.barCloseCallData.Id = 20
        Me.barCloseCallData.ImageOptions.Image = My.Resources.Resources.Worker_Information
        Me.barCloseCallData.ImageOptions.LargeImage = My.Resources.Resources.Worker_Information
        Me.barCloseCallData.Name = "barCloseCallData"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2, Me.RibbonPageGroup3, Me.rpgSensors, Me.rpgPeoplecounts, Me.RibbonPageGroup4})
        Me.RibbonPage1.Name = "RibbonPage1"
        resources.ApplyResources(Me.RibbonPage1, "RibbonPage1")
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barLogin)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barsendMessage)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        resources.ApplyResources(Me.RibbonPageGroup1, "RibbonPageGroup1")
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barView)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        resources.ApplyResources(Me.RibbonPageGroup2, "RibbonPageGroup2")
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarLocationName)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.barLogs)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.barCloseCallData)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarMembersatMachines)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        resources.ApplyResources(Me.RibbonPageGroup3, "RibbonPageGroup3")
        '
        'rpgSensors
        '
        Me.rpgSensors.ItemLinks.Add(Me.barBattery)
        Me.rpgSensors.ItemLinks.Add(Me.barViewSensor1)
        Me.rpgSensors.ItemLinks.Add(Me.barViewSensor2)
        Me.rpgSensors.ItemLinks.Add(Me.BarViewSensors3)
        Me.rpgSensors.ItemLinks.Add(Me.barViewSensors4)
        Me.rpgSensors.ItemLinks.Add(Me.barViewSensors5)
        Me.rpgSensors.ItemLinks.Add(Me.barViewSensors6)
        Me.rpgSensors.ItemLinks.Add(Me.barViewSensors7)
        Me.rpgSensors.Name = "rpgSensors"
        resources.ApplyResources(Me.rpgSensors, "rpgSensors")
        '
        'rpgPeoplecounts
        '
        Me.rpgPeoplecounts.ItemLinks.Add(Me.BarViewPeople)
        Me.rpgPeoplecounts.Name = "rpgPeoplecounts"
        resources.ApplyResources(Me.rpgPeoplecounts, "rpgPeoplecounts")
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        resources.ApplyResources(Me.RibbonPageGroup4, "RibbonPageGroup4")
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarPagerStat)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.barConStatus)
        resources.ApplyResources(Me.RibbonStatusBar1, "RibbonStatusBar1")
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        '
        'barConStatus
        '
        Me.barConStatus.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        resources.ApplyResources(Me.barConStatus, "barConStatus")
        Me.barConStatus.Id = 8
        Me.barConStatus.ImageOptions.Image = My.Resources.Resources.Flag_Green
        Me.barConStatus.Name = "barConStatus"
        Me.barConStatus.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'rpSelbenor
        '
        Me.rpSelbenor.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgMessage, Me.RibbonPageGroup5, Me.RibbonPageGroup6, Me.RibbonPageGroup7, Me.RibbonPageGroup9, Me.RibbonPageGroup10})
        Me.rpSelbenor.Name = "rpSelbenor"
        resources.ApplyResources(Me.rpSelbenor, "rpSelbenor")
        '
        'rpgMessage
        '
        Me.rpgMessage.ItemLinks.Add(Me.barNotGroups)
        Me.rpgMessage.ItemLinks.Add(Me.barnotifyEvents)
        Me.rpgMessage.ItemLinks.Add(Me.BarDefinitions)
        Me.rpgMessage.ItemLinks.Add(Me.barSceduledEvents)
        Me.rpgMessage.ItemLinks.Add(Me.barAlerts)
        Me.rpgMessage.Name = "rpgMessage"
        resources.ApplyResources(Me.rpgMessage, "rpgMessage")
        '
        'barNotGroups
        '
        resources.ApplyResources(Me.barNotGroups, "barNotGroups")
        Me.barNotGroups.Id = 23
        Me.barNotGroups.Name = "barNotGroups"
        '
        'barnotifyEvents
        '
        resources.ApplyResources(Me.barnotifyEvents, "barnotifyEvents")
        Me.barnotifyEvents.Id = 8
        Me.barnotifyEvents.Name = "barnotifyEvents"
        '
        'BarDefinitions
        '
        resources.ApplyResources(Me.BarDefinitions, "BarDefinitions")
        Me.BarDefinitions.CausesValidation = True
        Me.BarDefinitions.Id = 30
        Me.BarDefinitions.Name = "BarDefinitions"
        '
        'barSceduledEvents
        '
        resources.ApplyResources(Me.barSceduledEvents, "barSceduledEvents")
        Me.barSceduledEvents.Id = 38
        Me.barSceduledEvents.Name = "barSceduledEvents"
        '
        'barAlerts
        '
        resources.ApplyResources(Me.barAlerts, "barAlerts")
        Me.barAlerts.Id = 43
        Me.barAlerts.Name = "barAlerts"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.ItemLinks.Add(Me.barEscalation)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.barBreaks)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        resources.ApplyResources(Me.RibbonPageGroup5, "RibbonPageGroup5")
        '
        'barEscalation
        '
        resources.ApplyResources(Me.barEscalation, "barEscalation")
        Me.barEscalation.Id = 10
        Me.barEscalation.Name = "barEscalation"
        '
        'barBreaks
        '
        resources.ApplyResources(Me.barBreaks, "barBreaks")
        Me.barBreaks.Id = 11
        Me.barBreaks.Name = "barBreaks"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.ItemLinks.Add(Me.bbUsers)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.barUserGroups)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        resources.ApplyResources(Me.RibbonPageGroup6, "RibbonPageGroup6")
        '
        'bbUsers
        '
        resources.ApplyResources(Me.bbUsers, "bbUsers")
        Me.bbUsers.Id = 1
        Me.bbUsers.Name = "bbUsers"
        '
        'barUserGroups
        '
        resources.ApplyResources(Me.barUserGroups, "barUserGroups")
        Me.barUserGroups.Id = 12
        Me.barUserGroups.Name = "barUserGroups"
        '
        'RibbonPageGroup7
        '
        Me.RibbonPageGroup7.ItemLinks.Add(Me.barTiers)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.barCustomes)
        Me.RibbonPageGroup7.Name = "RibbonPageGroup7"
        resources.ApplyResources(Me.RibbonPageGroup7, "RibbonPageGroup7")
        '
        'barTiers
        '
        resources.ApplyResources(Me.barTiers, "barTiers")
        Me.barTiers.Id = 7
        Me.barTiers.Name = "barTiers"
        '
        'barCustomes
        '
        resources.ApplyResources(Me.barCustomes, "barCustomes")
        Me.barCustomes.Id = 18
        Me.barCustomes.Name = "barCustomes"
        '
        'RibbonPageGroup9
        '
        Me.RibbonPageGroup9.ItemLinks.Add(Me.barMachines)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.barMarchineSeries)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.barVenuesZones)
        Me.RibbonPageGroup9.Name = "RibbonPageGroup9"
        resources.ApplyResources(Me.RibbonPageGroup9, "RibbonPageGroup9")
        '
        'barMachines
        '
        resources.ApplyResources(Me.barMachines, "barMachines")
        Me.barMachines.Id = 27
        Me.barMachines.Name = "barMachines"
        '
        'barMarchineSeries
        '
        resources.ApplyResources(Me.barMarchineSeries, "barMarchineSeries")
        Me.barMarchineSeries.Id = 19
        Me.barMarchineSeries.Name = "barMarchineSeries"
        '
        'barVenuesZones
        '
        resources.ApplyResources(Me.barVenuesZones, "barVenuesZones")
        Me.barVenuesZones.Id = 4
        Me.barVenuesZones.Name = "barVenuesZones"
        '
        'RibbonPageGroup10
        '
        Me.RibbonPageGroup10.ItemLinks.Add(Me.BarService)
        Me.RibbonPageGroup10.ItemLinks.Add(Me.barAppLog)
        Me.RibbonPageGroup10.Name = "RibbonPageGroup10"
        resources.ApplyResources(Me.RibbonPageGroup10, "RibbonPageGroup10")
        '
        'BarService
        '
        resources.ApplyResources(Me.BarService, "BarService")
        Me.BarService.Id = 17
        Me.BarService.Name = "BarService"
        '
        'barAppLog
        '
        resources.ApplyResources(Me.barAppLog, "barAppLog")
        Me.barAppLog.Id = 39
        Me.barAppLog.Name = "barAppLog"
        '
        'rbReports
        '
        Me.rbReports.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup8, Me.RibbonPageGroup12})
        Me.rbReports.Name = "rbReports"
        resources.ApplyResources(Me.rbReports, "rbReports")
        '
        'RibbonPageGroup8
        '
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BarAvergeCallTimes)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BarCallCounts)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.barEscalations)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BarCallPercentages)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BarCanceledCalls)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.barAppEvents)
        Me.RibbonPageGroup8.Name = "RibbonPageGroup8"
        resources.ApplyResources(Me.RibbonPageGroup8, "RibbonPageGroup8")
        '
        'BarAvergeCallTimes
        '
        resources.ApplyResources(Me.BarAvergeCallTimes, "BarAvergeCallTimes")
        Me.BarAvergeCallTimes.Id = 24
        Me.BarAvergeCallTimes.Name = "BarAvergeCallTimes"
        '
        'BarCallCounts
        '
        resources.ApplyResources(Me.BarCallCounts, "BarCallCounts")
        Me.BarCallCounts.Id = 29
        Me.BarCallCounts.Name = "BarCallCounts"
        '
        'barEscalations
        '
        resources.ApplyResources(Me.barEscalations, "barEscalations")
        Me.barEscalations.Id = 32
        Me.barEscalations.Name = "barEscalations"
        '
        'BarCallPercentages
        '
        resources.ApplyResources(Me.BarCallPercentages, "BarCallPercentages")
        Me.BarCallPercentages.Id = 36
        Me.BarCallPercentages.Name = "BarCallPercentages"
        '
        'BarCanceledCalls
        '
        resources.ApplyResources(Me.BarCanceledCalls, "BarCanceledCalls")
        Me.BarCanceledCalls.Id = 37
        Me.BarCanceledCalls.Name = "BarCanceledCalls"
        '
        'barAppEvents
        '
        resources.ApplyResources(Me.barAppEvents, "barAppEvents")
        Me.barAppEvents.Id = 40
        Me.barAppEvents.Name = "barAppEvents"
        '
        'RibbonPageGroup12
        '
        Me.RibbonPageGroup12.ItemLinks.Add(Me.barEmailReports)
        Me.RibbonPageGroup12.Name = "RibbonPageGroup12"
        resources.ApplyResources(Me.RibbonPageGroup12, "RibbonPageGroup12")
        '
        'barEmailReports
        '
        resources.ApplyResources(Me.barEmailReports, "barEmailReports")
        Me.barEmailReports.Id = 35
        Me.barEmailReports.Name = "barEmailReports"
        '
        'rpMessageconfig
        '
        Me.rpMessageconfig.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup11, Me.RibbonPageGroup13})
        Me.rpMessageconfig.Name = "rpMessageconfig"
        resources.ApplyResources(Me.rpMessageconfig, "rpMessageconfig")
        '
        'RibbonPageGroup11
        '
        Me.RibbonPageGroup11.ItemLinks.Add(Me.BarmsgMapping)
        Me.RibbonPageGroup11.ItemLinks.Add(Me.BarMessageItems)
        Me.RibbonPageGroup11.ItemLinks.Add(Me.barCustColNames)
        Me.RibbonPageGroup11.ItemLinks.Add(Me.barCustomMapping)
        Me.RibbonPageGroup11.ItemLinks.Add(Me.bardbMapping)
        Me.RibbonPageGroup11.Name = "RibbonPageGroup11"
        resources.ApplyResources(Me.RibbonPageGroup11, "RibbonPageGroup11")
        '
        'BarmsgMapping
        '
        resources.ApplyResources(Me.BarmsgMapping, "BarmsgMapping")
        Me.BarmsgMapping.Id = 6
        Me.BarmsgMapping.Name = "BarmsgMapping"
        '
        'BarMessageItems
        '
        resources.ApplyResources(Me.BarMessageItems, "BarMessageItems")
        Me.BarMessageItems.Id = 31
        Me.BarMessageItems.Name = "BarMessageItems"
        '
        'barCustColNames
        '
        resources.ApplyResources(Me.barCustColNames, "barCustColNames")
        Me.barCustColNames.Id = 42
        Me.barCustColNames.Name = "barCustColNames"
        '
        'barCustomMapping
        '
        resources.ApplyResources(Me.barCustomMapping, "barCustomMapping")
        Me.barCustomMapping.Id = 41
        Me.barCustomMapping.Name = "barCustomMapping"
        '
        'bardbMapping
        '
        resources.ApplyResources(Me.bardbMapping, "bardbMapping")
        Me.bardbMapping.Id = 44
        Me.bardbMapping.Name = "bardbMapping"
        '
        'RibbonPageGroup13
        '
        Me.RibbonPageGroup13.ItemLinks.Add(Me.BarSplitters)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.barSplitterTest)
        Me.RibbonPageGroup13.Name = "RibbonPageGroup13"
        resources.ApplyResources(Me.RibbonPageGroup13, "RibbonPageGroup13")
        '
        'BarSplitters
        '
        resources.ApplyResources(Me.BarSplitters, "BarSplitters")
        Me.BarSplitters.Id = 25
        Me.BarSplitters.Name = "BarSplitters"
        '
        'barSplitterTest
        '
        resources.ApplyResources(Me.barSplitterTest, "barSplitterTest")
        Me.barSplitterTest.Id = 26
        Me.barSplitterTest.Name = "barSplitterTest"
        '
        'rbClient
        '
        Me.rbClient.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup14, Me.RibbonPageGroup15, Me.RibbonPageGroup16})
        Me.rbClient.Name = "rbClient"
        resources.ApplyResources(Me.rbClient, "rbClient")
        '
        'RibbonPageGroup14
        '
        Me.RibbonPageGroup14.ItemLinks.Add(Me.BarManageUsers)
        Me.RibbonPageGroup14.Name = "RibbonPageGroup14"
        resources.ApplyResources(Me.RibbonPageGroup14, "RibbonPageGroup14")
        '
        'BarManageUsers
        '
        resources.ApplyResources(Me.BarManageUsers, "BarManageUsers")
        Me.BarManageUsers.Id = 20
        Me.BarManageUsers.Name = "BarManageUsers"
        '
        'RibbonPageGroup15
        '
        Me.RibbonPageGroup15.ItemLinks.Add(Me.BarMessages)
        Me.RibbonPageGroup15.Name = "RibbonPageGroup15"
        resources.ApplyResources(Me.RibbonPageGroup15, "RibbonPageGroup15")
        '
        'BarMessages
        '
        resources.ApplyResources(Me.BarMessages, "BarMessages")
        Me.BarMessages.Id = 21
        Me.BarMessages.Name = "BarMessages"
        '
        'RibbonPageGroup16
        '
        Me.RibbonPageGroup16.ItemLinks.Add(Me.BarSetLocation)
        Me.RibbonPageGroup16.Name = "RibbonPageGroup16"
        resources.ApplyResources(Me.RibbonPageGroup16, "RibbonPageGroup16")
        '
        'BarSetLocation
        '
        resources.ApplyResources(Me.BarSetLocation, "BarSetLocation")
        Me.BarSetLocation.Id = 22
        Me.BarSetLocation.Name = "BarSetLocation"
        '
        'rpSettingsandDevices
        '
        Me.rpSettingsandDevices.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgSite, Me.rpgDevices})
        Me.rpSettingsandDevices.Name = "rpSettingsandDevices"
        resources.ApplyResources(Me.rpSettingsandDevices, "rpSettingsandDevices")
        '
        'rpgSite
        '
        Me.rpgSite.ItemLinks.Add(Me.barSettings)
        Me.rpgSite.ItemLinks.Add(Me.barEmailSettings)
        Me.rpgSite.Name = "rpgSite"
        resources.ApplyResources(Me.rpgSite, "rpgSite")
        '
        'barSettings
        '
        resources.ApplyResources(Me.barSettings, "barSettings")
        Me.barSettings.Id = 9
        Me.barSettings.Name = "barSettings"
        '
        'barEmailSettings
        '
        resources.ApplyResources(Me.barEmailSettings, "barEmailSettings")
        Me.barEmailSettings.Id = 33
        Me.barEmailSettings.Name = "barEmailSettings"
        '
        'rpgDevices
        '
        Me.rpgDevices.ItemLinks.Add(Me.BarConnections)
        Me.rpgDevices.ItemLinks.Add(Me.BarPassThrough)
        Me.rpgDevices.ItemLinks.Add(Me.barPagers)
        Me.rpgDevices.ItemLinks.Add(Me.barDect)
        Me.rpgDevices.Name = "rpgDevices"
        resources.ApplyResources(Me.rpgDevices, "rpgDevices")
        '
        'BarConnections
        '
        resources.ApplyResources(Me.BarConnections, "BarConnections")
        Me.BarConnections.Id = 5
        Me.BarConnections.Name = "BarConnections"
        '
        'BarPassThrough
        '
        resources.ApplyResources(Me.BarPassThrough, "BarPassThrough")
        Me.BarPassThrough.Id = 28
        Me.BarPassThrough.Name = "BarPassThrough"
        '
        'barPagers
        '
        resources.ApplyResources(Me.barPagers, "barPagers")
        Me.barPagers.Id = 16
        Me.barPagers.Name = "barPagers"
        '
        'barDect
        '
        resources.ApplyResources(Me.barDect, "barDect")
        Me.barDect.Id = 34
        Me.barDect.Name = "barDect"
        '
        'barMapFiles
        '
        resources.ApplyResources(Me.barMapFiles, "barMapFiles")
        Me.barMapFiles.Id = 13
        Me.barMapFiles.Name = "barMapFiles"
        Me.barMapFiles.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barMaptest
        '
        resources.ApplyResources(Me.barMaptest, "barMaptest")
        Me.barMaptest.Id = 14
        Me.barMaptest.Name = "barMaptest"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 15
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarMembersatMachines
        '
        resources.ApplyResources(Me.BarMembersatMachines, "BarButtonItem3")
        Me.BarMembersatMachines.Id = 21
        Me.BarMembersatMachines.ImageOptions.Image = My.Resources.Resources._32_Users
        Me.BarMembersatMachines.ImageOptions.LargeImage = My.Resources.Resources._32_Users
        Me.BarMembersatMachines.Name = "BarButtonItem3"
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barLogin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barView As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarLoginWizard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarLocationName As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents barConStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents rpSelbenor As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents rpgMessage As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barNotGroups As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barnotifyEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDefinitions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSceduledEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAlerts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup5 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barEscalation As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barBreaks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup6 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barUserGroups As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup7 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barTiers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCustomes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup9 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barMachines As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMarchineSeries As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barVenuesZones As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup10 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarService As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAppLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rbReports As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup8 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarAvergeCallTimes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCallCounts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEscalations As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCallPercentages As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCanceledCalls As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAppEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup12 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barEmailReports As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rpMessageconfig As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup11 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarmsgMapping As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarMessageItems As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCustColNames As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCustomMapping As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bardbMapping As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup13 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarSplitters As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSplitterTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rbClient As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup14 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarManageUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup15 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarMessages As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup16 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarSetLocation As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rpSettingsandDevices As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents rpgSite As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEmailSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rpgDevices As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarConnections As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarPassThrough As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barPagers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMapFiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMaptest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents barsendMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarPagerStat As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barLogs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensor1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rpgSensors As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barViewSensor2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarViewSensors3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensors4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensors5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensors6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barBattery As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensors7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarViewPeople As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rpgPeoplecounts As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bartest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCloseCallData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarMembersatMachines As DevExpress.XtraBars.BarButtonItem

End Class
