<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSensorConnections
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
    Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
    Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
    Me.barExit = New DevExpress.XtraBars.BarButtonItem()
    Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
    Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
    Me.BarDisconnect = New DevExpress.XtraBars.BarButtonItem()
    Me.barLogPath = New DevExpress.XtraBars.BarButtonItem()
    Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
    Me.nmConnectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
    Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
    Me.colSensorConnectionType = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.colDeviceName = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.colListeningPort = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.colRemotePort = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.colLocalPort = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.colReConnectSeconds = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.colRegularConnectSeconds = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.colTimeOutMS = New DevExpress.XtraGrid.Columns.GridColumn()
    Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
    Me.colIPAddress = New DevExpress.XtraGrid.Columns.GridColumn()
    CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nmConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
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
    Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.BarDisconnect, Me.barExit, Me.barLogPath, Me.BarAdd, Me.barDelete})
    Me.BarManager1.MaxItemId = 6
    '
    'Bar1
    '
    Me.Bar1.BarName = "Tools"
    Me.Bar1.DockCol = 0
    Me.Bar1.DockRow = 0
    Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
    Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
    Me.Bar1.Text = "Tools"
    '
    'BarAdd
    '
    Me.BarAdd.Caption = "Add nmConnection"
    Me.BarAdd.Id = 4
    Me.BarAdd.ImageOptions.Image = My.Resources.Resources.Plus
    Me.BarAdd.Name = "BarAdd"
    '
    'barDelete
    '
    Me.barDelete.Caption = "Delete nmConnection"
    Me.barDelete.Id = 5
    Me.barDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
    Me.barDelete.ImageOptions.LargeImage = My.Resources.Resources._32_Delete_Red
    Me.barDelete.Name = "barDelete"
    '
    'barExit
    '
    Me.barExit.Caption = "Exit"
    Me.barExit.Id = 2
    Me.barExit.ImageOptions.Image = My.Resources.Resources._32_Exit
    Me.barExit.Name = "barExit"
    '
    'barDockControlTop
    '
    Me.barDockControlTop.CausesValidation = False
    Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
    Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
    Me.barDockControlTop.Manager = Me.BarManager1
    Me.barDockControlTop.Size = New System.Drawing.Size(1207, 40)
    '
    'barDockControlBottom
    '
    Me.barDockControlBottom.CausesValidation = False
    Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.barDockControlBottom.Location = New System.Drawing.Point(0, 719)
    Me.barDockControlBottom.Manager = Me.BarManager1
    Me.barDockControlBottom.Size = New System.Drawing.Size(1207, 0)
    '
    'barDockControlLeft
    '
    Me.barDockControlLeft.CausesValidation = False
    Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
    Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
    Me.barDockControlLeft.Manager = Me.BarManager1
    Me.barDockControlLeft.Size = New System.Drawing.Size(0, 679)
    '
    'barDockControlRight
    '
    Me.barDockControlRight.CausesValidation = False
    Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
    Me.barDockControlRight.Location = New System.Drawing.Point(1207, 40)
    Me.barDockControlRight.Manager = Me.BarManager1
    Me.barDockControlRight.Size = New System.Drawing.Size(0, 679)
    '
    'BarSave
    '
    Me.BarSave.Caption = "Save"
    Me.BarSave.CausesValidation = True
    Me.BarSave.Id = 0
    Me.BarSave.ImageOptions.Image = My.Resources.Resources._32_Save
    Me.BarSave.Name = "BarSave"
    '
    'BarDisconnect
    '
    Me.BarDisconnect.Caption = "Disconnect"
    Me.BarDisconnect.Id = 1
    Me.BarDisconnect.ImageOptions.Image = My.Resources.Resources._32_Flag_Red
    Me.BarDisconnect.Name = "BarDisconnect"
    '
    'barLogPath
    '
    Me.barLogPath.Caption = "Set Log File Path"
    Me.barLogPath.Id = 3
    Me.barLogPath.ImageOptions.Image = My.Resources.Resources._32_Folder_Open
    Me.barLogPath.Name = "barLogPath"
    '
    'GridControl1
    '
    Me.GridControl1.DataSource = Me.nmConnectionBindingSource
    Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.GridControl1.Location = New System.Drawing.Point(0, 40)
    Me.GridControl1.MainView = Me.GridView1
    Me.GridControl1.MenuManager = Me.BarManager1
    Me.GridControl1.Name = "GridControl1"
    Me.GridControl1.Size = New System.Drawing.Size(1207, 679)
    Me.GridControl1.TabIndex = 4
    Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
    '
    'nmConnectionBindingSource
    '
    Me.nmConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
    '
    'GridView1
    '
    Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSensorConnectionType, Me.colDeviceName, Me.colIPAddress, Me.colListeningPort, Me.colRemotePort, Me.colLocalPort, Me.colReConnectSeconds, Me.colRegularConnectSeconds, Me.colTimeOutMS})
    Me.GridView1.GridControl = Me.GridControl1
    Me.GridView1.Name = "GridView1"
    Me.GridView1.OptionsView.ShowGroupPanel = False
    '
    'colSensorConnectionType
    '
    Me.colSensorConnectionType.FieldName = "SensorConnectionType"
    Me.colSensorConnectionType.Name = "colSensorConnectionType"
    Me.colSensorConnectionType.Visible = True
    Me.colSensorConnectionType.VisibleIndex = 0
    '
    'colDeviceName
    '
    Me.colDeviceName.FieldName = "DeviceName"
    Me.colDeviceName.Name = "colDeviceName"
    Me.colDeviceName.Visible = True
    Me.colDeviceName.VisibleIndex = 1
    '
    'colListeningPort
    '
    Me.colListeningPort.FieldName = "ListeningPort"
    Me.colListeningPort.Name = "colListeningPort"
    Me.colListeningPort.Visible = True
    Me.colListeningPort.VisibleIndex = 3
    '
    'colRemotePort
    '
    Me.colRemotePort.FieldName = "RemotePort"
    Me.colRemotePort.Name = "colRemotePort"
    Me.colRemotePort.Visible = True
    Me.colRemotePort.VisibleIndex = 4
    '
    'colLocalPort
    '
    Me.colLocalPort.FieldName = "LocalPort"
    Me.colLocalPort.Name = "colLocalPort"
    Me.colLocalPort.Visible = True
    Me.colLocalPort.VisibleIndex = 5
    '
    'colReConnectSeconds
    '
    Me.colReConnectSeconds.FieldName = "ReConnectSeconds"
    Me.colReConnectSeconds.Name = "colReConnectSeconds"
    Me.colReConnectSeconds.Visible = True
    Me.colReConnectSeconds.VisibleIndex = 6
    '
    'colRegularConnectSeconds
    '
    Me.colRegularConnectSeconds.FieldName = "RegularConnectSeconds"
    Me.colRegularConnectSeconds.Name = "colRegularConnectSeconds"
    Me.colRegularConnectSeconds.Visible = True
    Me.colRegularConnectSeconds.VisibleIndex = 7
    '
    'colTimeOutMS
    '
    Me.colTimeOutMS.FieldName = "TimeOutMS"
    Me.colTimeOutMS.Name = "colTimeOutMS"
    Me.colTimeOutMS.Visible = True
    Me.colTimeOutMS.VisibleIndex = 8
    '
    'colIPAddress
    '
    Me.colIPAddress.FieldName = "IPAddress"
    Me.colIPAddress.Name = "colIPAddress"
    Me.colIPAddress.Visible = True
    Me.colIPAddress.VisibleIndex = 2
    '
    'frmSensorConnections
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1207, 719)
    Me.Controls.Add(Me.GridControl1)
    Me.Controls.Add(Me.barDockControlLeft)
    Me.Controls.Add(Me.barDockControlRight)
    Me.Controls.Add(Me.barDockControlBottom)
    Me.Controls.Add(Me.barDockControlTop)
    Me.Name = "frmSensorConnections"
    Me.Text = "nmConnections"
    CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nmConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
  Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
  Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
  Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents BarDisconnect As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents barLogPath As DevExpress.XtraBars.BarButtonItem
  Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
  Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
  Friend WithEvents nmConnectionBindingSource As System.Windows.Forms.BindingSource
  Friend WithEvents colSensorConnectionType As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents colDeviceName As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents colListeningPort As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents colRemotePort As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents colLocalPort As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents colReConnectSeconds As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents colRegularConnectSeconds As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents colTimeOutMS As DevExpress.XtraGrid.Columns.GridColumn
  Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
  Friend WithEvents colIPAddress As DevExpress.XtraGrid.Columns.GridColumn
End Class
