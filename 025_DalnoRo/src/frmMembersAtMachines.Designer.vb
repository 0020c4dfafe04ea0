<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMembersAtMachines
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
        Me.barpause = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.CardMovementBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CardMovementGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMemberName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMachineId_In = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCardInTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTimeAtMachine = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZone = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVenue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.barSaveLayout = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CardMovementBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CardMovementGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarExit, Me.barpause, Me.barSaveLayout})
        Me.BarManager1.MaxItemId = 7
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barpause, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSaveLayout, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barpause
        '
        Me.barpause.Caption = "Pause Update"
        Me.barpause.Id = 5
        Me.barpause.ImageOptions.Image = My.Resources.Resources._32_Flag_Blue
        Me.barpause.Name = "barpause"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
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
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 634)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1308, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 594)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1308, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 594)
        '
        'CardMovementBindingSource
        '
        Me.CardMovementBindingSource.DataSource = GetType(DAL.OBJ.CardMovement)
        '
        'CardMovementGridControl
        '
        Me.CardMovementGridControl.DataSource = Me.CardMovementBindingSource
        Me.CardMovementGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CardMovementGridControl.Location = New System.Drawing.Point(0, 40)
        Me.CardMovementGridControl.MainView = Me.GridView2
        Me.CardMovementGridControl.MenuManager = Me.BarManager1
        Me.CardMovementGridControl.Name = "CardMovementGridControl"
        Me.CardMovementGridControl.Size = New System.Drawing.Size(1308, 594)
        Me.CardMovementGridControl.TabIndex = 6
        Me.CardMovementGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMemberName, Me.colMemberId, Me.colMachineId_In, Me.colCardInTime, Me.colTimeAtMachine, Me.colZone, Me.colVenue})
        Me.GridView2.GridControl = Me.CardMovementGridControl
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsCustomization.AllowGroup = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'colMemberName
        '
        Me.colMemberName.FieldName = "MemberName"
        Me.colMemberName.Name = "colMemberName"
        Me.colMemberName.Visible = True
        Me.colMemberName.VisibleIndex = 0
        Me.colMemberName.Width = 272
        '
        'colMemberId
        '
        Me.colMemberId.FieldName = "MemberId"
        Me.colMemberId.Name = "colMemberId"
        Me.colMemberId.Visible = True
        Me.colMemberId.VisibleIndex = 1
        Me.colMemberId.Width = 127
        '
        'colMachineId_In
        '
        Me.colMachineId_In.Caption = "MachineId"
        Me.colMachineId_In.FieldName = "MachineId_In"
        Me.colMachineId_In.Name = "colMachineId_In"
        Me.colMachineId_In.Visible = True
        Me.colMachineId_In.VisibleIndex = 2
        Me.colMachineId_In.Width = 104
        '
        'colCardInTime
        '
        Me.colCardInTime.DisplayFormat.FormatString = "ddd hh:mm:ss tt"
        Me.colCardInTime.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCardInTime.FieldName = "CardInTime"
        Me.colCardInTime.Name = "colCardInTime"
        Me.colCardInTime.Visible = True
        Me.colCardInTime.VisibleIndex = 3
        Me.colCardInTime.Width = 157
        '
        'colTimeAtMachine
        '
        Me.colTimeAtMachine.Caption = "Time At Machine"
        Me.colTimeAtMachine.FieldName = "TimeAtMachineCur"
        Me.colTimeAtMachine.Name = "colTimeAtMachine"
        Me.colTimeAtMachine.Visible = True
        Me.colTimeAtMachine.VisibleIndex = 4
        Me.colTimeAtMachine.Width = 200
        '
        'colZone
        '
        Me.colZone.FieldName = "Zone"
        Me.colZone.Name = "colZone"
        Me.colZone.Visible = True
        Me.colZone.VisibleIndex = 5
        Me.colZone.Width = 200
        '
        'colVenue
        '
        Me.colVenue.FieldName = "Venue"
        Me.colVenue.Name = "colVenue"
        Me.colVenue.Visible = True
        Me.colVenue.VisibleIndex = 6
        Me.colVenue.Width = 223
        '
        'Timer1
        '
        '
        'barSaveLayout
        '
        Me.barSaveLayout.Caption = "Save layout"
        Me.barSaveLayout.Id = 6
        Me.barSaveLayout.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barSaveLayout.Name = "barSaveLayout"
        '
        'frmMembersAtMachines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1308, 634)
        Me.Controls.Add(Me.CardMovementGridControl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmMembersAtMachines"
        Me.Text = "Members at machines"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CardMovementBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CardMovementGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barpause As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents CardMovementGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents CardMovementBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colMemberName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMachineId_In As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCardInTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents colTimeAtMachine As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZone As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVenue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barSaveLayout As DevExpress.XtraBars.BarButtonItem
End Class
