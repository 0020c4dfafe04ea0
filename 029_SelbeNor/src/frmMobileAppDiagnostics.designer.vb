<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMobileAppDiagnostics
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
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barRun = New DevExpress.XtraBars.BarButtonItem()
        Me.barFix = New DevExpress.XtraBars.BarButtonItem()
        Me.barCopy = New DevExpress.XtraBars.BarButtonItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barSendTest = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.lblStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.lcConnection = New DevExpress.XtraEditors.LabelControl()
        Me.lueConnection = New DevExpress.XtraEditors.LookUpEdit()
        Me.lcDevice = New DevExpress.XtraEditors.LabelControl()
        Me.lueDevice = New DevExpress.XtraEditors.LookUpEdit()
        Me.chkLivePush = New DevExpress.XtraEditors.CheckEdit()
        Me.lcLogPath = New DevExpress.XtraEditors.LabelControl()
        Me.txtLogPath = New DevExpress.XtraEditors.TextEdit()
        Me.gridControl = New DevExpress.XtraGrid.GridControl()
        Me.CheckBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvChecks = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCategory = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDetail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFix = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.memoDetail = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTop.SuspendLayout()
        CType(Me.lueConnection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueDevice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLivePush.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLogPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoDetail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barRun, Me.barFix, Me.barCopy, Me.barSave, Me.barSendTest, Me.BarExit, Me.lblStatus})
        Me.BarManager1.MaxItemId = 7
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barRun), New DevExpress.XtraBars.LinkPersistInfo(Me.barFix), New DevExpress.XtraBars.LinkPersistInfo(Me.barCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.barSave), New DevExpress.XtraBars.LinkPersistInfo(Me.barSendTest), New DevExpress.XtraBars.LinkPersistInfo(Me.BarExit), New DevExpress.XtraBars.LinkPersistInfo(Me.lblStatus)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'barRun
        '
        Me.barRun.Caption = "Run Tests"
        Me.barRun.Id = 0
        Me.barRun.Name = "barRun"
        Me.barRun.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'barFix
        '
        Me.barFix.Caption = "Fix Selected"
        Me.barFix.Enabled = False
        Me.barFix.Id = 1
        Me.barFix.Name = "barFix"
        Me.barFix.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'barCopy
        '
        Me.barCopy.Caption = "Copy Report"
        Me.barCopy.Id = 2
        Me.barCopy.Name = "barCopy"
        Me.barCopy.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'barSave
        '
        Me.barSave.Caption = "Save Report"
        Me.barSave.Id = 3
        Me.barSave.Name = "barSave"
        Me.barSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'barSendTest
        '
        Me.barSendTest.Caption = "Send Test Message"
        Me.barSendTest.Id = 4
        Me.barSendTest.Name = "barSendTest"
        Me.barSendTest.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 5
        Me.BarExit.Name = "BarExit"
        Me.BarExit.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'lblStatus
        '
        Me.lblStatus.Caption = "Choose a device and click Run Tests."
        Me.lblStatus.Id = 6
        Me.lblStatus.Name = "lblStatus"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1060, 28)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 660)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1060, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 28)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 632)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1060, 28)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 632)
        '
        'panelTop
        '
        Me.panelTop.Controls.Add(Me.lcConnection)
        Me.panelTop.Controls.Add(Me.lueConnection)
        Me.panelTop.Controls.Add(Me.lcDevice)
        Me.panelTop.Controls.Add(Me.lueDevice)
        Me.panelTop.Controls.Add(Me.chkLivePush)
        Me.panelTop.Controls.Add(Me.lcLogPath)
        Me.panelTop.Controls.Add(Me.txtLogPath)
        Me.panelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTop.Location = New System.Drawing.Point(0, 28)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(1060, 76)
        Me.panelTop.TabIndex = 0
        '
        'lcConnection
        '
        Me.lcConnection.Location = New System.Drawing.Point(12, 15)
        Me.lcConnection.Name = "lcConnection"
        Me.lcConnection.Size = New System.Drawing.Size(56, 13)
        Me.lcConnection.TabIndex = 0
        Me.lcConnection.Text = "Connection"
        '
        'lueConnection
        '
        Me.lueConnection.Location = New System.Drawing.Point(90, 12)
        Me.lueConnection.Name = "lueConnection"
        Me.lueConnection.Size = New System.Drawing.Size(280, 20)
        Me.lueConnection.TabIndex = 1
        '
        'lcDevice
        '
        Me.lcDevice.Location = New System.Drawing.Point(12, 47)
        Me.lcDevice.Name = "lcDevice"
        Me.lcDevice.Size = New System.Drawing.Size(33, 13)
        Me.lcDevice.TabIndex = 2
        Me.lcDevice.Text = "Device"
        '
        'lueDevice
        '
        Me.lueDevice.Location = New System.Drawing.Point(90, 44)
        Me.lueDevice.Name = "lueDevice"
        Me.lueDevice.Size = New System.Drawing.Size(280, 20)
        Me.lueDevice.TabIndex = 3
        '
        'chkLivePush
        '
        Me.chkLivePush.EditValue = True
        Me.chkLivePush.Location = New System.Drawing.Point(392, 12)
        Me.chkLivePush.Name = "chkLivePush"
        Me.chkLivePush.Properties.Caption = "Send a real test push and wait for the handset to reply"
        Me.chkLivePush.Size = New System.Drawing.Size(330, 19)
        Me.chkLivePush.TabIndex = 4
        '
        'lcLogPath
        '
        Me.lcLogPath.Location = New System.Drawing.Point(392, 47)
        Me.lcLogPath.Name = "lcLogPath"
        Me.lcLogPath.Size = New System.Drawing.Size(78, 13)
        Me.lcLogPath.TabIndex = 5
        Me.lcLogPath.Text = "Server log path"
        '
        'txtLogPath
        '
        Me.txtLogPath.Location = New System.Drawing.Point(490, 44)
        Me.txtLogPath.Name = "txtLogPath"
        Me.txtLogPath.Properties.NullValuePrompt = "blank = find it automatically"
        Me.txtLogPath.Size = New System.Drawing.Size(540, 20)
        Me.txtLogPath.TabIndex = 6
        '
        'gridControl
        '
        Me.gridControl.DataSource = Me.CheckBindingSource
        Me.gridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridControl.Location = New System.Drawing.Point(0, 104)
        Me.gridControl.MainView = Me.gvChecks
        Me.gridControl.Name = "gridControl"
        Me.gridControl.Size = New System.Drawing.Size(1060, 376)
        Me.gridControl.TabIndex = 1
        Me.gridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvChecks})
        '
        'CheckBindingSource
        '
        Me.CheckBindingSource.DataSource = GetType(ServiceFuncs.MobileDiagnostics.MobileCheck)
        '
        'gvChecks
        '
        Me.gvChecks.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStatus, Me.colCategory, Me.colTitle, Me.colDetail, Me.colFix})
        Me.gvChecks.GridControl = Me.gridControl
        Me.gvChecks.Name = "gvChecks"
        Me.gvChecks.OptionsBehavior.Editable = False
        Me.gvChecks.OptionsView.ColumnAutoWidth = False
        Me.gvChecks.OptionsView.ShowGroupPanel = False
        '
        'colStatus
        '
        Me.colStatus.Caption = "Status"
        Me.colStatus.FieldName = "StatusText"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 0
        Me.colStatus.Width = 70
        '
        'colCategory
        '
        Me.colCategory.Caption = "Group"
        Me.colCategory.FieldName = "Category"
        Me.colCategory.Name = "colCategory"
        Me.colCategory.Visible = True
        Me.colCategory.VisibleIndex = 1
        Me.colCategory.Width = 130
        '
        'colTitle
        '
        Me.colTitle.Caption = "Check"
        Me.colTitle.FieldName = "Title"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 2
        Me.colTitle.Width = 230
        '
        'colDetail
        '
        Me.colDetail.Caption = "Result"
        Me.colDetail.FieldName = "Detail"
        Me.colDetail.Name = "colDetail"
        Me.colDetail.Visible = True
        Me.colDetail.VisibleIndex = 3
        Me.colDetail.Width = 570
        '
        'colFix
        '
        Me.colFix.Caption = "Fix"
        Me.colFix.FieldName = "FixText"
        Me.colFix.Name = "colFix"
        Me.colFix.Visible = True
        Me.colFix.VisibleIndex = 4
        Me.colFix.Width = 50
        '
        'memoDetail
        '
        Me.memoDetail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.memoDetail.Location = New System.Drawing.Point(0, 480)
        Me.memoDetail.Name = "memoDetail"
        Me.memoDetail.Properties.ReadOnly = True
        Me.memoDetail.Size = New System.Drawing.Size(1060, 180)
        Me.memoDetail.TabIndex = 2
        '
        'frmMobileAppDiagnostics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1060, 660)
        Me.Controls.Add(Me.gridControl)
        Me.Controls.Add(Me.memoDetail)
        Me.Controls.Add(Me.panelTop)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmMobileAppDiagnostics"
        Me.Text = "Mobile App Diagnostics"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        CType(Me.lueConnection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueDevice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLivePush.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLogPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.memoDetail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barRun As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barFix As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSendTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents panelTop As System.Windows.Forms.Panel
    Friend WithEvents lcConnection As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lueConnection As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lcDevice As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lueDevice As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents chkLivePush As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lcLogPath As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtLogPath As DevExpress.XtraEditors.TextEdit
    Friend WithEvents gridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents CheckBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents gvChecks As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCategory As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDetail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFix As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents memoDetail As DevExpress.XtraEditors.MemoEdit
End Class
