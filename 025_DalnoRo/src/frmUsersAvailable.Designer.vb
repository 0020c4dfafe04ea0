<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsersavailable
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
        Me.NMUserBindingSource = New System.Windows.Forms.BindingSource()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController()
        Me.barLogin = New DevExpress.XtraBars.BarButtonItem()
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
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource()
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource()
        Me.UserView1 = New NMControls.UserAvailableView()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NMUserBindingSource
        '
        Me.NMUserBindingSource.DataSource = GetType(DAL.OBJ.NMUser)
        '
        'RibbonControl1
        '
        Me.RibbonControl1.Controller = Me.BarAndDockingController1
        Me.RibbonControl1.DrawGroupCaptions = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barLogin, Me.BarExit, Me.barLogout, Me.barBreak, Me.barSendMessage, Me.barCancelBreak, Me.barChangeUserGroups, Me.barSaveLayout, Me.barNotChange, Me.barZoneChange, Me.barUser, Me.BarUserEdit, Me.barCreateCall})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 14
        Me.RibbonControl1.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersInFormCaption = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1188, 77)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.LookAndFeel.SkinName = "Visual Studio 2013 Dark"
        Me.BarAndDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        Me.BarAndDockingController1.PropertiesBar.DefaultGlyphSize = New System.Drawing.Size(16, 16)
        Me.BarAndDockingController1.PropertiesBar.DefaultLargeGlyphSize = New System.Drawing.Size(32, 32)
        '
        'barLogin
        '
        Me.barLogin.Caption = "Login Attendant"
        Me.barLogin.Id = 1
        Me.barLogin.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.User_Next
        Me.barLogin.LargeWidth = 78
        Me.barLogin.Name = "barLogin"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Exit
        Me.BarExit.LargeWidth = 75
        Me.BarExit.Name = "BarExit"
        '
        'barLogout
        '
        Me.barLogout.Caption = "Log Attendant Out"
        Me.barLogout.Id = 3
        Me.barLogout.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Flag_Red
        Me.barLogout.LargeWidth = 80
        Me.barLogout.Name = "barLogout"
        '
        'barBreak
        '
        Me.barBreak.Caption = "Send To Break"
        Me.barBreak.Id = 4
        Me.barBreak.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Hourglass
        Me.barBreak.LargeWidth = 75
        Me.barBreak.Name = "barBreak"
        '
        'barSendMessage
        '
        Me.barSendMessage.Caption = "Send message to User"
        Me.barSendMessage.Id = 5
        Me.barSendMessage.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Mail_New
        Me.barSendMessage.LargeWidth = 80
        Me.barSendMessage.Name = "barSendMessage"
        '
        'barCancelBreak
        '
        Me.barCancelBreak.Caption = "Cancel Break"
        Me.barCancelBreak.Id = 6
        Me.barCancelBreak.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources.Delete_1
        Me.barCancelBreak.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Minus
        Me.barCancelBreak.LargeWidth = 75
        Me.barCancelBreak.Name = "barCancelBreak"
        '
        'barChangeUserGroups
        '
        Me.barChangeUserGroups.Caption = "Change User Groups"
        Me.barChangeUserGroups.Id = 7
        Me.barChangeUserGroups.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Users
        Me.barChangeUserGroups.LargeWidth = 75
        Me.barChangeUserGroups.Name = "barChangeUserGroups"
        '
        'barSaveLayout
        '
        Me.barSaveLayout.Caption = "Save Layout"
        Me.barSaveLayout.Id = 8
        Me.barSaveLayout.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources._32_Save
        Me.barSaveLayout.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Save
        Me.barSaveLayout.LargeWidth = 75
        Me.barSaveLayout.Name = "barSaveLayout"
        '
        'barNotChange
        '
        Me.barNotChange.Caption = "Change Notifications"
        Me.barNotChange.Id = 9
        Me.barNotChange.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Notebook_Blue
        Me.barNotChange.LargeWidth = 80
        Me.barNotChange.Name = "barNotChange"
        '
        'barZoneChange
        '
        Me.barZoneChange.Caption = "Change Zones"
        Me.barZoneChange.Id = 10
        Me.barZoneChange.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Gridlines_Both
        Me.barZoneChange.LargeWidth = 75
        Me.barZoneChange.Name = "barZoneChange"
        '
        'barUser
        '
        Me.barUser.Caption = "Add User"
        Me.barUser.Id = 11
        Me.barUser.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources.User_8
        Me.barUser.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.User_Blue_Add
        Me.barUser.LargeWidth = 75
        Me.barUser.Name = "barUser"
        '
        'BarUserEdit
        '
        Me.BarUserEdit.Caption = "Edit User"
        Me.BarUserEdit.Id = 12
        Me.BarUserEdit.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.User_Blue_Edit
        Me.BarUserEdit.LargeWidth = 75
        Me.BarUserEdit.Name = "BarUserEdit"
        '
        'barCreateCall
        '
        Me.barCreateCall.Caption = "Create Call"
        Me.barCreateCall.Id = 13
        Me.barCreateCall.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Contact_Add
        Me.barCreateCall.LargeWidth = 75
        Me.barCreateCall.Name = "barCreateCall"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2, Me.RibbonPageGroup4, Me.RibbonPageGroup3})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barLogin)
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
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'UserView1
        '
        Me.UserView1.BackCompat = Nothing
        Me.UserView1.ColumnHeaderColour = System.Drawing.Color.Tomato
        Me.UserView1.CustType = NMApp.Client.CustomInfo.CustType.SSS
        Me.UserView1.DeviceHelper = Nothing
        Me.UserView1.Disabled = False
        Me.UserView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserView1.Location = New System.Drawing.Point(0, 77)
        Me.UserView1.Logger = Nothing
        Me.UserView1.Margin = New System.Windows.Forms.Padding(4)
        Me.UserView1.Name = "UserView1"
        Me.UserView1.Size = New System.Drawing.Size(1188, 615)
        Me.UserView1.TabIndex = 10
        Me.UserView1.Visible = False
        '
        'frmUsersavailable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.DalnoRo.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1188, 692)
        Me.Controls.Add(Me.UserView1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmUsersavailable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Users"
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NMUserBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents barLogin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barLogout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents barBreak As DevExpress.XtraBars.BarButtonItem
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
    Friend WithEvents barCreateCall As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents UserView1 As NMControls.UserAvailableView
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
End Class
