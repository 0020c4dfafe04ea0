<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCardMovements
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
        Me.barPauseResume = New DevExpress.XtraBars.BarButtonItem()
        Me.barStartDate = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.BarViewStartTime = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemStartTimeEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarUpdate = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.CardMovementDirectBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CardMovementDirectGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colZoneName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCardInTimeString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCardOutTimeString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMachineId_In = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMachineId_Out = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMovementStatusString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemStartTimeEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CardMovementDirectBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CardMovementDirectGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.BarDelete, Me.BarExit, Me.barName, Me.BarUpdate, Me.barPauseResume, Me.BarViewStartTime, Me.BarStaticItem1, Me.barStartDate})
        Me.BarManager1.MaxItemId = 9
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemStartTimeEdit, Me.RepositoryItemDateEdit1})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barPauseResume, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(CType((DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width), DevExpress.XtraBars.BarLinkUserDefines), Me.barStartDate, "", False, True, True, 119, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(CType((DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width), DevExpress.XtraBars.BarLinkUserDefines), Me.BarViewStartTime, "", False, True, True, 146, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barPauseResume
        '
        Me.barPauseResume.Caption = "Pause Update"
        Me.barPauseResume.Id = 5
        Me.barPauseResume.ImageOptions.Image = My.Resources.Resources._32_Flag_Blue
        Me.barPauseResume.Name = "barPauseResume"
        '
        'barStartDate
        '
        Me.barStartDate.Caption = "View Start Date"
        Me.barStartDate.Edit = Me.RepositoryItemDateEdit1
        Me.barStartDate.Enabled = False
        Me.barStartDate.Id = 8
        Me.barStartDate.Name = "barStartDate"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'BarViewStartTime
        '
        Me.BarViewStartTime.Caption = "View Start Time"
        Me.BarViewStartTime.Edit = Me.RepositoryItemStartTimeEdit
        Me.BarViewStartTime.Id = 6
        Me.BarViewStartTime.Name = "BarViewStartTime"
        '
        'RepositoryItemStartTimeEdit
        '
        Me.RepositoryItemStartTimeEdit.AutoHeight = False
        Me.RepositoryItemStartTimeEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemStartTimeEdit.Name = "StartTimeEdit"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(1408, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 734)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1408, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 694)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1408, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 694)
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Escalation Group"
        Me.BarAdd.Id = 0
        Me.BarAdd.ImageOptions.Image = My.Resources.Resources.Item_Add
        Me.BarAdd.Name = "BarAdd"
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete"
        Me.BarDelete.Id = 1
        Me.BarDelete.ImageOptions.Image = My.Resources.Resources.Delete_Red
        Me.BarDelete.Name = "BarDelete"
        '
        'barName
        '
        Me.barName.Caption = "Name"
        Me.barName.Id = 3
        Me.barName.Name = "barName"
        '
        'BarUpdate
        '
        Me.BarUpdate.Caption = "Update Escalations"
        Me.BarUpdate.Id = 4
        Me.BarUpdate.ImageOptions.Image = My.Resources.Resources.Database_Edit
        Me.BarUpdate.Name = "BarUpdate"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "Startdate"
        Me.BarStaticItem1.Id = 7
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'CardMovementDirectBindingSource
        '
        Me.CardMovementDirectBindingSource.DataSource = GetType(DAL.OBJ.CardMovementDirect)
        '
        'CardMovementDirectGridControl
        '
        Me.CardMovementDirectGridControl.DataSource = Me.CardMovementDirectBindingSource
        Me.CardMovementDirectGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CardMovementDirectGridControl.Location = New System.Drawing.Point(0, 40)
        Me.CardMovementDirectGridControl.MainView = Me.GridView2
        Me.CardMovementDirectGridControl.MenuManager = Me.BarManager1
        Me.CardMovementDirectGridControl.Name = "CardMovementDirectGridControl"
        Me.CardMovementDirectGridControl.Size = New System.Drawing.Size(1408, 694)
        Me.CardMovementDirectGridControl.TabIndex = 9
        Me.CardMovementDirectGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colZoneName, Me.colCardInTimeString, Me.colCardOutTimeString, Me.colMemberName, Me.colMemberId, Me.colMachineId_In, Me.colMachineId_Out, Me.colMovementStatusString})
        Me.GridView2.GridControl = Me.CardMovementDirectGridControl
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'colZoneName
        '
        Me.colZoneName.FieldName = "ZoneName"
        Me.colZoneName.Name = "colZoneName"
        Me.colZoneName.Visible = True
        Me.colZoneName.VisibleIndex = 0
        '
        'colCardInTimeString
        '
        Me.colCardInTimeString.Caption = "Card In Time"
        Me.colCardInTimeString.FieldName = "CardInTimeString"
        Me.colCardInTimeString.Name = "colCardInTimeString"
        Me.colCardInTimeString.Visible = True
        Me.colCardInTimeString.VisibleIndex = 1
        '
        'colCardOutTimeString
        '
        Me.colCardOutTimeString.Caption = "Card Out Time"
        Me.colCardOutTimeString.FieldName = "CardOutTimeString"
        Me.colCardOutTimeString.Name = "colCardOutTimeString"
        Me.colCardOutTimeString.Visible = True
        Me.colCardOutTimeString.VisibleIndex = 2
        '
        'colMemberName
        '
        Me.colMemberName.FieldName = "MemberName"
        Me.colMemberName.Name = "colMemberName"
        Me.colMemberName.Visible = True
        Me.colMemberName.VisibleIndex = 3
        '
        'colMemberId
        '
        Me.colMemberId.FieldName = "MemberId"
        Me.colMemberId.Name = "colMemberId"
        Me.colMemberId.Visible = True
        Me.colMemberId.VisibleIndex = 4
        '
        'colMachineId_In
        '
        Me.colMachineId_In.Caption = "MachineId In"
        Me.colMachineId_In.FieldName = "MachineId_In"
        Me.colMachineId_In.Name = "colMachineId_In"
        Me.colMachineId_In.Visible = True
        Me.colMachineId_In.VisibleIndex = 5
        '
        'colMachineId_Out
        '
        Me.colMachineId_Out.Caption = "MachineId Out"
        Me.colMachineId_Out.FieldName = "MachineId_Out"
        Me.colMachineId_Out.Name = "colMachineId_Out"
        Me.colMachineId_Out.Visible = True
        Me.colMachineId_Out.VisibleIndex = 6
        '
        'colMovementStatusString
        '
        Me.colMovementStatusString.Caption = "Status"
        Me.colMovementStatusString.FieldName = "MovementStatusString"
        Me.colMovementStatusString.Name = "colMovementStatusString"
        Me.colMovementStatusString.Visible = True
        Me.colMovementStatusString.VisibleIndex = 7
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'frmCardMovements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1408, 734)
        Me.Controls.Add(Me.CardMovementDirectGridControl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmCardMovements"
        Me.Text = "Todays Card Movements"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemStartTimeEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CardMovementDirectBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CardMovementDirectGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarUpdate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents CardMovementDirectGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents CardMovementDirectBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colMemberName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMachineId_In As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMachineId_Out As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barPauseResume As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colCardInTimeString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCardOutTimeString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMovementStatusString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZoneName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BarViewStartTime As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemStartTimeEdit As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit
    Friend WithEvents barStartDate As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
End Class
