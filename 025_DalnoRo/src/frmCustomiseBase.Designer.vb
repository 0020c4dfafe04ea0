<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomiseBase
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
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.AverageRI = New NMControls.RepositoryItemLiveAverageCtl()
        Me.RibbonControl1 = New AldaZa.RightAlignRibbonControl()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.barFilterzone = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStatusZones = New DevExpress.XtraBars.BarStaticItem()
        Me.barExcludeEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.barViewUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.barSetfont = New DevExpress.XtraBars.BarButtonItem()
        Me.barUserColumnHeadercolour = New DevExpress.XtraBars.BarButtonItem()
        Me.barMessageColumnheaderColour = New DevExpress.XtraBars.BarButtonItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.AverageBar = New DevExpress.XtraBars.BarEditItem()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.baravgtext = New DevExpress.XtraBars.BarStaticItem()
        Me.BaraverageText = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.barLastMinutes = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.barlastmins = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem4 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem5 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemColorEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.BarUserFont = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.CurrentMessageBindingSource = New System.Windows.Forms.BindingSource(Me.components)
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
        Me.UserView1 = New NMControls.UserAvailableView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.colIsCheckedIn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsAccepted = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.AverageRI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvcurrentMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AverageRI
        '
        Me.AverageRI.AllowFocused = False
        Me.AverageRI.Appearance.BackColor = System.Drawing.Color.Black
        Me.AverageRI.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AverageRI.Appearance.ForeColor = System.Drawing.Color.Tomato
        Me.AverageRI.Appearance.Options.UseBackColor = True
        Me.AverageRI.Appearance.Options.UseFont = True
        Me.AverageRI.Appearance.Options.UseForeColor = True
        Me.AverageRI.AutoHeight = False
        Me.AverageRI.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.AverageRI.DrawSplitCommentPerc = 0.55!
        LiveAverageFuncs1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        LiveAverageFuncs1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LiveAverageFuncs1.ForeColor = System.Drawing.Color.Tomato
        LiveAverageFuncs1.Parent = Me.AverageRI
        Me.AverageRI.LAF = LiveAverageFuncs1
        Me.AverageRI.MainTitle = "Average Call Times"
        Me.AverageRI.MainTitleFont = New System.Drawing.Font("Tahoma", 15.25!)
        Me.AverageRI.Margin = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.AverageRI.Name = "AverageRI"
        Me.AverageRI.Parent = Nothing
        Me.AverageRI.SubTextColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.AverageRI.SubTextFont = New System.Drawing.Font("Tahoma", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barFilterzone, Me.BarStatusZones, Me.barExcludeEvents, Me.barViewUsers, Me.barSetfont, Me.barUserColumnHeadercolour, Me.barMessageColumnheaderColour, Me.barSave, Me.barExit, Me.AverageBar, Me.BarEditItem2, Me.baravgtext, Me.BaraverageText, Me.barLastMinutes, Me.BarButtonItem1, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarStaticItem2, Me.barlastmins, Me.BarStaticItem4, Me.BarStaticItem5, Me.BarEditItem1, Me.BarUserFont})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 13
        Me.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.AverageRI, Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit2, Me.RepositoryItemColorEdit1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = CType(1, DevExpress.XtraBars.Ribbon.ShowPageHeadersMode)
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1463, 77)
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        Me.RibbonControl1.ToolTipController = Me.ToolTipController1
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.AppearancesRibbon.Item.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BarAndDockingController1.AppearancesRibbon.Item.Options.UseFont = True
        Me.BarAndDockingController1.LookAndFeel.SkinName = "Visual Studio 2013 Dark"
        Me.BarAndDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        Me.BarAndDockingController1.PropertiesBar.DefaultGlyphSize = New System.Drawing.Size(16, 16)
        Me.BarAndDockingController1.PropertiesBar.DefaultLargeGlyphSize = New System.Drawing.Size(32, 32)
        '
        'barFilterzone
        '
        Me.barFilterzone.Caption = "Filter By Zones"
        Me.barFilterzone.DropDownEnabled = False
        Me.barFilterzone.Id = 17
        Me.barFilterzone.ImageOptions.LargeImage = My.Resources.Resources.Filter1
        Me.barFilterzone.LargeWidth = 90
        Me.barFilterzone.Name = "barFilterzone"
        Me.barFilterzone.ShowItemShortcut = DevExpress.Utils.DefaultBoolean.[False]
        '
        'BarStatusZones
        '
        Me.BarStatusZones.Caption = "zones"
        Me.BarStatusZones.Id = 5
        Me.BarStatusZones.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarStatusZones.ItemAppearance.Normal.Options.UseFont = True
        Me.BarStatusZones.Name = "BarStatusZones"
        '
        'barExcludeEvents
        '
        Me.barExcludeEvents.Caption = "Exclude Events"
        Me.barExcludeEvents.Id = 18
        Me.barExcludeEvents.ImageOptions.LargeImage = My.Resources.Resources.Clipboard
        Me.barExcludeEvents.LargeWidth = 90
        Me.barExcludeEvents.Name = "barExcludeEvents"
        '
        'barViewUsers
        '
        Me.barViewUsers.Caption = "View Users"
        Me.barViewUsers.Id = 19
        Me.barViewUsers.ImageOptions.LargeImage = My.Resources.Resources.User_Red_Search
        Me.barViewUsers.LargeWidth = 90
        Me.barViewUsers.Name = "barViewUsers"
        '
        'barSetfont
        '
        Me.barSetfont.Caption = "Set Message View Font"
        Me.barSetfont.Id = 20
        Me.barSetfont.ImageOptions.Image = My.Resources.Resources.Font
        Me.barSetfont.ImageOptions.LargeImage = My.Resources.Resources.Font
        Me.barSetfont.LargeWidth = 90
        Me.barSetfont.Name = "barSetfont"
        '
        'barUserColumnHeadercolour
        '
        Me.barUserColumnHeadercolour.Caption = "Set User Column Header color"
        Me.barUserColumnHeadercolour.Id = 21
        Me.barUserColumnHeadercolour.ImageOptions.Image = My.Resources.Resources.Sound_Fade_Out
        Me.barUserColumnHeadercolour.ImageOptions.LargeImage = My.Resources.Resources.Sound_Fade_Out
        Me.barUserColumnHeadercolour.Name = "barUserColumnHeadercolour"
        '
        'barMessageColumnheaderColour
        '
        Me.barMessageColumnheaderColour.Caption = "Set Messge Column Header Colour"
        Me.barMessageColumnheaderColour.DropDownEnabled = False
        Me.barMessageColumnheaderColour.Id = 22
        Me.barMessageColumnheaderColour.ImageOptions.LargeImage = My.Resources.Resources.mm_Record
        Me.barMessageColumnheaderColour.Name = "barMessageColumnheaderColour"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.Id = 23
        Me.barSave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 90
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 24
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 90
        Me.barExit.Name = "barExit"
        '
        'AverageBar
        '
        Me.AverageBar.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.AverageBar.AutoFillWidthInMenu = DevExpress.Utils.DefaultBoolean.[False]
        Me.AverageBar.CaptionAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AverageBar.Edit = Me.AverageRI
        Me.AverageBar.EditHeight = 50
        Me.AverageBar.EditWidth = 330
        Me.AverageBar.Id = 25
        Me.AverageBar.Name = "AverageBar"
        '
        'BarEditItem2
        '
        Me.BarEditItem2.Edit = Nothing
        Me.BarEditItem2.Id = 27
        Me.BarEditItem2.Name = "BarEditItem2"
        '
        'baravgtext
        '
        Me.baravgtext.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[False]
        Me.baravgtext.Caption = "Average call times"
        Me.baravgtext.Id = 1
        Me.baravgtext.ItemAppearance.Hovered.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.baravgtext.ItemAppearance.Hovered.Options.UseForeColor = True
        Me.baravgtext.ItemAppearance.Normal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.baravgtext.ItemAppearance.Normal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.baravgtext.ItemAppearance.Normal.Options.UseFont = True
        Me.baravgtext.ItemAppearance.Normal.Options.UseForeColor = True
        Me.baravgtext.ItemAppearance.Normal.Options.UseTextOptions = True
        Me.baravgtext.Name = "baravgtext"
        '
        'BaraverageText
        '
        Me.BaraverageText.Edit = Me.RepositoryItemTextEdit1
        Me.BaraverageText.EditHeight = 40
        Me.BaraverageText.EditValue = "Average Call Times"
        Me.BaraverageText.EditWidth = 190
        Me.BaraverageText.Enabled = False
        Me.BaraverageText.Id = 2
        Me.BaraverageText.Name = "BaraverageText"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.Appearance.Font = New System.Drawing.Font("Tahoma", 15.25!)
        Me.RepositoryItemTextEdit1.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RepositoryItemTextEdit1.Appearance.Options.UseFont = True
        Me.RepositoryItemTextEdit1.Appearance.Options.UseForeColor = True
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'barLastMinutes
        '
        Me.barLastMinutes.Edit = Me.RepositoryItemTextEdit2
        Me.barLastMinutes.EditValue = "Last 30 Minutes"
        Me.barLastMinutes.EditWidth = 90
        Me.barLastMinutes.Enabled = False
        Me.barLastMinutes.Id = 3
        Me.barLastMinutes.ItemAppearance.Disabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.barLastMinutes.ItemAppearance.Disabled.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.barLastMinutes.ItemAppearance.Disabled.Options.UseFont = True
        Me.barLastMinutes.ItemAppearance.Disabled.Options.UseForeColor = True
        Me.barLastMinutes.ItemAppearance.Hovered.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.barLastMinutes.ItemAppearance.Hovered.Options.UseForeColor = True
        Me.barLastMinutes.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.barLastMinutes.ItemAppearance.Normal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.barLastMinutes.ItemAppearance.Normal.Options.UseFont = True
        Me.barLastMinutes.ItemAppearance.Normal.Options.UseForeColor = True
        Me.barLastMinutes.ItemAppearance.Pressed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.barLastMinutes.ItemAppearance.Pressed.Options.UseForeColor = True
        Me.barLastMinutes.Name = "barLastMinutes"
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RepositoryItemTextEdit2.Appearance.Options.UseForeColor = True
        Me.RepositoryItemTextEdit2.AppearanceDisabled.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RepositoryItemTextEdit2.AppearanceDisabled.Options.UseForeColor = True
        Me.RepositoryItemTextEdit2.AppearanceFocused.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RepositoryItemTextEdit2.AppearanceFocused.Options.UseForeColor = True
        Me.RepositoryItemTextEdit2.AppearanceReadOnly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RepositoryItemTextEdit2.AppearanceReadOnly.Options.UseForeColor = True
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Average"
        Me.BarButtonItem1.Id = 4
        Me.BarButtonItem1.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarButtonItem1.ItemAppearance.Normal.Options.UseFont = True
        Me.BarButtonItem1.ItemInMenuAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.BarButtonItem1.ItemInMenuAppearance.Normal.Options.UseFont = True
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "BarButtonItem2"
        Me.BarButtonItem2.Id = 5
        Me.BarButtonItem2.LargeWidth = 100
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "BarButtonItem3"
        Me.BarButtonItem3.Id = 6
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.AllowRightClickInMenu = False
        Me.BarStaticItem2.Caption = "Average Call Times"
        Me.BarStaticItem2.Description = " "
        Me.BarStaticItem2.Enabled = False
        Me.BarStaticItem2.Hint = " "
        Me.BarStaticItem2.Id = 7
        Me.BarStaticItem2.ItemAppearance.Disabled.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.BarStaticItem2.ItemAppearance.Disabled.ForeColor = System.Drawing.Color.Tomato
        Me.BarStaticItem2.ItemAppearance.Disabled.Options.UseFont = True
        Me.BarStaticItem2.ItemAppearance.Disabled.Options.UseForeColor = True
        Me.BarStaticItem2.ItemAppearance.Hovered.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.BarStaticItem2.ItemAppearance.Hovered.ForeColor = System.Drawing.Color.Tomato
        Me.BarStaticItem2.ItemAppearance.Hovered.Options.UseFont = True
        Me.BarStaticItem2.ItemAppearance.Hovered.Options.UseForeColor = True
        Me.BarStaticItem2.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.BarStaticItem2.ItemAppearance.Normal.ForeColor = System.Drawing.Color.Tomato
        Me.BarStaticItem2.ItemAppearance.Normal.Options.UseFont = True
        Me.BarStaticItem2.ItemAppearance.Normal.Options.UseForeColor = True
        Me.BarStaticItem2.ItemAppearance.Pressed.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.BarStaticItem2.ItemAppearance.Pressed.ForeColor = System.Drawing.Color.Tomato
        Me.BarStaticItem2.ItemAppearance.Pressed.Options.UseFont = True
        Me.BarStaticItem2.ItemAppearance.Pressed.Options.UseForeColor = True
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem2.ShowItemShortcut = DevExpress.Utils.DefaultBoolean.[False]
        '
        'barlastmins
        '
        Me.barlastmins.AllowRightClickInMenu = False
        Me.barlastmins.Caption = "Last 30 Minutes"
        Me.barlastmins.Description = " "
        Me.barlastmins.Enabled = False
        Me.barlastmins.Hint = "  "
        Me.barlastmins.Id = 8
        Me.barlastmins.ItemAppearance.Disabled.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.barlastmins.ItemAppearance.Disabled.ForeColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.barlastmins.ItemAppearance.Disabled.Options.UseFont = True
        Me.barlastmins.ItemAppearance.Disabled.Options.UseForeColor = True
        Me.barlastmins.ItemAppearance.Hovered.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.barlastmins.ItemAppearance.Hovered.ForeColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.barlastmins.ItemAppearance.Hovered.Options.UseFont = True
        Me.barlastmins.ItemAppearance.Hovered.Options.UseForeColor = True
        Me.barlastmins.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.barlastmins.ItemAppearance.Normal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.barlastmins.ItemAppearance.Normal.Options.UseFont = True
        Me.barlastmins.ItemAppearance.Normal.Options.UseForeColor = True
        Me.barlastmins.ItemAppearance.Pressed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.barlastmins.ItemAppearance.Pressed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.barlastmins.ItemAppearance.Pressed.Options.UseFont = True
        Me.barlastmins.ItemAppearance.Pressed.Options.UseForeColor = True
        Me.barlastmins.Name = "barlastmins"
        Me.barlastmins.ShortcutKeyDisplayString = "gfgfhgfggggg"
        Me.barlastmins.ShowItemShortcut = DevExpress.Utils.DefaultBoolean.[True]
        '
        'BarStaticItem4
        '
        Me.BarStaticItem4.Caption = "dfdsddsds"
        Me.BarStaticItem4.Id = 9
        Me.BarStaticItem4.Name = "BarStaticItem4"
        '
        'BarStaticItem5
        '
        Me.BarStaticItem5.Caption = "fdsddds"
        Me.BarStaticItem5.Id = 10
        Me.BarStaticItem5.Name = "BarStaticItem5"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "Set User ColumnHeader Colour"
        Me.BarEditItem1.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.BarEditItem1.Edit = Me.RepositoryItemColorEdit1
        Me.BarEditItem1.Id = 11
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemColorEdit1
        '
        Me.RepositoryItemColorEdit1.AutoHeight = False
        Me.RepositoryItemColorEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(-5, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemColorEdit1.Name = "RepositoryItemColorEdit1"
        '
        'BarUserFont
        '
        Me.BarUserFont.Caption = "Set User View Font"
        Me.BarUserFont.Id = 12
        Me.BarUserFont.ImageOptions.LargeImage = My.Resources.Resources.Highlighter
        Me.BarUserFont.LargeWidth = 80
        Me.BarUserFont.Name = "BarUserFont"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2, Me.RibbonPageGroup3})
        Me.RibbonPage1.Name = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barFilterzone)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExcludeEvents)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barViewUsers)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSetfont)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarUserFont)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barUserColumnHeadercolour)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barMessageColumnheaderColour)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit, True)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.AverageBar)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Tag = "AlignRight"
        Me.RibbonPageGroup2.Text = "Average Call times"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "RibbonPageGroup3"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStatusZones)
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 870)
        Me.RibbonStatusBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1463, 28)
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.CurrentMessageBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.RelationName = "Level1"
        Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControl1.Location = New System.Drawing.Point(0, 77)
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.gvcurrentMessage
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1463, 344)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvcurrentMessage})
        '
        'CurrentMessageBindingSource
        '
        Me.CurrentMessageBindingSource.DataSource = GetType(DAL.OBJ.CurrentMessage)
        '
        'gvcurrentMessage
        '
        Me.gvcurrentMessage.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.gvcurrentMessage.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvcurrentMessage.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.gvcurrentMessage.Appearance.Row.Options.UseFont = True
        Me.gvcurrentMessage.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colEscalationLevel, Me.colZoneName, Me.colSequenceName, Me.colMachine_ID, Me.colNotifyEventName, Me.colAttendantName, Me.colCustomerTime, Me.colDispatchTime, Me.colMemberGroupName, Me.colMemberName, Me.colMemberid, Me.colProductName, Me.colDeviceName, Me.colCustom1, Me.colCustom2, Me.colCustom3, Me.colDPR, Me.colPriorityLevel, Me.colIsCheckedIn, Me.colIsAccepted})
        Me.gvcurrentMessage.GridControl = Me.GridControl1
        Me.gvcurrentMessage.Name = "gvcurrentMessage"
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
        'UserView1
        '
        Me.UserView1.BackCompat = Nothing
        Me.UserView1.ColumnHeaderColour = System.Drawing.Color.Tomato
        Me.UserView1.CustType = NMApp.Client.CustomInfo.CustType.GUIBase
        Me.UserView1.DeviceHelper = Nothing
        Me.UserView1.Disabled = False
        Me.UserView1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UserView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserView1.Location = New System.Drawing.Point(0, 424)
        Me.UserView1.Logger = Nothing
        Me.UserView1.Margin = New System.Windows.Forms.Padding(4)
        Me.UserView1.Name = "UserView1"
        Me.UserView1.Size = New System.Drawing.Size(1463, 446)
        Me.UserView1.TabIndex = 10
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 421)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1463, 3)
        Me.Splitter1.TabIndex = 11
        Me.Splitter1.TabStop = False
        '
        'colIsCheckedIn
        '
        Me.colIsCheckedIn.Caption = "Checked-In"
        Me.colIsCheckedIn.FieldName = "IsCheckedIn"
        Me.colIsCheckedIn.Name = "colIsCheckedIn"
        Me.colIsCheckedIn.Visible = True
        Me.colIsCheckedIn.VisibleIndex = 17
        '
        'colIsAccepted
        '
        Me.colIsAccepted.Caption = "Accepted"
        Me.colIsAccepted.FieldName = "IsAccepted"
        Me.colIsAccepted.Name = "colIsAccepted"
        Me.colIsAccepted.Visible = True
        Me.colIsAccepted.VisibleIndex = 18
        '
        'frmCustomiseBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1463, 898)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.UserView1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IsMdiContainer = True
        Me.Name = "frmCustomiseBase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.AverageRI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvcurrentMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RibbonControl1 As AldaZa.RightAlignRibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barFilterzone As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExcludeEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSetfont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvcurrentMessage As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colEscalationLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSequenceName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMachine_ID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotifyEventName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAttendantName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDispatchTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberid As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDeviceName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDPR As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPriorityLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UserView1 As NMControls.UserAvailableView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents barUserColumnHeadercolour As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMessageColumnheaderColour As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents AverageBar As DevExpress.XtraBars.BarEditItem
    Friend WithEvents AverageRI As NMControls.RepositoryItemLiveAverageCtl
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents baravgtext As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BaraverageText As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents barLastMinutes As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barlastmins As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem4 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem5 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemColorEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemColorEdit
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents BarStatusZones As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents CurrentMessageBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarUserFont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colIsCheckedIn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsAccepted As DevExpress.XtraGrid.Columns.GridColumn
End Class
