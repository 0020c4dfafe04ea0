<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionDiagnostics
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
        Me.barRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.lblStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.gridControl = New DevExpress.XtraGrid.GridControl()
        Me.ConnBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvConn = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colConnection = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReceived = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvConn, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barRefresh, Me.lblStatus})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.lblStatus)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'barRefresh
        '
        Me.barRefresh.Caption = "Refresh"
        Me.barRefresh.Id = 0
        Me.barRefresh.Name = "barRefresh"
        Me.barRefresh.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'lblStatus
        '
        Me.lblStatus.Caption = "Loading..."
        Me.lblStatus.Id = 1
        Me.lblStatus.Name = "lblStatus"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1000, 28)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 600)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1000, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 28)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 572)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1000, 28)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 572)
        '
        'gridControl
        '
        Me.gridControl.DataSource = Me.ConnBindingSource
        Me.gridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridControl.Location = New System.Drawing.Point(0, 28)
        Me.gridControl.MainView = Me.gvConn
        Me.gridControl.Name = "gridControl"
        Me.gridControl.Size = New System.Drawing.Size(1000, 572)
        Me.gridControl.TabIndex = 0
        Me.gridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvConn})
        '
        'ConnBindingSource
        '
        Me.ConnBindingSource.DataSource = GetType(frmConnectionDiagnostics.ConnRow)
        '
        'gvConn
        '
        Me.gvConn.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colConnection, Me.colType, Me.colReceived, Me.colSent, Me.colStatus})
        Me.gvConn.GridControl = Me.gridControl
        Me.gvConn.Name = "gvConn"
        Me.gvConn.OptionsBehavior.Editable = False
        Me.gvConn.OptionsView.ColumnAutoWidth = False
        Me.gvConn.OptionsView.ShowGroupPanel = False
        '
        'colConnection
        '
        Me.colConnection.Caption = "Connection"
        Me.colConnection.FieldName = "Connection"
        Me.colConnection.Name = "colConnection"
        Me.colConnection.Visible = True
        Me.colConnection.VisibleIndex = 0
        Me.colConnection.Width = 200
        '
        'colType
        '
        Me.colType.Caption = "Type"
        Me.colType.FieldName = "ConnType"
        Me.colType.Name = "colType"
        Me.colType.Visible = True
        Me.colType.VisibleIndex = 1
        Me.colType.Width = 160
        '
        'colReceived
        '
        Me.colReceived.Caption = "Last Received"
        Me.colReceived.FieldName = "LastReceived"
        Me.colReceived.Name = "colReceived"
        Me.colReceived.Visible = True
        Me.colReceived.VisibleIndex = 2
        Me.colReceived.Width = 230
        '
        'colSent
        '
        Me.colSent.Caption = "Last Sent"
        Me.colSent.FieldName = "LastSent"
        Me.colSent.Name = "colSent"
        Me.colSent.Visible = True
        Me.colSent.VisibleIndex = 3
        Me.colSent.Width = 230
        '
        'colStatus
        '
        Me.colStatus.Caption = "Status"
        Me.colStatus.FieldName = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 4
        Me.colStatus.Width = 260
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        Me.Timer1.Enabled = True
        '
        'frmConnectionDiagnostics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.gridControl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmConnectionDiagnostics"
        Me.Text = "Connection Diagnostics - Data Sent / Received"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvConn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents gridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents ConnBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents gvConn As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colConnection As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colReceived As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
