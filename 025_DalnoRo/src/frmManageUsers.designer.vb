<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManageUsers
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManageUsers))
        Me.gcUsers = New DevExpress.XtraGrid.GridControl()
        Me.NMUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNMUserName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserGroups = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFullName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLoginStatusString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colServiceDeviceNames = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBreakStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.BarSetup = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barLogout = New DevExpress.XtraBars.BarButtonItem()
        Me.barBreak = New DevExpress.XtraBars.BarButtonItem()
        Me.barSendMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barCancelBreak = New DevExpress.XtraBars.BarButtonItem()
        Me.barChangeUserGroups = New DevExpress.XtraBars.BarButtonItem()
        Me.barSaveLayout = New DevExpress.XtraBars.BarButtonItem()
        Me.barNotChange = New DevExpress.XtraBars.BarButtonItem()
        Me.barZoneChange = New DevExpress.XtraBars.BarButtonItem()
        Me.barUser = New DevExpress.XtraBars.BarButtonItem()
        Me.BarUserEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.barCreateCall = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.gczone = New DevExpress.XtraGrid.GridControl()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvZones = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colZoneName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcnot = New DevExpress.XtraGrid.GridControl()
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvNotifyEvents = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNotName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.pnlRight = New System.Windows.Forms.Panel()
        CType(Me.gcUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gczone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvZones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcnot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNotifyEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'gcUsers
        '
        Me.gcUsers.DataSource = Me.NMUserBindingSource
        Me.gcUsers.Dock = System.Windows.Forms.DockStyle.Left
        Me.gcUsers.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gcUsers.Location = New System.Drawing.Point(0, 109)
        Me.gcUsers.MainView = Me.GridView1
        Me.gcUsers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gcUsers.Name = "gcUsers"
        Me.gcUsers.Size = New System.Drawing.Size(906, 583)
        Me.gcUsers.TabIndex = 0
        Me.gcUsers.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'NMUserBindingSource
        '
        Me.NMUserBindingSource.DataSource = GetType(DAL.OBJ.NMUser)
        '
        'GridView1
        '
        Me.GridView1.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView1.Appearance.Row.Options.UseFont = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNMUserName, Me.colUserGroups, Me.colFullName, Me.colLoginStatusString, Me.colServiceDeviceNames, Me.colBreakStatus})
        Me.GridView1.GridControl = Me.gcUsers
        Me.GridView1.Name = "GridView1"
        '
        'colNMUserName
        '
        Me.colNMUserName.Caption = "Attendant ID"
        Me.colNMUserName.FieldName = "NMUserName"
        Me.colNMUserName.Name = "colNMUserName"
        Me.colNMUserName.OptionsColumn.AllowEdit = False
        Me.colNMUserName.OptionsColumn.AllowFocus = False
        Me.colNMUserName.Visible = True
        Me.colNMUserName.VisibleIndex = 0
        Me.colNMUserName.Width = 151
        '
        'colUserGroups
        '
        Me.colUserGroups.FieldName = "UserGroups"
        Me.colUserGroups.Name = "colUserGroups"
        Me.colUserGroups.OptionsColumn.ReadOnly = True
        Me.colUserGroups.Visible = True
        Me.colUserGroups.VisibleIndex = 1
        Me.colUserGroups.Width = 248
        '
        'colFullName
        '
        Me.colFullName.FieldName = "FullName"
        Me.colFullName.Name = "colFullName"
        Me.colFullName.OptionsColumn.AllowEdit = False
        Me.colFullName.OptionsColumn.AllowFocus = False
        Me.colFullName.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colFullName.OptionsColumn.ReadOnly = True
        Me.colFullName.Visible = True
        Me.colFullName.VisibleIndex = 2
        Me.colFullName.Width = 132
        '
        'colLoginStatusString
        '
        Me.colLoginStatusString.Caption = "Log In Status"
        Me.colLoginStatusString.FieldName = "LoginStatusString"
        Me.colLoginStatusString.Name = "colLoginStatusString"
        Me.colLoginStatusString.OptionsColumn.ReadOnly = True
        Me.colLoginStatusString.Visible = True
        Me.colLoginStatusString.VisibleIndex = 3
        Me.colLoginStatusString.Width = 119
        '
        'colServiceDeviceNames
        '
        Me.colServiceDeviceNames.Caption = "Service Devices"
        Me.colServiceDeviceNames.FieldName = "ServiceDeviceNames"
        Me.colServiceDeviceNames.Name = "colServiceDeviceNames"
        Me.colServiceDeviceNames.Visible = True
        Me.colServiceDeviceNames.VisibleIndex = 4
        Me.colServiceDeviceNames.Width = 125
        '
        'colBreakStatus
        '
        Me.colBreakStatus.FieldName = "BreakStatus"
        Me.colBreakStatus.Name = "colBreakStatus"
        Me.colBreakStatus.OptionsColumn.ReadOnly = True
        Me.colBreakStatus.Visible = True
        Me.colBreakStatus.VisibleIndex = 5
        Me.colBreakStatus.Width = 144
        '
        'RibbonControl1
        '
        Me.RibbonControl1.DrawGroupCaptions = DevExpress.Utils.DefaultBoolean.[False]
        '
        '
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.RibbonControl1.SearchEditItem, Me.BarSetup, Me.BarExit, Me.barLogout, Me.barBreak, Me.barSendMessage, Me.barCancelBreak, Me.barChangeUserGroups, Me.barSaveLayout, Me.barNotChange, Me.barZoneChange, Me.barUser, Me.BarUserEdit, Me.barCreateCall})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 14
        Me.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.OptionsPageCategories.ShowCaptions = False
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersInFormCaption = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1188, 109)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'BarSetup
        '
        Me.BarSetup.Caption = "Login Attendant"
        Me.BarSetup.Id = 1
        Me.BarSetup.ImageOptions.LargeImage = CType(resources.GetObject("BarSetup.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarSetup.LargeWidth = 78
        Me.BarSetup.Name = "BarSetup"
        Me.BarSetup.Tag = CType(1, Short)
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.BarExit.LargeWidth = 75
        Me.BarExit.Name = "BarExit"
        '
        'barLogout
        '
        Me.barLogout.Caption = "Log Attendant Out"
        Me.barLogout.Id = 3
        Me.barLogout.ImageOptions.LargeImage = My.Resources.Resources._32_Flag_Red
        Me.barLogout.LargeWidth = 80
        Me.barLogout.Name = "barLogout"
        Me.barLogout.Tag = CType(2, Short)
        '
        'barBreak
        '
        Me.barBreak.Caption = "Send To Break"
        Me.barBreak.Id = 4
        Me.barBreak.ImageOptions.LargeImage = My.Resources.Resources.Hourglass
        Me.barBreak.LargeWidth = 75
        Me.barBreak.Name = "barBreak"
        Me.barBreak.Tag = CType(6, Short)
        '
        'barSendMessage
        '
        Me.barSendMessage.Caption = "Send message to User"
        Me.barSendMessage.Id = 5
        Me.barSendMessage.ImageOptions.LargeImage = My.Resources.Resources.Mail_New
        Me.barSendMessage.LargeWidth = 80
        Me.barSendMessage.Name = "barSendMessage"
        Me.barSendMessage.Tag = CType(10, Short)
        '
        'barCancelBreak
        '
        Me.barCancelBreak.Caption = "Cancel Break"
        Me.barCancelBreak.Id = 6
        Me.barCancelBreak.ImageOptions.Image = My.Resources.Resources.Delete_1
        Me.barCancelBreak.ImageOptions.LargeImage = My.Resources.Resources.Minus
        Me.barCancelBreak.LargeWidth = 75
        Me.barCancelBreak.Name = "barCancelBreak"
        Me.barCancelBreak.Tag = CType(7, Short)
        '
        'barChangeUserGroups
        '
        Me.barChangeUserGroups.Caption = "Change User Groups"
        Me.barChangeUserGroups.Id = 7
        Me.barChangeUserGroups.ImageOptions.LargeImage = My.Resources.Resources._32_Users
        Me.barChangeUserGroups.LargeWidth = 75
        Me.barChangeUserGroups.Name = "barChangeUserGroups"
        Me.barChangeUserGroups.Tag = CType(5, Short)
        '
        'barSaveLayout
        '
        Me.barSaveLayout.Caption = "Save Layout"
        Me.barSaveLayout.Id = 8
        Me.barSaveLayout.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barSaveLayout.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSaveLayout.LargeWidth = 75
        Me.barSaveLayout.Name = "barSaveLayout"
        '
        'barNotChange
        '
        Me.barNotChange.Caption = "Change Notifications"
        Me.barNotChange.Id = 9
        Me.barNotChange.ImageOptions.LargeImage = My.Resources.Resources.Notebook_Blue
        Me.barNotChange.LargeWidth = 80
        Me.barNotChange.Name = "barNotChange"
        Me.barNotChange.Tag = CType(8, Short)
        '
        'barZoneChange
        '
        Me.barZoneChange.Caption = "Change Zones"
        Me.barZoneChange.Id = 10
        Me.barZoneChange.ImageOptions.LargeImage = My.Resources.Resources.Home
        Me.barZoneChange.LargeWidth = 75
        Me.barZoneChange.Name = "barZoneChange"
        Me.barZoneChange.Tag = CType(9, Short)
        '
        'barUser
        '
        Me.barUser.Caption = "Add User"
        Me.barUser.Id = 11
        Me.barUser.ImageOptions.Image = My.Resources.Resources.User_8
        Me.barUser.ImageOptions.LargeImage = My.Resources.Resources.User_Blue_Add
        Me.barUser.LargeWidth = 75
        Me.barUser.Name = "barUser"
        Me.barUser.Tag = CType(3, Short)
        '
        'BarUserEdit
        '
        Me.BarUserEdit.Caption = "Edit User"
        Me.BarUserEdit.Id = 12
        Me.BarUserEdit.ImageOptions.LargeImage = My.Resources.Resources.User_Blue_Edit
        Me.BarUserEdit.LargeWidth = 75
        Me.BarUserEdit.Name = "BarUserEdit"
        Me.BarUserEdit.Tag = CType(4, Short)
        '
        'barCreateCall
        '
        Me.barCreateCall.Caption = "Create Call"
        Me.barCreateCall.Id = 13
        Me.barCreateCall.ImageOptions.LargeImage = My.Resources.Resources.Contact_Add
        Me.barCreateCall.LargeWidth = 75
        Me.barCreateCall.Name = "barCreateCall"
        Me.barCreateCall.Tag = "12"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2, Me.RibbonPageGroup4, Me.RibbonPageGroup3})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarSetup)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barLogout)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Log In Out"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barUser)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BarUserEdit)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barChangeUserGroups)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barBreak)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barCancelBreak)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barNotChange)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.barZoneChange)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "Update User"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.barSendMessage)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.barCreateCall)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.Text = "Utlity"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.barSaveLayout)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BarExit)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "Save and Exit"
        '
        'gczone
        '
        Me.gczone.DataSource = Me.ZoneBindingSource
        Me.gczone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gczone.Location = New System.Drawing.Point(0, 277)
        Me.gczone.MainView = Me.gvZones
        Me.gczone.MenuManager = Me.RibbonControl1
        Me.gczone.Name = "gczone"
        Me.gczone.Size = New System.Drawing.Size(231, 302)
        Me.gczone.TabIndex = 2
        Me.gczone.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvZones})
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'gvZones
        '
        Me.gvZones.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colZoneName})
        Me.gvZones.GridControl = Me.gczone
        Me.gvZones.Name = "gvZones"
        Me.gvZones.OptionsSelection.UseIndicatorForSelection = False
        Me.gvZones.OptionsView.ShowDetailButtons = False
        Me.gvZones.OptionsView.ShowGroupPanel = False
        Me.gvZones.OptionsView.ShowIndicator = False
        '
        'colZoneName
        '
        Me.colZoneName.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colZoneName.AppearanceCell.Options.UseFont = True
        Me.colZoneName.FieldName = "ZoneName"
        Me.colZoneName.Name = "colZoneName"
        Me.colZoneName.Visible = True
        Me.colZoneName.VisibleIndex = 0
        '
        'gcnot
        '
        Me.gcnot.DataSource = Me.NotifyEventBindingSource
        Me.gcnot.Dock = System.Windows.Forms.DockStyle.Top
        Me.gcnot.Location = New System.Drawing.Point(0, 0)
        Me.gcnot.MainView = Me.gvNotifyEvents
        Me.gcnot.MenuManager = Me.RibbonControl1
        Me.gcnot.Name = "gcnot"
        Me.gcnot.Size = New System.Drawing.Size(231, 277)
        Me.gcnot.TabIndex = 3
        Me.gcnot.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNotifyEvents})
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'gvNotifyEvents
        '
        Me.gvNotifyEvents.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNotName})
        Me.gvNotifyEvents.GridControl = Me.gcnot
        Me.gvNotifyEvents.Name = "gvNotifyEvents"
        Me.gvNotifyEvents.OptionsView.ShowGroupPanel = False
        Me.gvNotifyEvents.OptionsView.ShowIndicator = False
        '
        'colNotName
        '
        Me.colNotName.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colNotName.AppearanceCell.Options.UseFont = True
        Me.colNotName.Caption = "Notifications"
        Me.colNotName.FieldName = "NotName"
        Me.colNotName.Name = "colNotName"
        Me.colNotName.Visible = True
        Me.colNotName.VisibleIndex = 0
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.Transparent
        Me.pnlRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRight.Controls.Add(Me.gczone)
        Me.pnlRight.Controls.Add(Me.gcnot)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(953, 109)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(235, 583)
        Me.pnlRight.TabIndex = 5
        '
        'frmManageUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1188, 692)
        Me.Controls.Add(Me.gcUsers)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.RibbonControl1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmManageUsers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Users"
        CType(Me.gcUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gczone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcnot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNotifyEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gcUsers As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NMUserBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents colNMUserName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFullName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents BarSetup As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barLogout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents colLoginStatusString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gczone As DevExpress.XtraGrid.GridControl
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents gvZones As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcnot As DevExpress.XtraGrid.GridControl
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents gvNotifyEvents As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colNotName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents barBreak As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colBreakStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUserGroups As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barSendMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCancelBreak As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barChangeUserGroups As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSaveLayout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barNotChange As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barZoneChange As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barUser As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarUserEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colServiceDeviceNames As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barCreateCall As DevExpress.XtraBars.BarButtonItem
End Class
