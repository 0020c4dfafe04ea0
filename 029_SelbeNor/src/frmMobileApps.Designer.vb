<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMobileApps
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
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSendTest = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDeallocate = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDiagnose = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ServiceDeviceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDeviceName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDeviceAddress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUsername = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsAllocated = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAppDeviceToken = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAppUserId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIgnoreOnlineStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNMConnection_Parent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.NMConnection_Parent_rilue = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceDeviceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMConnection_Parent_rilue, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.BarDelete, Me.BarExit, Me.barName, Me.BarSendTest, Me.BarDeallocate, Me.BarDiagnose})
        Me.BarManager1.MaxItemId = 7
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barName, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSendTest, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDiagnose, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDeallocate, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barName
        '
        Me.barName.Caption = "Name"
        Me.barName.Id = 3
        Me.barName.Name = "barName"
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Mobile Device"
        Me.BarAdd.Id = 0
        Me.BarAdd.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Item_Add
        Me.BarAdd.Name = "BarAdd"
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete"
        Me.BarDelete.Id = 1
        Me.BarDelete.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Delete_Red
        Me.BarDelete.Name = "BarDelete"
        '
        'BarSendTest
        '
        Me.BarSendTest.Caption = "Send Test Message"
        Me.BarSendTest.Id = 4
        Me.BarSendTest.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Email
        Me.BarSendTest.Name = "BarSendTest"
        '
        'BarDiagnose
        '
        Me.BarDiagnose.Caption = "Diagnose / Fix"
        Me.BarDiagnose.Id = 6
        Me.BarDiagnose.Name = "BarDiagnose"
        '
        'BarDeallocate
        '
        Me.BarDeallocate.Caption = "DeAllocate Device"
        Me.BarDeallocate.Id = 5
        Me.BarDeallocate.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Budget_Edit
        Me.BarDeallocate.Name = "BarDeallocate"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1120, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 606)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1120, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 566)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1120, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 566)
        '
        'ServiceDeviceBindingSource
        '
        Me.ServiceDeviceBindingSource.DataSource = GetType(DAL.OBJ.ServiceDevice)
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.ServiceDeviceBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 40)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.NMConnection_Parent_rilue})
        Me.GridControl1.Size = New System.Drawing.Size(1120, 566)
        Me.GridControl1.TabIndex = 5
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDeviceName, Me.colDeviceAddress, Me.colUsername, Me.colIsAllocated, Me.colAppDeviceToken, Me.colAppUserId, Me.colIgnoreOnlineStatus, Me.colNMConnection_Parent})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colDeviceName
        '
        Me.colDeviceName.Caption = "Device Name"
        Me.colDeviceName.FieldName = "DeviceName"
        Me.colDeviceName.Name = "colDeviceName"
        Me.colDeviceName.Visible = True
        Me.colDeviceName.VisibleIndex = 0
        '
        'colDeviceAddress
        '
        Me.colDeviceAddress.Caption = "IP Address"
        Me.colDeviceAddress.FieldName = "DeviceAddress"
        Me.colDeviceAddress.Name = "colDeviceAddress"
        Me.colDeviceAddress.Visible = True
        Me.colDeviceAddress.VisibleIndex = 2
        '
        'colUsername
        '
        Me.colUsername.Caption = "Current User Name"
        Me.colUsername.FieldName = "Username"
        Me.colUsername.Name = "colUsername"
        Me.colUsername.Visible = True
        Me.colUsername.VisibleIndex = 3
        '
        'colIsAllocated
        '
        Me.colIsAllocated.FieldName = "IsAllocated"
        Me.colIsAllocated.Name = "colIsAllocated"
        Me.colIsAllocated.Visible = True
        Me.colIsAllocated.VisibleIndex = 4
        '
        'colAppDeviceToken
        '
        Me.colAppDeviceToken.FieldName = "AppDeviceToken"
        Me.colAppDeviceToken.Name = "colAppDeviceToken"
        Me.colAppDeviceToken.Visible = True
        Me.colAppDeviceToken.VisibleIndex = 5
        '
        'colAppUserId
        '
        Me.colAppUserId.FieldName = "AppUserId"
        Me.colAppUserId.Name = "colAppUserId"
        Me.colAppUserId.Visible = True
        Me.colAppUserId.VisibleIndex = 6
        Me.colAppUserId.Width = 104
        '
        'colIgnoreOnlineStatus
        '
        Me.colIgnoreOnlineStatus.FieldName = "IgnoreOnlineStatus"
        Me.colIgnoreOnlineStatus.Name = "colIgnoreOnlineStatus"
        Me.colIgnoreOnlineStatus.Visible = True
        Me.colIgnoreOnlineStatus.VisibleIndex = 7
        '
        'colNMConnection_Parent
        '
        Me.colNMConnection_Parent.Caption = "Connection"
        Me.colNMConnection_Parent.ColumnEdit = Me.NMConnection_Parent_rilue
        Me.colNMConnection_Parent.FieldName = "NMConnection_Parent"
        Me.colNMConnection_Parent.Name = "colNMConnection_Parent"
        Me.colNMConnection_Parent.Visible = True
        Me.colNMConnection_Parent.VisibleIndex = 1
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = GetType(DAL.OBJ.ServiceDevice)
        '
        'NMConnection_Parent_rilue
        '
        Me.NMConnection_Parent_rilue.AutoHeight = False
        Me.NMConnection_Parent_rilue.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NMConnection_Parent_rilue.Name = "NMConnection_Parent_rilue"
        '
        'frmMobileApps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1120, 606)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmMobileApps"
        Me.Text = "Mobile Devices"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceDeviceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMConnection_Parent_rilue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSendTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents ServiceDeviceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDeviceAddress As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUsername As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDeviceName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsAllocated As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarDeallocate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDiagnose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colAppDeviceToken As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAppUserId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIgnoreOnlineStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNMConnection_Parent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents NMConnection_Parent_rilue As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
End Class
