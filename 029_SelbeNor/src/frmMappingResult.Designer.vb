<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMappingResult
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
        Me.CurrentMessageBindingSource = New System.Windows.Forms.BindingSource()
        Me.gridCM = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMachine_ID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZoneName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotifyEventName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource()
        Me.gcDebug = New DevExpress.XtraGrid.GridControl()
        Me.gvDebug = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStrValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CurrentMessageBindingSource
        '
        Me.CurrentMessageBindingSource.DataSource = GetType(DAL.OBJ.CurrentMessage)
        '
        'gridCM
        '
        Me.gridCM.DataSource = Me.CurrentMessageBindingSource
        Me.gridCM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCM.Location = New System.Drawing.Point(0, 39)
        Me.gridCM.MainView = Me.GridView1
        Me.gridCM.Name = "gridCM"
        Me.gridCM.Size = New System.Drawing.Size(1110, 94)
        Me.gridCM.TabIndex = 41
        Me.gridCM.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMachine_ID, Me.colProductName, Me.colMemberName, Me.colMemberid, Me.colZoneName, Me.colNotifyEventName, Me.colMemberGroupName, Me.colCustom1, Me.colCustom2, Me.colCustom3})
        Me.GridView1.GridControl = Me.gridCM
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowIndicator = False
        '
        'colMachine_ID
        '
        Me.colMachine_ID.FieldName = "Machine_ID"
        Me.colMachine_ID.Name = "colMachine_ID"
        Me.colMachine_ID.Visible = True
        Me.colMachine_ID.VisibleIndex = 0
        '
        'colProductName
        '
        Me.colProductName.FieldName = "ProductName"
        Me.colProductName.Name = "colProductName"
        Me.colProductName.Visible = True
        Me.colProductName.VisibleIndex = 6
        '
        'colMemberName
        '
        Me.colMemberName.FieldName = "MemberName"
        Me.colMemberName.Name = "colMemberName"
        Me.colMemberName.Visible = True
        Me.colMemberName.VisibleIndex = 4
        '
        'colMemberid
        '
        Me.colMemberid.FieldName = "Memberid"
        Me.colMemberid.Name = "colMemberid"
        Me.colMemberid.Visible = True
        Me.colMemberid.VisibleIndex = 5
        '
        'colZoneName
        '
        Me.colZoneName.FieldName = "ZoneName"
        Me.colZoneName.Name = "colZoneName"
        Me.colZoneName.OptionsColumn.ReadOnly = True
        Me.colZoneName.Visible = True
        Me.colZoneName.VisibleIndex = 2
        '
        'colNotifyEventName
        '
        Me.colNotifyEventName.Caption = "Notification Type"
        Me.colNotifyEventName.FieldName = "NotifyEventName"
        Me.colNotifyEventName.Name = "colNotifyEventName"
        Me.colNotifyEventName.OptionsColumn.ReadOnly = True
        Me.colNotifyEventName.Visible = True
        Me.colNotifyEventName.VisibleIndex = 1
        '
        'colMemberGroupName
        '
        Me.colMemberGroupName.Caption = "Tier"
        Me.colMemberGroupName.FieldName = "MemberGroupName"
        Me.colMemberGroupName.Name = "colMemberGroupName"
        Me.colMemberGroupName.OptionsColumn.ReadOnly = True
        Me.colMemberGroupName.Visible = True
        Me.colMemberGroupName.VisibleIndex = 3
        '
        'colCustom1
        '
        Me.colCustom1.FieldName = "Custom1"
        Me.colCustom1.Name = "colCustom1"
        Me.colCustom1.Visible = True
        Me.colCustom1.VisibleIndex = 7
        '
        'colCustom2
        '
        Me.colCustom2.FieldName = "Custom2"
        Me.colCustom2.Name = "colCustom2"
        Me.colCustom2.Visible = True
        Me.colCustom2.VisibleIndex = 8
        '
        'colCustom3
        '
        Me.colCustom3.FieldName = "Custom3"
        Me.colCustom3.Name = "colCustom3"
        Me.colCustom3.Visible = True
        Me.colCustom3.VisibleIndex = 9
        '
        'StringWrapperBindingSource
        '
        Me.StringWrapperBindingSource.DataSource = GetType(CR.KV.KeyValueStrings)
        '
        'gcDebug
        '
        Me.gcDebug.DataSource = Me.StringWrapperBindingSource
        Me.gcDebug.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gcDebug.Location = New System.Drawing.Point(0, 133)
        Me.gcDebug.MainView = Me.gvDebug
        Me.gcDebug.Name = "gcDebug"
        Me.gcDebug.Size = New System.Drawing.Size(1110, 222)
        Me.gcDebug.TabIndex = 42
        Me.gcDebug.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvDebug})
        '
        'gvDebug
        '
        Me.gvDebug.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStrValue})
        Me.gvDebug.GridControl = Me.gcDebug
        Me.gvDebug.Name = "gvDebug"
        Me.gvDebug.OptionsView.ShowColumnHeaders = False
        Me.gvDebug.OptionsView.ShowGroupPanel = False
        Me.gvDebug.OptionsView.ShowIndicator = False
        '
        'colStrValue
        '
        Me.colStrValue.FieldName = "Value"
        Me.colStrValue.Name = "colStrValue"
        Me.colStrValue.OptionsColumn.ReadOnly = True
        Me.colStrValue.Visible = True
        Me.colStrValue.VisibleIndex = 0
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barExit})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 1
        Me.barExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1110, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 355)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1110, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 316)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1110, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 316)
        '
        'frmMappingResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1110, 355)
        Me.Controls.Add(Me.gridCM)
        Me.Controls.Add(Me.gcDebug)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmMappingResult"
        Me.Text = "Mapping Result"
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcDebug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvDebug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CurrentMessageBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents gridCM As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colMachine_ID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberid As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotifyEventName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StringWrapperBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents gcDebug As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvDebug As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colStrValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
End Class
