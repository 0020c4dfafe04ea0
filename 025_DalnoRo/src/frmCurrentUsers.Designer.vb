<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurrentUsers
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
        Dim LiveAverageFuncs1 As NMControls.LiveAv.LiveAverageFuncs = New NMControls.LiveAv.LiveAverageFuncs()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCurrentUsers))
        Me.RepositoryItemLiveAverageCtl1 = New NMControls.RepositoryItemLiveAverageCtl()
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
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.BarLinkContainerItem2 = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.BarLiveAverage = New DevExpress.XtraBars.BarEditItem()
        Me.barLogInUser = New DevExpress.XtraBars.BarButtonItem()
        Me.BarLogOut = New DevExpress.XtraBars.BarButtonItem()
        Me.BarAddUser = New DevExpress.XtraBars.BarButtonItem()
        Me.barEditUser = New DevExpress.XtraBars.BarButtonItem()
        Me.BarChangeUG = New DevExpress.XtraBars.BarButtonItem()
        Me.BarsendToBreak = New DevExpress.XtraBars.BarButtonItem()
        Me.barCancelbreak = New DevExpress.XtraBars.BarButtonItem()
        Me.BarChangeNots = New DevExpress.XtraBars.BarButtonItem()
        Me.Barchangezones = New DevExpress.XtraBars.BarButtonItem()
        Me.barCreate = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.TimCustomise = New System.Windows.Forms.Timer(Me.components)
        Me.UserView1 = New NMControls.UserAvailableView()
        Me.timAverage = New System.Windows.Forms.Timer(Me.components)
        CType(Me.RepositoryItemLiveAverageCtl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RepositoryItemLiveAverageCtl1
        '
        Me.RepositoryItemLiveAverageCtl1.Appearance.BackColor = System.Drawing.Color.Black
        Me.RepositoryItemLiveAverageCtl1.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RepositoryItemLiveAverageCtl1.Appearance.Options.UseBackColor = True
        Me.RepositoryItemLiveAverageCtl1.Appearance.Options.UseForeColor = True
        Me.RepositoryItemLiveAverageCtl1.AutoHeight = False
        Me.RepositoryItemLiveAverageCtl1.DrawSplitCommentPerc = 0.6!
        LiveAverageFuncs1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        LiveAverageFuncs1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        LiveAverageFuncs1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        LiveAverageFuncs1.Parent = Me.RepositoryItemLiveAverageCtl1
        Me.RepositoryItemLiveAverageCtl1.LAF = LiveAverageFuncs1
        Me.RepositoryItemLiveAverageCtl1.MainTitle = "Average Call Time"
        Me.RepositoryItemLiveAverageCtl1.MainTitleFont = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RepositoryItemLiveAverageCtl1.Margin = New System.Windows.Forms.Padding(3)
        Me.RepositoryItemLiveAverageCtl1.Name = "AverageRI"
        Me.RepositoryItemLiveAverageCtl1.Parent = Nothing
        Me.RepositoryItemLiveAverageCtl1.SubTextColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.RepositoryItemLiveAverageCtl1.SubTextFont = New System.Drawing.Font("Tahoma", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.barexit.ImageOptions.Image = My.Resources.Resources._32_Exit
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
        '
        '
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barManageUsers, Me.barexit, Me.BarPause, Me.barSaveLayout, Me.BarSetFont, Me.barCustomise, Me.BarFilter, Me.BarStatusZones, Me.barViewUsers, Me.BarDelete, Me.BarSendMessage, Me.BarStaticItem1, Me.barreg, Me.barexEvents, Me.barCreateCall, Me.barAverage, Me.barLastMin, Me.BarLinkContainerItem1, Me.barAvDisplay, Me.BarButtonItem1, Me.BarEditItem1, Me.BarEditItem2, Me.BarLinkContainerItem2, Me.BarLiveAverage, Me.barLogInUser, Me.BarLogOut, Me.BarAddUser, Me.barEditUser, Me.BarChangeUG, Me.BarsendToBreak, Me.barCancelbreak, Me.BarChangeNots, Me.Barchangezones, Me.barCreate, Me.RibbonControl1.SearchEditItem})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.RibbonControl1.MaxItemId = 45
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit1, Me.RepositoryItemZoomTrackBar1, Me.RepositoryItemLiveAverageCtl1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1555, 98)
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
        Me.barCustomise.ImageOptions.Image = My.Resources.Resources.Settings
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
        Me.BarSendMessage.LargeWidth = 90
        Me.BarSendMessage.Name = "BarSendMessage"
        Me.BarSendMessage.Tag = "10"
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
        Me.barreg.ItemAppearance.Normal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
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
        Me.barAvDisplay.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.barAvDisplay.AutoFillWidthInMenu = DevExpress.Utils.DefaultBoolean.[False]
        Me.barAvDisplay.CaptionAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.barAvDisplay.Edit = Nothing
        Me.barAvDisplay.EditHeight = 50
        Me.barAvDisplay.EditWidth = 290
        Me.barAvDisplay.Id = 29
        Me.barAvDisplay.Name = "barAvDisplay"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Id = 30
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "BarEditItem1"
        Me.BarEditItem1.Edit = Me.RepositoryItemLookUpEdit1
        Me.BarEditItem1.Id = 31
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.AutoHeight = False
        Me.RepositoryItemLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        '
        'BarEditItem2
        '
        Me.BarEditItem2.Caption = "BarEditItem2"
        Me.BarEditItem2.Edit = Me.RepositoryItemZoomTrackBar1
        Me.BarEditItem2.Id = 32
        Me.BarEditItem2.Name = "BarEditItem2"
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        '
        'BarLinkContainerItem2
        '
        Me.BarLinkContainerItem2.Caption = "BarLinkContainerItem2"
        Me.BarLinkContainerItem2.Id = 33
        Me.BarLinkContainerItem2.Name = "BarLinkContainerItem2"
        '
        'BarLiveAverage
        '
        Me.BarLiveAverage.Edit = Me.RepositoryItemLiveAverageCtl1
        Me.BarLiveAverage.EditHeight = 50
        Me.BarLiveAverage.EditWidth = 320
        Me.BarLiveAverage.Id = 34
        Me.BarLiveAverage.Name = "BarLiveAverage"
        '
        'barLogInUser
        '
        Me.barLogInUser.Caption = "Log In User"
        Me.barLogInUser.Id = 35
        Me.barLogInUser.LargeWidth = 80
        Me.barLogInUser.Name = "barLogInUser"
        Me.barLogInUser.Tag = CType(1, Short)
        '
        'BarLogOut
        '
        Me.BarLogOut.Caption = "Log Out User"
        Me.BarLogOut.Id = 36
        Me.BarLogOut.LargeWidth = 90
        Me.BarLogOut.Name = "BarLogOut"
        Me.BarLogOut.Tag = "2"
        '
        'BarAddUser
        '
        Me.BarAddUser.Caption = "Add User"
        Me.BarAddUser.Id = 37
        Me.BarAddUser.LargeWidth = 70
        Me.BarAddUser.Name = "BarAddUser"
        Me.BarAddUser.Tag = CType(3, Short)
        '
        'barEditUser
        '
        Me.barEditUser.Caption = "Edit User"
        Me.barEditUser.Id = 38
        Me.barEditUser.LargeWidth = 80
        Me.barEditUser.Name = "barEditUser"
        Me.barEditUser.Tag = CType(4, Short)
        '
        'BarChangeUG
        '
        Me.BarChangeUG.Caption = "Change User Groups"
        Me.BarChangeUG.Id = 39
        Me.BarChangeUG.LargeWidth = 80
        Me.BarChangeUG.Name = "BarChangeUG"
        Me.BarChangeUG.Tag = CType(5, Short)
        '
        'BarsendToBreak
        '
        Me.BarsendToBreak.Caption = "Send To Break"
        Me.BarsendToBreak.Id = 40
        Me.BarsendToBreak.LargeWidth = 70
        Me.BarsendToBreak.Name = "BarsendToBreak"
        Me.BarsendToBreak.Tag = CType(6, Short)
        '
        'barCancelbreak
        '
        Me.barCancelbreak.Caption = "Cancel Break"
        Me.barCancelbreak.Id = 41
        Me.barCancelbreak.LargeWidth = 70
        Me.barCancelbreak.Name = "barCancelbreak"
        Me.barCancelbreak.Tag = CType(7, Short)
        '
        'BarChangeNots
        '
        Me.BarChangeNots.Caption = "Change Notifications"
        Me.BarChangeNots.Id = 42
        Me.BarChangeNots.LargeWidth = 70
        Me.BarChangeNots.Name = "BarChangeNots"
        Me.BarChangeNots.Tag = CType(8, Short)
        '
        'Barchangezones
        '
        Me.Barchangezones.Caption = "Change Zones"
        Me.Barchangezones.Id = 43
        Me.Barchangezones.LargeWidth = 70
        Me.Barchangezones.Name = "Barchangezones"
        Me.Barchangezones.Tag = CType(9, Short)
        '
        'barCreate
        '
        Me.barCreate.Caption = "Create Call"
        Me.barCreate.Id = 44
        Me.barCreate.LargeWidth = 70
        Me.barCreate.Name = "barCreate"
        Me.barCreate.Tag = CType(12, Short)
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "ConvertedFromBarManager"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barreg)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barCustomise)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barLogInUser)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarLogOut)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarAddUser)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barEditUser)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarChangeUG)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarsendToBreak)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barCancelbreak)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarChangeNots)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.Barchangezones)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarSendMessage)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barCreate)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barexit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Tools"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barAvDisplay)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BarLiveAverage)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Tag = "AlignRight"
        Me.RibbonPageGroup2.Text = "Average Call Times"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStatusZones)
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 790)
        Me.RibbonStatusBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1555, 28)
        '
        'TimCustomise
        '
        Me.TimCustomise.Interval = 120000
        '
        'UserView1
        '
        Me.UserView1.BackCompat = Nothing
        Me.UserView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UserView1.ColumnHeaderColour = System.Drawing.Color.Tomato
        Me.UserView1.Cust = Nothing
        Me.UserView1.CustType = NMApp.Client.CustomInfo.CustType.CustUser
        Me.UserView1.DeviceHelper = Nothing
        Me.UserView1.Disabled = False
        Me.UserView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserView1.Location = New System.Drawing.Point(0, 98)
        Me.UserView1.Logger = Nothing
        Me.UserView1.Margin = New System.Windows.Forms.Padding(4)
        Me.UserView1.Name = "UserView1"
        Me.UserView1.Size = New System.Drawing.Size(1555, 692)
        Me.UserView1.TabIndex = 9
        '
        'timAverage
        '
        '
        'frmCurrentUsers
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1555, 818)
        Me.Controls.Add(Me.UserView1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCurrentUsers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Current Users"
        CType(Me.RepositoryItemLiveAverageCtl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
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
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSendMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents UserView1 As NMControls.UserAvailableView
    Friend WithEvents timAverage As Timer
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barreg As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barexEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCreateCall As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents barAverage As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barLastMin As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarLinkContainerItem1 As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents barAvDisplay As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents BarLinkContainerItem2 As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents BarLiveAverage As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemLiveAverageCtl1 As NMControls.RepositoryItemLiveAverageCtl
    Friend WithEvents barLogInUser As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarLogOut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAddUser As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEditUser As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarChangeUG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarsendToBreak As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCancelbreak As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarChangeNots As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Barchangezones As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCreate As DevExpress.XtraBars.BarButtonItem
End Class
