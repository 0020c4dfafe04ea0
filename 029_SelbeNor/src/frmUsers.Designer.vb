<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsers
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
        Me.components = New System.ComponentModel.Container
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.barAdd = New DevExpress.XtraBars.BarButtonItem
        Me.barUserName = New DevExpress.XtraBars.BarStaticItem
        Me.barEdit = New DevExpress.XtraBars.BarButtonItem
        Me.barUserGroups = New DevExpress.XtraBars.BarButtonItem
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem
        Me.barTestSendIm = New DevExpress.XtraBars.BarButtonItem
        Me.barExit = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.BarListItem1 = New DevExpress.XtraBars.BarListItem
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.NMUserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colNMUserName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colAccessLevel = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colLastName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colFirstName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colUserGroups = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colEmailAddress = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colMobilePhone = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colHandlesNotifications = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colTagID = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colCannotLogOut = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colComplianceTypes = New DevExpress.XtraGrid.Columns.GridColumn
        Me.rcceComplianceTypes = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rcceComplianceTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barEdit, Me.barDelete, Me.BarListItem1, Me.barUserName, Me.barAdd, Me.barExit, Me.barUserGroups, Me.barTestSendIm})
        Me.BarManager1.MaxItemId = 11
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barUserName, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Caption), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barEdit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barUserGroups, "", False, True, False, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barTestSendIm, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.RotateWhenVertical = False
        Me.Bar1.Text = "Tools"
        '
        'barAdd
        '
        Me.barAdd.Caption = "Add User    "
        Me.barAdd.Id = 7
        Me.barAdd.ImageOptions.Image = My.Resources.Resources.Add_user
        Me.barAdd.Name = "barAdd"
        '
        'barUserName
        '
        Me.barUserName.Caption = "User Name"
        Me.barUserName.Id = 5
        Me.barUserName.Name = "barUserName"
        '
        'barEdit
        '
        Me.barEdit.Caption = "Edit    "
        Me.barEdit.Id = 1
        Me.barEdit.ImageOptions.Image = My.Resources.Resources.Women_2
        Me.barEdit.Name = "barEdit"
        '
        'barUserGroups
        '
        Me.barUserGroups.Caption = "Update User Groups"
        Me.barUserGroups.Id = 9
        Me.barUserGroups.ImageOptions.Image = My.Resources.Resources.Family
        Me.barUserGroups.ImageOptions.LargeImage = My.Resources.Resources.Family
        Me.barUserGroups.Name = "barUserGroups"
        Me.barUserGroups.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barDelete
        '
        Me.barDelete.Caption = "Delete"
        Me.barDelete.Id = 2
        Me.barDelete.ImageOptions.Image = My.Resources.Resources.DELETE_USER_11
        Me.barDelete.Name = "barDelete"
        '
        'barTestSendIm
        '
        Me.barTestSendIm.Caption = "Send Test IM Message"
        Me.barTestSendIm.Id = 10
        Me.barTestSendIm.ImageOptions.Image = My.Resources.Resources.Phone1
        Me.barTestSendIm.Name = "barTestSendIm"
        Me.barTestSendIm.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barExit
        '
        Me.barExit.Caption = "Exit               "
        Me.barExit.Id = 8
        Me.barExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1308, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 512)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1308, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 472)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1308, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 472)
        '
        'BarListItem1
        '
        Me.BarListItem1.Caption = "BarListItem1"
        Me.BarListItem1.Id = 4
        Me.BarListItem1.Name = "BarListItem1"
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.NMUserBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 40)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rcceComplianceTypes})
        Me.GridControl1.Size = New System.Drawing.Size(1308, 472)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'NMUserBindingSource
        '
        Me.NMUserBindingSource.DataSource = GetType(DAL.OBJ.NMUser)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNMUserName, Me.colAccessLevel, Me.colLastName, Me.colFirstName, Me.colUserGroups, Me.colEmailAddress, Me.colMobilePhone, Me.colHandlesNotifications, Me.colTagID, Me.colCannotLogOut, Me.colComplianceTypes})
        Me.GridView1.CustomizationFormBounds = New System.Drawing.Rectangle(1064, 497, 216, 185)
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        '
        'colNMUserName
        '
        Me.colNMUserName.Caption = "User Id"
        Me.colNMUserName.FieldName = "NMUserName"
        Me.colNMUserName.Name = "colNMUserName"
        Me.colNMUserName.OptionsColumn.ReadOnly = True
        Me.colNMUserName.Visible = True
        Me.colNMUserName.VisibleIndex = 0
        Me.colNMUserName.Width = 126
        '
        'colAccessLevel
        '
        Me.colAccessLevel.FieldName = "AccessLevel"
        Me.colAccessLevel.Name = "colAccessLevel"
        Me.colAccessLevel.OptionsColumn.ReadOnly = True
        Me.colAccessLevel.Visible = True
        Me.colAccessLevel.VisibleIndex = 1
        Me.colAccessLevel.Width = 71
        '
        'colLastName
        '
        Me.colLastName.FieldName = "LastName"
        Me.colLastName.Name = "colLastName"
        Me.colLastName.OptionsColumn.ReadOnly = True
        Me.colLastName.Visible = True
        Me.colLastName.VisibleIndex = 2
        Me.colLastName.Width = 113
        '
        'colFirstName
        '
        Me.colFirstName.FieldName = "FirstName"
        Me.colFirstName.Name = "colFirstName"
        Me.colFirstName.OptionsColumn.ReadOnly = True
        Me.colFirstName.Visible = True
        Me.colFirstName.VisibleIndex = 3
        Me.colFirstName.Width = 83
        '
        'colUserGroups
        '
        Me.colUserGroups.FieldName = "UserGroups"
        Me.colUserGroups.Name = "colUserGroups"
        Me.colUserGroups.OptionsColumn.ReadOnly = True
        Me.colUserGroups.Visible = True
        Me.colUserGroups.VisibleIndex = 4
        Me.colUserGroups.Width = 168
        '
        'colEmailAddress
        '
        Me.colEmailAddress.FieldName = "Email"
        Me.colEmailAddress.Name = "colEmailAddress"
        Me.colEmailAddress.OptionsColumn.ReadOnly = True
        Me.colEmailAddress.Visible = True
        Me.colEmailAddress.VisibleIndex = 5
        Me.colEmailAddress.Width = 119
        '
        'colMobilePhone
        '
        Me.colMobilePhone.FieldName = "MobilePhone"
        Me.colMobilePhone.Name = "colMobilePhone"
        Me.colMobilePhone.OptionsColumn.ReadOnly = True
        Me.colMobilePhone.Visible = True
        Me.colMobilePhone.VisibleIndex = 6
        Me.colMobilePhone.Width = 131
        '
        'colHandlesNotifications
        '
        Me.colHandlesNotifications.FieldName = "HandlesNotifications"
        Me.colHandlesNotifications.Name = "colHandlesNotifications"
        Me.colHandlesNotifications.OptionsColumn.ReadOnly = True
        Me.colHandlesNotifications.Visible = True
        Me.colHandlesNotifications.VisibleIndex = 7
        Me.colHandlesNotifications.Width = 126
        '
        'colTagID
        '
        Me.colTagID.FieldName = "TagID"
        Me.colTagID.Name = "colTagID"
        Me.colTagID.Visible = True
        Me.colTagID.VisibleIndex = 8
        Me.colTagID.Width = 93
        '
        'colCannotLogOut
        '
        Me.colCannotLogOut.FieldName = "CannotLogOut"
        Me.colCannotLogOut.Name = "colCannotLogOut"
        Me.colCannotLogOut.OptionsColumn.AllowEdit = False
        Me.colCannotLogOut.OptionsColumn.ReadOnly = True
        Me.colCannotLogOut.Visible = True
        Me.colCannotLogOut.VisibleIndex = 9
        Me.colCannotLogOut.Width = 114
        '
        'colComplianceTypes
        '
        Me.colComplianceTypes.ColumnEdit = Me.rcceComplianceTypes
        Me.colComplianceTypes.FieldName = "ComplianceTypes"
        Me.colComplianceTypes.Name = "colComplianceTypes"
        Me.colComplianceTypes.OptionsColumn.AllowEdit = False
        Me.colComplianceTypes.OptionsColumn.ReadOnly = True
        Me.colComplianceTypes.Visible = True
        Me.colComplianceTypes.VisibleIndex = 10
        Me.colComplianceTypes.Width = 106
        '
        'rcceComplianceTypes
        '
        Me.rcceComplianceTypes.AutoHeight = False
        Me.rcceComplianceTypes.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rcceComplianceTypes.Name = "rcceComplianceTypes"
        '
        'frmUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1308, 512)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmUsers"
        Me.Text = "Users"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMUserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rcceComplianceTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NMUserBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents colNMUserName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAccessLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFirstName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMobilePhone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barUserName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarListItem1 As DevExpress.XtraBars.BarListItem
    Friend WithEvents barAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colUserGroups As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barUserGroups As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colHandlesNotifications As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmailAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barTestSendIm As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colTagID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCannotLogOut As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colComplianceTypes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rcceComplianceTypes As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
End Class
