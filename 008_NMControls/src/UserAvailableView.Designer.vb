<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserAvailableView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserAvailableView))
        Me.UserAvailableBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.gvUserAvailable = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAttandantName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDateTimeAdded = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastAvailableTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCallsCompleted = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMachine = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBreakName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colServiceDeviceNames = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHasCurrentMessages = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserGroups = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colImages = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBreakCountDown = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIdleTimeString = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserGroupImages = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIMStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsOnline = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZoneNames = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZoneImages = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCallsReceived = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTime_Received1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotifyEventName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ImageCollection32 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImageCollection16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        CType(Me.UserAvailableBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvUserAvailable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UserAvailableBindingSource
        '
        Me.UserAvailableBindingSource.DataSource = GetType(DAL.OBJ.UserAvailable)
        '
        'GridControl2
        '
        Me.GridControl2.DataMember = Nothing
        Me.GridControl2.DataSource = Me.UserAvailableBindingSource
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl2.Location = New System.Drawing.Point(0, 0)
        Me.GridControl2.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl2.MainView = Me.gvUserAvailable
        Me.GridControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(1716, 607)
        Me.GridControl2.TabIndex = 4
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvUserAvailable, Me.GridView3})
        '
        'gvUserAvailable
        '
        Me.gvUserAvailable.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAttandantName, Me.colDateTimeAdded, Me.colLastAvailableTime, Me.colCallsCompleted, Me.colMachine, Me.colBreakName, Me.colServiceDeviceNames, Me.colHasCurrentMessages, Me.colUserGroups, Me.colImages, Me.colBreakCountDown, Me.colIdleTimeString, Me.colUserGroupImages, Me.colIMStatus, Me.colIsOnline, Me.colZoneNames, Me.colZoneImages, Me.colCallsReceived})
        Me.gvUserAvailable.GridControl = Me.GridControl2
        Me.gvUserAvailable.Name = "gvUserAvailable"
        Me.gvUserAvailable.OptionsBehavior.Editable = False
        Me.gvUserAvailable.OptionsDetail.EnableMasterViewMode = False
        Me.gvUserAvailable.OptionsView.ShowDetailButtons = False
        Me.gvUserAvailable.OptionsView.ShowGroupPanel = False
        Me.gvUserAvailable.OptionsView.ShowIndicator = False
        '
        'colAttandantName
        '
        Me.colAttandantName.Caption = "Attendant"
        Me.colAttandantName.FieldName = "AttandantName"
        Me.colAttandantName.Name = "colAttandantName"
        Me.colAttandantName.OptionsColumn.ReadOnly = True
        Me.colAttandantName.Visible = True
        Me.colAttandantName.VisibleIndex = 0
        Me.colAttandantName.Width = 182
        '
        'colDateTimeAdded
        '
        Me.colDateTimeAdded.Caption = "Login"
        Me.colDateTimeAdded.DisplayFormat.FormatString = "T"
        Me.colDateTimeAdded.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colDateTimeAdded.FieldName = "DateTimeAdded"
        Me.colDateTimeAdded.Name = "colDateTimeAdded"
        Me.colDateTimeAdded.OptionsColumn.ReadOnly = True
        Me.colDateTimeAdded.Visible = True
        Me.colDateTimeAdded.VisibleIndex = 1
        Me.colDateTimeAdded.Width = 91
        '
        'colLastAvailableTime
        '
        Me.colLastAvailableTime.Caption = "Last Available"
        Me.colLastAvailableTime.DisplayFormat.FormatString = "T"
        Me.colLastAvailableTime.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colLastAvailableTime.FieldName = "LastAvailableTime"
        Me.colLastAvailableTime.Name = "colLastAvailableTime"
        Me.colLastAvailableTime.OptionsColumn.ReadOnly = True
        Me.colLastAvailableTime.Visible = True
        Me.colLastAvailableTime.VisibleIndex = 2
        Me.colLastAvailableTime.Width = 95
        '
        'colCallsCompleted
        '
        Me.colCallsCompleted.AppearanceCell.Options.UseTextOptions = True
        Me.colCallsCompleted.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCallsCompleted.Caption = "Calls Complete"
        Me.colCallsCompleted.FieldName = "CallsCompleted"
        Me.colCallsCompleted.Name = "colCallsCompleted"
        Me.colCallsCompleted.Visible = True
        Me.colCallsCompleted.VisibleIndex = 3
        Me.colCallsCompleted.Width = 121
        '
        'colMachine
        '
        Me.colMachine.Caption = "Machine "
        Me.colMachine.FieldName = "Machine"
        Me.colMachine.Name = "colMachine"
        Me.colMachine.OptionsColumn.ReadOnly = True
        Me.colMachine.Visible = True
        Me.colMachine.VisibleIndex = 4
        Me.colMachine.Width = 106
        '
        'colBreakName
        '
        Me.colBreakName.Caption = "Break"
        Me.colBreakName.FieldName = "BreakName"
        Me.colBreakName.Name = "colBreakName"
        Me.colBreakName.OptionsColumn.ReadOnly = True
        Me.colBreakName.Visible = True
        Me.colBreakName.VisibleIndex = 5
        Me.colBreakName.Width = 84
        '
        'colServiceDeviceNames
        '
        Me.colServiceDeviceNames.Caption = "Device"
        Me.colServiceDeviceNames.FieldName = "ServiceDeviceNames"
        Me.colServiceDeviceNames.Name = "colServiceDeviceNames"
        Me.colServiceDeviceNames.Visible = True
        Me.colServiceDeviceNames.VisibleIndex = 6
        Me.colServiceDeviceNames.Width = 102
        '
        'colHasCurrentMessages
        '
        Me.colHasCurrentMessages.Caption = "Is Attending Machine"
        Me.colHasCurrentMessages.FieldName = "HasCurrentMessages"
        Me.colHasCurrentMessages.Name = "colHasCurrentMessages"
        Me.colHasCurrentMessages.OptionsColumn.ReadOnly = True
        Me.colHasCurrentMessages.Visible = True
        Me.colHasCurrentMessages.VisibleIndex = 7
        Me.colHasCurrentMessages.Width = 121
        '
        'colUserGroups
        '
        Me.colUserGroups.FieldName = "UserGroups"
        Me.colUserGroups.Name = "colUserGroups"
        Me.colUserGroups.OptionsColumn.ReadOnly = True
        Me.colUserGroups.Visible = True
        Me.colUserGroups.VisibleIndex = 8
        '
        'colImages
        '
        Me.colImages.Caption = "Notifications"
        Me.colImages.FieldName = "Images"
        Me.colImages.Name = "colImages"
        Me.colImages.OptionsColumn.ReadOnly = True
        Me.colImages.Visible = True
        Me.colImages.VisibleIndex = 9
        Me.colImages.Width = 89
        '
        'colBreakCountDown
        '
        Me.colBreakCountDown.Caption = "Break Ends"
        Me.colBreakCountDown.FieldName = "BreakCountDown"
        Me.colBreakCountDown.Name = "colBreakCountDown"
        Me.colBreakCountDown.Visible = True
        Me.colBreakCountDown.VisibleIndex = 10
        Me.colBreakCountDown.Width = 114
        '
        'colIdleTimeString
        '
        Me.colIdleTimeString.Caption = "Idle"
        Me.colIdleTimeString.FieldName = "IdleTimeString"
        Me.colIdleTimeString.Name = "colIdleTimeString"
        Me.colIdleTimeString.Visible = True
        Me.colIdleTimeString.VisibleIndex = 11
        Me.colIdleTimeString.Width = 84
        '
        'colUserGroupImages
        '
        Me.colUserGroupImages.Caption = "Groups"
        Me.colUserGroupImages.FieldName = "UserGroupImages"
        Me.colUserGroupImages.Name = "colUserGroupImages"
        Me.colUserGroupImages.Visible = True
        Me.colUserGroupImages.VisibleIndex = 12
        Me.colUserGroupImages.Width = 117
        '
        'colIMStatus
        '
        Me.colIMStatus.FieldName = "IMStatus"
        Me.colIMStatus.Name = "colIMStatus"
        Me.colIMStatus.Visible = True
        Me.colIMStatus.VisibleIndex = 13
        Me.colIMStatus.Width = 58
        '
        'colIsOnline
        '
        Me.colIsOnline.FieldName = "IsOnline"
        Me.colIsOnline.Name = "colIsOnline"
        Me.colIsOnline.Visible = True
        Me.colIsOnline.VisibleIndex = 14
        Me.colIsOnline.Width = 69
        '
        'colZoneNames
        '
        Me.colZoneNames.Caption = "Zone Names"
        Me.colZoneNames.FieldName = "ZoneNames"
        Me.colZoneNames.Name = "colZoneNames"
        Me.colZoneNames.Visible = True
        Me.colZoneNames.VisibleIndex = 15
        Me.colZoneNames.Width = 74
        '
        'colZoneImages
        '
        Me.colZoneImages.Caption = "Zones"
        Me.colZoneImages.FieldName = "ZoneImages"
        Me.colZoneImages.Name = "colZoneImages"
        Me.colZoneImages.Visible = True
        Me.colZoneImages.VisibleIndex = 16
        Me.colZoneImages.Width = 60
        '
        'colCallsReceived
        '
        Me.colCallsReceived.FieldName = "CallsReceived"
        Me.colCallsReceived.Name = "colCallsReceived"
        Me.colCallsReceived.Visible = True
        Me.colCallsReceived.VisibleIndex = 17
        Me.colCallsReceived.Width = 72
        '
        'GridView3
        '
        Me.GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTime_Received1, Me.colNotifyEventName})
        Me.GridView3.GridControl = Me.GridControl2
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsCustomization.AllowColumnMoving = False
        Me.GridView3.OptionsCustomization.AllowColumnResizing = False
        Me.GridView3.OptionsCustomization.AllowFilter = False
        Me.GridView3.OptionsDetail.AllowOnlyOneMasterRowExpanded = True
        Me.GridView3.OptionsDetail.ShowDetailTabs = False
        Me.GridView3.OptionsDetail.SmartDetailExpand = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        '
        'colTime_Received1
        '
        Me.colTime_Received1.FieldName = "Time_Received"
        Me.colTime_Received1.Name = "colTime_Received1"
        Me.colTime_Received1.Visible = True
        Me.colTime_Received1.VisibleIndex = 0
        '
        'colNotifyEventName
        '
        Me.colNotifyEventName.Caption = "Notification"
        Me.colNotifyEventName.FieldName = "NotifyEventName"
        Me.colNotifyEventName.Name = "colNotifyEventName"
        Me.colNotifyEventName.OptionsColumn.AllowEdit = False
        Me.colNotifyEventName.OptionsColumn.AllowFocus = False
        Me.colNotifyEventName.Visible = True
        Me.colNotifyEventName.VisibleIndex = 1
        Me.colNotifyEventName.Width = 165
        '
        'ImageCollection32
        '
        Me.ImageCollection32.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageCollection32.ImageStream = CType(resources.GetObject("ImageCollection32.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection32.Images.SetKeyName(0, "Drinks.png")
        Me.ImageCollection32.Images.SetKeyName(1, "Maintainance.png")
        Me.ImageCollection32.Images.SetKeyName(2, "Service.ico")
        Me.ImageCollection32.Images.SetKeyName(3, "VIP.png")
        Me.ImageCollection32.Images.SetKeyName(4, "Waiter.ico")
        '
        'ImageCollection16
        '
        Me.ImageCollection16.ImageStream = CType(resources.GetObject("ImageCollection16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection16.Images.SetKeyName(0, "Drinks.png")
        Me.ImageCollection16.Images.SetKeyName(1, "Maintainance.png")
        Me.ImageCollection16.Images.SetKeyName(2, "Service.ico")
        Me.ImageCollection16.Images.SetKeyName(3, "VIP.png")
        Me.ImageCollection16.Images.SetKeyName(4, "Waiter.ico")
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'UserAvailableView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControl2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "UserAvailableView"
        Me.Size = New System.Drawing.Size(1716, 607)
        CType(Me.UserAvailableBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvUserAvailable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UserAvailableBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colTime_Received1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotifyEventName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gvUserAvailable As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAttandantName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMachine As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBreakName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colHasCurrentMessages As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUserGroups As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDateTimeAdded As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCallsCompleted As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastAvailableTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ImageCollection32 As DevExpress.Utils.ImageCollection
    Friend WithEvents ImageCollection16 As DevExpress.Utils.ImageCollection
    Friend WithEvents colBreakCountDown As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIdleTimeString As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents colUserGroupImages As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colImages As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIMStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsOnline As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colServiceDeviceNames As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents colZoneNames As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZoneImages As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCallsReceived As DevExpress.XtraGrid.Columns.GridColumn

End Class
