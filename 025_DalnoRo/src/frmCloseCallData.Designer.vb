<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCloseCallData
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
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.barPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.barScheduleReport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDateFromTo = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPeriodTimes = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStartDay = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.CMCancelDataDirectBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMachineId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotifcationName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCancelDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMachineGroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCancelledBy = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactTypeChoicesString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEscalationLevel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNFCMachineId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCancelMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SidePanel1 = New DevExpress.XtraEditors.SidePanel()
        Me.DateControl1 = New NMControls.DateControl()
        Me.ceShowOnlyMG = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CMCancelDataDirectBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SidePanel1.SuspendLayout()
        CType(Me.ceShowOnlyMG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.BarDelete, Me.BarExit, Me.BarDateFromTo, Me.BarPeriodTimes, Me.BarStartDay, Me.BarStaticItem1, Me.BarStaticItem2, Me.BarStaticItem3, Me.BarSubItem1, Me.BarSubItem2, Me.barPrint, Me.barScheduleReport})
        Me.BarManager1.MaxItemId = 13
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barPrint, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barScheduleReport, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Today"
        Me.BarSubItem2.Id = 10
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "One Day"
        Me.BarSubItem1.Id = 9
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'barPrint
        '
        Me.barPrint.Caption = "Print"
        Me.barPrint.Id = 11
        Me.barPrint.ImageOptions.Image = My.Resources.Resources._32_Print
        Me.barPrint.Name = "barPrint"
        '
        'barScheduleReport
        '
        Me.barScheduleReport.Caption = "Schedule Report"
        Me.barScheduleReport.Id = 12
        Me.barScheduleReport.ImageOptions.Image = My.Resources.Resources.Sound_Fade_Out
        Me.barScheduleReport.Name = "barScheduleReport"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1384, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 718)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1384, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 678)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1384, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 678)
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.Id = 0
        Me.BarSave.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.BarSave.Name = "BarSave"
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete"
        Me.BarDelete.Id = 1
        Me.BarDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
        Me.BarDelete.Name = "BarDelete"
        '
        'BarDateFromTo
        '
        Me.BarDateFromTo.Caption = "Date from"
        Me.BarDateFromTo.Id = 3
        Me.BarDateFromTo.Name = "BarDateFromTo"
        '
        'BarPeriodTimes
        '
        Me.BarPeriodTimes.Caption = "BarButtonItem1"
        Me.BarPeriodTimes.Id = 4
        Me.BarPeriodTimes.Name = "BarPeriodTimes"
        '
        'BarStartDay
        '
        Me.BarStartDay.Caption = "BarButtonItem1"
        Me.BarStartDay.Id = 5
        Me.BarStartDay.Name = "BarStartDay"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "BarStaticItem1"
        Me.BarStaticItem1.Id = 6
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Caption = "BarStaticItem2"
        Me.BarStaticItem2.Id = 7
        Me.BarStaticItem2.Name = "BarStaticItem2"
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Caption = "BarStaticItem3"
        Me.BarStaticItem3.Id = 8
        Me.BarStaticItem3.Name = "BarStaticItem3"
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.CMCancelDataDirectBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(306, 40)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1078, 678)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'CMCancelDataDirectBindingSource
        '
        Me.CMCancelDataDirectBindingSource.DataSource = GetType(DAL.OBJ.CMCancelDataDirect)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMachineId, Me.colNotifcationName, Me.colCancelDate, Me.colMachineGroup, Me.colUserID, Me.colCancelledBy, Me.colMemberId, Me.colMemberName, Me.colContactTypeChoicesString, Me.colEscalationLevel, Me.colNFCMachineId, Me.colCancelMessage})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowIndicator = False
        '
        'colMachineId
        '
        Me.colMachineId.FieldName = "MachineId"
        Me.colMachineId.Name = "colMachineId"
        Me.colMachineId.Visible = True
        Me.colMachineId.VisibleIndex = 1
        Me.colMachineId.Width = 60
        '
        'colNotifcationName
        '
        Me.colNotifcationName.FieldName = "NotifcationName"
        Me.colNotifcationName.Name = "colNotifcationName"
        Me.colNotifcationName.Visible = True
        Me.colNotifcationName.VisibleIndex = 2
        Me.colNotifcationName.Width = 96
        '
        'colCancelDate
        '
        Me.colCancelDate.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm:ss"
        Me.colCancelDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCancelDate.FieldName = "CancelDate"
        Me.colCancelDate.Name = "colCancelDate"
        Me.colCancelDate.Visible = True
        Me.colCancelDate.VisibleIndex = 0
        Me.colCancelDate.Width = 140
        '
        'colMachineGroup
        '
        Me.colMachineGroup.FieldName = "MachineGroup"
        Me.colMachineGroup.Name = "colMachineGroup"
        Me.colMachineGroup.Visible = True
        Me.colMachineGroup.VisibleIndex = 3
        Me.colMachineGroup.Width = 99
        '
        'colUserID
        '
        Me.colUserID.Caption = "User Id"
        Me.colUserID.FieldName = "UserID"
        Me.colUserID.Name = "colUserID"
        Me.colUserID.Visible = True
        Me.colUserID.VisibleIndex = 4
        Me.colUserID.Width = 85
        '
        'colCancelledBy
        '
        Me.colCancelledBy.Caption = "Closed By"
        Me.colCancelledBy.FieldName = "CancelledBy"
        Me.colCancelledBy.Name = "colCancelledBy"
        Me.colCancelledBy.Visible = True
        Me.colCancelledBy.VisibleIndex = 6
        Me.colCancelledBy.Width = 91
        '
        'colMemberId
        '
        Me.colMemberId.FieldName = "MemberId"
        Me.colMemberId.Name = "colMemberId"
        Me.colMemberId.Visible = True
        Me.colMemberId.VisibleIndex = 5
        '
        'colMemberName
        '
        Me.colMemberName.FieldName = "MemberName"
        Me.colMemberName.Name = "colMemberName"
        Me.colMemberName.Visible = True
        Me.colMemberName.VisibleIndex = 7
        Me.colMemberName.Width = 104
        '
        'colContactTypeChoicesString
        '
        Me.colContactTypeChoicesString.Caption = "ContactType"
        Me.colContactTypeChoicesString.FieldName = "ContactTypeChoicesString"
        Me.colContactTypeChoicesString.Name = "colContactTypeChoicesString"
        Me.colContactTypeChoicesString.Visible = True
        Me.colContactTypeChoicesString.VisibleIndex = 8
        Me.colContactTypeChoicesString.Width = 79
        '
        'colEscalationLevel
        '
        Me.colEscalationLevel.FieldName = "EscalationLevel"
        Me.colEscalationLevel.Name = "colEscalationLevel"
        Me.colEscalationLevel.Visible = True
        Me.colEscalationLevel.VisibleIndex = 9
        Me.colEscalationLevel.Width = 96
        '
        'colNFCMachineId
        '
        Me.colNFCMachineId.FieldName = "NFCMachineId"
        Me.colNFCMachineId.Name = "colNFCMachineId"
        Me.colNFCMachineId.Visible = True
        Me.colNFCMachineId.VisibleIndex = 10
        Me.colNFCMachineId.Width = 82
        '
        'colCancelMessage
        '
        Me.colCancelMessage.FieldName = "CancelMessage"
        Me.colCancelMessage.Name = "colCancelMessage"
        Me.colCancelMessage.Visible = True
        Me.colCancelMessage.VisibleIndex = 11
        Me.colCancelMessage.Width = 227
        '
        'SidePanel1
        '
        Me.SidePanel1.Controls.Add(Me.LabelControl1)
        Me.SidePanel1.Controls.Add(Me.ceShowOnlyMG)
        Me.SidePanel1.Controls.Add(Me.DateControl1)
        Me.SidePanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.SidePanel1.Location = New System.Drawing.Point(0, 40)
        Me.SidePanel1.Name = "SidePanel1"
        Me.SidePanel1.Size = New System.Drawing.Size(306, 678)
        Me.SidePanel1.TabIndex = 5
        Me.SidePanel1.Text = "SidePanel1"
        '
        'DateControl1
        '
        Me.DateControl1.BackColor = System.Drawing.Color.Transparent
        Me.DateControl1.BarDateFromTo = Me.BarStaticItem1
        Me.DateControl1.BarPeriodTimes = Me.BarSubItem1
        Me.DateControl1.BarStartDay = Me.BarSubItem2
        Me.DateControl1.egbGrouping = Nothing
        Me.DateControl1.Location = New System.Drawing.Point(3, 3)
        Me.DateControl1.Name = "DateControl1"
        Me.DateControl1.ShouldSerialiseOndateChange = False
        Me.DateControl1.Size = New System.Drawing.Size(301, 179)
        Me.DateControl1.TabIndex = 0
        '
        'ceShowOnlyMG
        '
        Me.ceShowOnlyMG.Location = New System.Drawing.Point(264, 198)
        Me.ceShowOnlyMG.MenuManager = Me.BarManager1
        Me.ceShowOnlyMG.Name = "ceShowOnlyMG"
        Me.ceShowOnlyMG.Properties.Appearance.Options.UseTextOptions = True
        Me.ceShowOnlyMG.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ceShowOnlyMG.Properties.Caption = ""
        Me.ceShowOnlyMG.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ceShowOnlyMG.Size = New System.Drawing.Size(20, 20)
        Me.ceShowOnlyMG.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(30, 201)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(191, 13)
        Me.LabelControl1.TabIndex = 3
        Me.LabelControl1.Text = "Show Only Machine Group Cancellations"
        '
        'frmCloseCallData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1384, 718)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.SidePanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmCloseCallData"
        Me.Text = "Close Call Data"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CMCancelDataDirectBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SidePanel1.ResumeLayout(False)
        Me.SidePanel1.PerformLayout()
        CType(Me.ceShowOnlyMG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SidePanel1 As DevExpress.XtraEditors.SidePanel
    Friend WithEvents BarDateFromTo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarPeriodTimes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStartDay As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DateControl1 As NMControls.DateControl
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents CMCancelDataDirectBindingSource As BindingSource
    Friend WithEvents colMachineId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCancelDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotifcationName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMachineGroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUserID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCancelledBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colContactTypeChoicesString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEscalationLevel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNFCMachineId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCancelMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barScheduleReport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ceShowOnlyMG As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
End Class
