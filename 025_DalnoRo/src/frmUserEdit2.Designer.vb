<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserEdit2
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
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barLoginforAccess = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.NMUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.AccessLevelStringLabel1 = New System.Windows.Forms.Label()
        Me.PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NMUserNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LastNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.FirstNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.OtherNamesTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.EmailTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MobilePhoneTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.checkUserGroups = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.UserGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SupervisorALevelLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.AdminALevelLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.AccessLevelLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.HandlesNotificationsCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.CannotLogOutCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ccbeComplinceTypes = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForFirstName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForOtherNames = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEmail = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMobilePhone = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNMUserName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLastName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemforAccesslevelString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAdminALevel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSupervisorALevel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUserGroupPKs = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForUserGroups = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAccessLevel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForHandlesNotifications = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCannotLogOut = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForComplianceTypes = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMUserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OtherNamesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MobilePhoneTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.checkUserGroups.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupervisorALevelLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdminALevelLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccessLevelLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HandlesNotificationsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CannotLogOutCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ccbeComplinceTypes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForOtherNames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMobilePhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNMUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemforAccesslevelString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAdminALevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSupervisorALevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserGroupPKs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForUserGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAccessLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHandlesNotifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCannotLogOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForComplianceTypes, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barSave, Me.barExit, Me.barLoginforAccess})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 4
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.OptionsPageCategories.ShowCaptions = False
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(886, 109)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 1
        Me.barSave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 100
        Me.barSave.Name = "barSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 2
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 100
        Me.barExit.Name = "barExit"
        '
        'barLoginforAccess
        '
        Me.barLoginforAccess.Caption = "Login for Access Rights"
        Me.barLoginforAccess.Id = 3
        Me.barLoginforAccess.ImageOptions.Image = My.Resources.Resources.Manager
        Me.barLoginforAccess.ImageOptions.LargeImage = My.Resources.Resources.Manager
        Me.barLoginforAccess.Name = "barLoginforAccess"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barLoginforAccess)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Tools"
        '
        'NMUserBindingSource
        '
        Me.NMUserBindingSource.DataSource = GetType(DAL.OBJ.NMUser)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.LabelControl1)
        Me.DataLayoutControl1.Controls.Add(Me.AccessLevelStringLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.PasswordTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NMUserNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LastNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FirstNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.OtherNamesTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EmailTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MobilePhoneTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.checkUserGroups)
        Me.DataLayoutControl1.Controls.Add(Me.SupervisorALevelLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AdminALevelLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AccessLevelLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.HandlesNotificationsCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CannotLogOutCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ccbeComplinceTypes)
        Me.DataLayoutControl1.DataSource = Me.NMUserBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(69, 125)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(712, 506)
        Me.DataLayoutControl1.TabIndex = 5
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'LabelControl1
        '
        Me.LabelControl1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NMUserBindingSource, "UserGroups", True))
        Me.LabelControl1.Location = New System.Drawing.Point(118, 380)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl1.StyleController = Me.DataLayoutControl1
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "LabelControl1"
        '
        'AccessLevelStringLabel1
        '
        Me.AccessLevelStringLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AccessLevelStringLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NMUserBindingSource, "AccessLevelString", True))
        Me.AccessLevelStringLabel1.Location = New System.Drawing.Point(454, 300)
        Me.AccessLevelStringLabel1.Name = "AccessLevelStringLabel1"
        Me.AccessLevelStringLabel1.Size = New System.Drawing.Size(34, 20)
        Me.AccessLevelStringLabel1.TabIndex = 7
        Me.AccessLevelStringLabel1.Text = "Label1"
        Me.AccessLevelStringLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PasswordTextEdit
        '
        Me.PasswordTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "Password", True))
        Me.PasswordTextEdit.Location = New System.Drawing.Point(118, 260)
        Me.PasswordTextEdit.MenuManager = Me.RibbonControl1
        Me.PasswordTextEdit.Name = "PasswordTextEdit"
        Me.PasswordTextEdit.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextEdit.Size = New System.Drawing.Size(574, 20)
        Me.PasswordTextEdit.StyleController = Me.DataLayoutControl1
        Me.PasswordTextEdit.TabIndex = 5
        '
        'NMUserNameTextEdit
        '
        Me.NMUserNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "NMUserName", True))
        Me.NMUserNameTextEdit.Location = New System.Drawing.Point(118, 20)
        Me.NMUserNameTextEdit.MenuManager = Me.RibbonControl1
        Me.NMUserNameTextEdit.Name = "NMUserNameTextEdit"
        Me.NMUserNameTextEdit.Properties.NullValuePrompt = "Please enter a  User Id"
        Me.NMUserNameTextEdit.Size = New System.Drawing.Size(574, 20)
        Me.NMUserNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NMUserNameTextEdit.TabIndex = 6
        '
        'LastNameTextEdit
        '
        Me.LastNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "LastName", True))
        Me.LastNameTextEdit.Location = New System.Drawing.Point(118, 140)
        Me.LastNameTextEdit.MenuManager = Me.RibbonControl1
        Me.LastNameTextEdit.Name = "LastNameTextEdit"
        Me.LastNameTextEdit.Properties.NullValuePrompt = "Please enter a Last Name"
        Me.LastNameTextEdit.Size = New System.Drawing.Size(574, 20)
        Me.LastNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.LastNameTextEdit.TabIndex = 7
        '
        'FirstNameTextEdit
        '
        Me.FirstNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "FirstName", True))
        Me.FirstNameTextEdit.Location = New System.Drawing.Point(118, 60)
        Me.FirstNameTextEdit.MenuManager = Me.RibbonControl1
        Me.FirstNameTextEdit.Name = "FirstNameTextEdit"
        Me.FirstNameTextEdit.Size = New System.Drawing.Size(574, 20)
        Me.FirstNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.FirstNameTextEdit.TabIndex = 8
        '
        'OtherNamesTextEdit
        '
        Me.OtherNamesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "OtherNames", True))
        Me.OtherNamesTextEdit.Location = New System.Drawing.Point(118, 100)
        Me.OtherNamesTextEdit.MenuManager = Me.RibbonControl1
        Me.OtherNamesTextEdit.Name = "OtherNamesTextEdit"
        Me.OtherNamesTextEdit.Size = New System.Drawing.Size(574, 20)
        Me.OtherNamesTextEdit.StyleController = Me.DataLayoutControl1
        Me.OtherNamesTextEdit.TabIndex = 9
        '
        'EmailTextEdit
        '
        Me.EmailTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "Email", True))
        Me.EmailTextEdit.Location = New System.Drawing.Point(118, 180)
        Me.EmailTextEdit.MenuManager = Me.RibbonControl1
        Me.EmailTextEdit.Name = "EmailTextEdit"
        Me.EmailTextEdit.Size = New System.Drawing.Size(574, 20)
        Me.EmailTextEdit.StyleController = Me.DataLayoutControl1
        Me.EmailTextEdit.TabIndex = 10
        '
        'MobilePhoneTextEdit
        '
        Me.MobilePhoneTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "MobilePhone", True))
        Me.MobilePhoneTextEdit.Location = New System.Drawing.Point(118, 220)
        Me.MobilePhoneTextEdit.MenuManager = Me.RibbonControl1
        Me.MobilePhoneTextEdit.Name = "MobilePhoneTextEdit"
        Me.MobilePhoneTextEdit.Size = New System.Drawing.Size(574, 20)
        Me.MobilePhoneTextEdit.StyleController = Me.DataLayoutControl1
        Me.MobilePhoneTextEdit.TabIndex = 11
        '
        'checkUserGroups
        '
        Me.checkUserGroups.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "UserGroupPKs", True))
        Me.checkUserGroups.Location = New System.Drawing.Point(118, 340)
        Me.checkUserGroups.MenuManager = Me.RibbonControl1
        Me.checkUserGroups.Name = "checkUserGroups"
        Me.checkUserGroups.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.checkUserGroups.Properties.DataSource = Me.UserGroupBindingSource
        Me.checkUserGroups.Properties.DisplayMember = "GroupName"
        Me.checkUserGroups.Properties.ValueMember = "PrimaryKey"
        Me.checkUserGroups.Size = New System.Drawing.Size(574, 20)
        Me.checkUserGroups.StyleController = Me.DataLayoutControl1
        Me.checkUserGroups.TabIndex = 12
        '
        'UserGroupBindingSource
        '
        Me.UserGroupBindingSource.DataSource = GetType(DAL.OBJ.UserGroup)
        '
        'SupervisorALevelLookUpEdit
        '
        Me.SupervisorALevelLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "SupervisorALevel", True))
        Me.SupervisorALevelLookUpEdit.Location = New System.Drawing.Point(606, 300)
        Me.SupervisorALevelLookUpEdit.MenuManager = Me.RibbonControl1
        Me.SupervisorALevelLookUpEdit.Name = "SupervisorALevelLookUpEdit"
        Me.SupervisorALevelLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.SupervisorALevelLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.SupervisorALevelLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SupervisorALevelLookUpEdit.Properties.NullText = ""
        Me.SupervisorALevelLookUpEdit.Properties.PopupSizeable = False
        Me.SupervisorALevelLookUpEdit.Size = New System.Drawing.Size(86, 20)
        Me.SupervisorALevelLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.SupervisorALevelLookUpEdit.TabIndex = 13
        '
        'AdminALevelLookUpEdit
        '
        Me.AdminALevelLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "AdminALevel", True))
        Me.AdminALevelLookUpEdit.Location = New System.Drawing.Point(286, 300)
        Me.AdminALevelLookUpEdit.MenuManager = Me.RibbonControl1
        Me.AdminALevelLookUpEdit.Name = "AdminALevelLookUpEdit"
        Me.AdminALevelLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.AdminALevelLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AdminALevelLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AdminALevelLookUpEdit.Properties.NullText = ""
        Me.AdminALevelLookUpEdit.Properties.PopupSizeable = False
        Me.AdminALevelLookUpEdit.Size = New System.Drawing.Size(50, 20)
        Me.AdminALevelLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.AdminALevelLookUpEdit.TabIndex = 14
        '
        'AccessLevelLookUpEdit
        '
        Me.AccessLevelLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "AccessLevel", True))
        Me.AccessLevelLookUpEdit.Location = New System.Drawing.Point(118, 300)
        Me.AccessLevelLookUpEdit.MenuManager = Me.RibbonControl1
        Me.AccessLevelLookUpEdit.Name = "AccessLevelLookUpEdit"
        Me.AccessLevelLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.AccessLevelLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AccessLevelLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AccessLevelLookUpEdit.Properties.NullText = ""
        Me.AccessLevelLookUpEdit.Properties.PopupSizeable = False
        Me.AccessLevelLookUpEdit.Size = New System.Drawing.Size(50, 20)
        Me.AccessLevelLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.AccessLevelLookUpEdit.TabIndex = 15
        '
        'HandlesNotificationsCheckEdit
        '
        Me.HandlesNotificationsCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "HandlesNotifications", True))
        Me.HandlesNotificationsCheckEdit.Location = New System.Drawing.Point(20, 413)
        Me.HandlesNotificationsCheckEdit.MenuManager = Me.RibbonControl1
        Me.HandlesNotificationsCheckEdit.Name = "HandlesNotificationsCheckEdit"
        Me.HandlesNotificationsCheckEdit.Properties.Caption = "Handles Notifications"
        Me.HandlesNotificationsCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.HandlesNotificationsCheckEdit.Size = New System.Drawing.Size(326, 20)
        Me.HandlesNotificationsCheckEdit.StyleController = Me.DataLayoutControl1
        Me.HandlesNotificationsCheckEdit.TabIndex = 16
        '
        'CannotLogOutCheckEdit
        '
        Me.CannotLogOutCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "CannotLogOut", True))
        Me.CannotLogOutCheckEdit.Location = New System.Drawing.Point(464, 413)
        Me.CannotLogOutCheckEdit.MenuManager = Me.RibbonControl1
        Me.CannotLogOutCheckEdit.Name = "CannotLogOutCheckEdit"
        Me.CannotLogOutCheckEdit.Properties.Caption = ""
        Me.CannotLogOutCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.CannotLogOutCheckEdit.Size = New System.Drawing.Size(228, 20)
        Me.CannotLogOutCheckEdit.StyleController = Me.DataLayoutControl1
        Me.CannotLogOutCheckEdit.TabIndex = 17
        '
        'ccbeComplinceTypes
        '
        Me.ccbeComplinceTypes.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMUserBindingSource, "ComplianceTypes", True))
        Me.ccbeComplinceTypes.Location = New System.Drawing.Point(118, 453)
        Me.ccbeComplinceTypes.MenuManager = Me.RibbonControl1
        Me.ccbeComplinceTypes.Name = "ccbeComplinceTypes"
        Me.ccbeComplinceTypes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ccbeComplinceTypes.Size = New System.Drawing.Size(574, 20)
        Me.ccbeComplinceTypes.StyleController = Me.DataLayoutControl1
        Me.ccbeComplinceTypes.TabIndex = 18
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(712, 506)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForFirstName, Me.ItemForOtherNames, Me.ItemForEmail, Me.ItemForMobilePhone, Me.ItemForNMUserName, Me.ItemForPassword, Me.ItemForLastName, Me.ItemforAccesslevelString, Me.ItemForAdminALevel, Me.ItemForSupervisorALevel, Me.ItemForUserGroupPKs, Me.ItemForUserGroups, Me.ItemForAccessLevel, Me.ItemForHandlesNotifications, Me.ItemForCannotLogOut, Me.ItemForComplianceTypes})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(692, 486)
        '
        'ItemForFirstName
        '
        Me.ItemForFirstName.Control = Me.FirstNameTextEdit
        Me.ItemForFirstName.CustomizationFormText = "First Name"
        Me.ItemForFirstName.Location = New System.Drawing.Point(0, 40)
        Me.ItemForFirstName.Name = "ItemForFirstName"
        Me.ItemForFirstName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForFirstName.Size = New System.Drawing.Size(692, 40)
        Me.ItemForFirstName.Text = "First Name"
        Me.ItemForFirstName.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForOtherNames
        '
        Me.ItemForOtherNames.Control = Me.OtherNamesTextEdit
        Me.ItemForOtherNames.CustomizationFormText = "Other Names"
        Me.ItemForOtherNames.Location = New System.Drawing.Point(0, 80)
        Me.ItemForOtherNames.Name = "ItemForOtherNames"
        Me.ItemForOtherNames.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForOtherNames.Size = New System.Drawing.Size(692, 40)
        Me.ItemForOtherNames.Text = "Other Names"
        Me.ItemForOtherNames.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForEmail
        '
        Me.ItemForEmail.Control = Me.EmailTextEdit
        Me.ItemForEmail.CustomizationFormText = "Email"
        Me.ItemForEmail.Location = New System.Drawing.Point(0, 160)
        Me.ItemForEmail.Name = "ItemForEmail"
        Me.ItemForEmail.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForEmail.Size = New System.Drawing.Size(692, 40)
        Me.ItemForEmail.Text = "Email"
        Me.ItemForEmail.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForMobilePhone
        '
        Me.ItemForMobilePhone.Control = Me.MobilePhoneTextEdit
        Me.ItemForMobilePhone.CustomizationFormText = "Mobile Phone"
        Me.ItemForMobilePhone.Location = New System.Drawing.Point(0, 200)
        Me.ItemForMobilePhone.Name = "ItemForMobilePhone"
        Me.ItemForMobilePhone.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMobilePhone.Size = New System.Drawing.Size(692, 40)
        Me.ItemForMobilePhone.Text = "Mobile Phone"
        Me.ItemForMobilePhone.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForNMUserName
        '
        Me.ItemForNMUserName.Control = Me.NMUserNameTextEdit
        Me.ItemForNMUserName.CustomizationFormText = "User Name"
        Me.ItemForNMUserName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForNMUserName.Name = "ItemForNMUserName"
        Me.ItemForNMUserName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForNMUserName.Size = New System.Drawing.Size(692, 40)
        Me.ItemForNMUserName.Text = "User Id"
        Me.ItemForNMUserName.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForPassword
        '
        Me.ItemForPassword.Control = Me.PasswordTextEdit
        Me.ItemForPassword.CustomizationFormText = "Password"
        Me.ItemForPassword.Location = New System.Drawing.Point(0, 240)
        Me.ItemForPassword.Name = "ItemForPassword"
        Me.ItemForPassword.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForPassword.Size = New System.Drawing.Size(692, 40)
        Me.ItemForPassword.Text = "Password"
        Me.ItemForPassword.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForLastName
        '
        Me.ItemForLastName.Control = Me.LastNameTextEdit
        Me.ItemForLastName.CustomizationFormText = "Last Name"
        Me.ItemForLastName.Location = New System.Drawing.Point(0, 120)
        Me.ItemForLastName.Name = "ItemForLastName"
        Me.ItemForLastName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForLastName.Size = New System.Drawing.Size(692, 40)
        Me.ItemForLastName.Text = "Last Name"
        Me.ItemForLastName.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemforAccesslevelString
        '
        Me.ItemforAccesslevelString.Control = Me.AccessLevelStringLabel1
        Me.ItemforAccesslevelString.CustomizationFormText = "Access Level"
        Me.ItemforAccesslevelString.Location = New System.Drawing.Point(336, 280)
        Me.ItemforAccesslevelString.Name = "ItemforAccesslevelString"
        Me.ItemforAccesslevelString.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemforAccesslevelString.Size = New System.Drawing.Size(152, 40)
        Me.ItemforAccesslevelString.Text = "Access Level"
        Me.ItemforAccesslevelString.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForAdminALevel
        '
        Me.ItemForAdminALevel.Control = Me.AdminALevelLookUpEdit
        Me.ItemForAdminALevel.Location = New System.Drawing.Point(168, 280)
        Me.ItemForAdminALevel.Name = "ItemForAdminALevel"
        Me.ItemForAdminALevel.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAdminALevel.Size = New System.Drawing.Size(168, 40)
        Me.ItemForAdminALevel.Text = "Access Level"
        Me.ItemForAdminALevel.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForSupervisorALevel
        '
        Me.ItemForSupervisorALevel.Control = Me.SupervisorALevelLookUpEdit
        Me.ItemForSupervisorALevel.Location = New System.Drawing.Point(488, 280)
        Me.ItemForSupervisorALevel.Name = "ItemForSupervisorALevel"
        Me.ItemForSupervisorALevel.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForSupervisorALevel.Size = New System.Drawing.Size(204, 40)
        Me.ItemForSupervisorALevel.Text = "Access Level"
        Me.ItemForSupervisorALevel.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForUserGroupPKs
        '
        Me.ItemForUserGroupPKs.Control = Me.checkUserGroups
        Me.ItemForUserGroupPKs.CustomizationFormText = "UserGroups"
        Me.ItemForUserGroupPKs.Location = New System.Drawing.Point(0, 320)
        Me.ItemForUserGroupPKs.Name = "ItemForUserGroupPKs"
        Me.ItemForUserGroupPKs.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForUserGroupPKs.Size = New System.Drawing.Size(692, 40)
        Me.ItemForUserGroupPKs.Text = "UserGroups"
        Me.ItemForUserGroupPKs.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForUserGroups
        '
        Me.ItemForUserGroups.Control = Me.LabelControl1
        Me.ItemForUserGroups.Location = New System.Drawing.Point(0, 360)
        Me.ItemForUserGroups.Name = "ItemForUserGroups"
        Me.ItemForUserGroups.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForUserGroups.Size = New System.Drawing.Size(692, 33)
        Me.ItemForUserGroups.Text = "User Groups"
        Me.ItemForUserGroups.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForAccessLevel
        '
        Me.ItemForAccessLevel.Control = Me.AccessLevelLookUpEdit
        Me.ItemForAccessLevel.Location = New System.Drawing.Point(0, 280)
        Me.ItemForAccessLevel.Name = "ItemForAccessLevel"
        Me.ItemForAccessLevel.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForAccessLevel.Size = New System.Drawing.Size(168, 40)
        Me.ItemForAccessLevel.Text = "Access Level"
        Me.ItemForAccessLevel.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForHandlesNotifications
        '
        Me.ItemForHandlesNotifications.Control = Me.HandlesNotificationsCheckEdit
        Me.ItemForHandlesNotifications.Location = New System.Drawing.Point(0, 393)
        Me.ItemForHandlesNotifications.Name = "ItemForHandlesNotifications"
        Me.ItemForHandlesNotifications.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForHandlesNotifications.Size = New System.Drawing.Size(346, 40)
        Me.ItemForHandlesNotifications.Text = "Handles Notifications"
        Me.ItemForHandlesNotifications.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForHandlesNotifications.TextVisible = False
        '
        'ItemForCannotLogOut
        '
        Me.ItemForCannotLogOut.Control = Me.CannotLogOutCheckEdit
        Me.ItemForCannotLogOut.Location = New System.Drawing.Point(346, 393)
        Me.ItemForCannotLogOut.Name = "ItemForCannotLogOut"
        Me.ItemForCannotLogOut.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForCannotLogOut.Size = New System.Drawing.Size(346, 40)
        Me.ItemForCannotLogOut.Text = "Cannot Log Out"
        Me.ItemForCannotLogOut.TextSize = New System.Drawing.Size(86, 13)
        '
        'ItemForComplianceTypes
        '
        Me.ItemForComplianceTypes.Control = Me.ccbeComplinceTypes
        Me.ItemForComplianceTypes.Location = New System.Drawing.Point(0, 433)
        Me.ItemForComplianceTypes.Name = "ItemForComplianceTypes"
        Me.ItemForComplianceTypes.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForComplianceTypes.Size = New System.Drawing.Size(692, 53)
        Me.ItemForComplianceTypes.Text = "Compliance Types"
        Me.ItemForComplianceTypes.TextSize = New System.Drawing.Size(86, 13)
        '
        'frmUserEdit2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(886, 801)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmUserEdit2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Edit User"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMUserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OtherNamesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MobilePhoneTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.checkUserGroups.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupervisorALevelLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdminALevelLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccessLevelLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HandlesNotificationsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CannotLogOutCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ccbeComplinceTypes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForOtherNames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMobilePhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNMUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLastName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemforAccesslevelString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAdminALevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSupervisorALevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserGroupPKs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForUserGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAccessLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHandlesNotifications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCannotLogOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForComplianceTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NMUserBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents NMUserNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LastNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents FirstNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents OtherNamesTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EmailTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MobilePhoneTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNMUserName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLastName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForFirstName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForOtherNames As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEmail As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMobilePhone As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForUserGroupPKs As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents checkUserGroups As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents UserGroupBindingSource As BindingSource
    Friend WithEvents AccessLevelStringLabel1 As Label
    Friend WithEvents ItemforAccesslevelString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SupervisorALevelLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents AdminALevelLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForSupervisorALevel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForAdminALevel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ItemForUserGroups As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AccessLevelLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForAccessLevel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HandlesNotificationsCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForHandlesNotifications As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents barLoginforAccess As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CannotLogOutCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForCannotLogOut As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ccbeComplinceTypes As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents ItemForComplianceTypes As DevExpress.XtraLayout.LayoutControlItem
End Class
