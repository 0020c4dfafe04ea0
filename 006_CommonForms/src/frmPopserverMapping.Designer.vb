<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopserverMapping
    Inherits ADebug.DelegateForm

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
        Me.tbMessage = New System.Windows.Forms.TextBox()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barbreakdown = New DevExpress.XtraBars.BarButtonItem()
        Me.barAdditem = New DevExpress.XtraBars.BarButtonItem()
        Me.barInsert = New DevExpress.XtraBars.BarButtonItem()
        Me.barAddToplevel = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barTestMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.CurrentMessageBindingSource = New System.Windows.Forms.BindingSource()
        Me.MessageWithItemBindingSource = New System.Windows.Forms.BindingSource()
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.ProductNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Custom1TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Custom2TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Custom3TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Machine_IDStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MemberidTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NotifyEventNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ZoneNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForProductName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCustom1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCustom2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForCustom3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMemberid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMachine_IDString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZoneName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNotifyEventName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DbMappControl1 = New NMControls.DbMappControl()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMachineId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLocationid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNotificationType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberTierid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZoneSequenceID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZoneID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemberid1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom11 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom21 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustom31 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDirectTarget = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDirectMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsValidEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsValidSMS = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.gvMessage = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStrValue = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MessageWithItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.ProductNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Custom1TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Custom2TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Custom3TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Machine_IDStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemberidTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForProductName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCustom1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCustom2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCustom3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMemberid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMachine_IDString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZoneName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNotifyEventName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbMessage
        '
        Me.tbMessage.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbMessage.Location = New System.Drawing.Point(551, 0)
        Me.tbMessage.Multiline = True
        Me.tbMessage.Name = "tbMessage"
        Me.tbMessage.Size = New System.Drawing.Size(374, 462)
        Me.tbMessage.TabIndex = 14
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barbreakdown, Me.barAdditem, Me.barInsert, Me.barAddToplevel, Me.BarDelete, Me.barSave, Me.barExit, Me.barTestMessage})
        Me.BarManager1.MaxItemId = 8
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.FloatLocation = New System.Drawing.Point(383, 147)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbreakdown, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAdditem, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barInsert, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barAddToplevel, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barTestMessage, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Offset = 23
        Me.Bar1.Text = "Tools"
        '
        'barbreakdown
        '
        Me.barbreakdown.Caption = "Break down message"
        Me.barbreakdown.Id = 0
        Me.barbreakdown.ImageOptions.Image = Global.CommonForms.My.Resources.Resources._32_Site_Map
        Me.barbreakdown.Name = "barbreakdown"
        '
        'barAdditem
        '
        Me.barAdditem.Caption = "Add Map Item"
        Me.barAdditem.Id = 1
        Me.barAdditem.ImageOptions.Image = Global.CommonForms.My.Resources.Resources._32_Item_Add
        Me.barAdditem.Name = "barAdditem"
        '
        'barInsert
        '
        Me.barInsert.Caption = "Insert Map Item"
        Me.barInsert.Id = 2
        Me.barInsert.ImageOptions.Image = Global.CommonForms.My.Resources.Resources._32_DB_Previous
        Me.barInsert.ImageOptions.LargeImage = Global.CommonForms.My.Resources.Resources._32_DB_Previous
        Me.barInsert.Name = "barInsert"
        '
        'barAddToplevel
        '
        Me.barAddToplevel.Caption = "Add Top Level Item"
        Me.barAddToplevel.Id = 3
        Me.barAddToplevel.ImageOptions.Image = Global.CommonForms.My.Resources.Resources._32_Books
        Me.barAddToplevel.Name = "barAddToplevel"
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete Map Item"
        Me.BarDelete.Id = 4
        Me.BarDelete.ImageOptions.Image = Global.CommonForms.My.Resources.Resources._32_Delete_Red
        Me.BarDelete.Name = "BarDelete"
        '
        'barSave
        '
        Me.barSave.Caption = "Save to Database"
        Me.barSave.Id = 5
        Me.barSave.ImageOptions.Image = Global.CommonForms.My.Resources.Resources._32_Save
        Me.barSave.Name = "barSave"
        '
        'barTestMessage
        '
        Me.barTestMessage.Caption = "Create Test Message"
        Me.barTestMessage.Id = 7
        Me.barTestMessage.ImageOptions.Image = Global.CommonForms.My.Resources.Resources._32_Tab_Sheet_Add
        Me.barTestMessage.Name = "barTestMessage"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 6
        Me.barExit.ImageOptions.Image = Global.CommonForms.My.Resources.Resources._32_Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1231, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 738)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1231, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 691)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1231, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 691)
        '
        'CurrentMessageBindingSource
        '
        Me.CurrentMessageBindingSource.DataSource = GetType(DAL.OBJ.CurrentMessage)
        '
        'MessageWithItemBindingSource
        '
        Me.MessageWithItemBindingSource.DataSource = GetType(MsgDecoding.Decoding.MessageWithItem)
        '
        'StringWrapperBindingSource
        '
        Me.StringWrapperBindingSource.DataSource = GetType(CR.KV.KeyValueStrings)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.ProductNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Custom1TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Custom2TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Custom3TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Machine_IDStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MemberidTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NotifyEventNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZoneNameTextEdit)
        Me.DataLayoutControl1.DataSource = Me.CurrentMessageBindingSource
        Me.DataLayoutControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataLayoutControl1.Location = New System.Drawing.Point(925, 0)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(306, 462)
        Me.DataLayoutControl1.TabIndex = 34
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'ProductNameTextEdit
        '
        Me.ProductNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CurrentMessageBindingSource, "ProductName", True))
        Me.ProductNameTextEdit.Location = New System.Drawing.Point(105, 90)
        Me.ProductNameTextEdit.MenuManager = Me.BarManager1
        Me.ProductNameTextEdit.Name = "ProductNameTextEdit"
        Me.ProductNameTextEdit.Size = New System.Drawing.Size(189, 20)
        Me.ProductNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ProductNameTextEdit.TabIndex = 4
        '
        'Custom1TextEdit
        '
        Me.Custom1TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CurrentMessageBindingSource, "Custom1", True))
        Me.Custom1TextEdit.Location = New System.Drawing.Point(105, 162)
        Me.Custom1TextEdit.MenuManager = Me.BarManager1
        Me.Custom1TextEdit.Name = "Custom1TextEdit"
        Me.Custom1TextEdit.Properties.ReadOnly = True
        Me.Custom1TextEdit.Size = New System.Drawing.Size(189, 20)
        Me.Custom1TextEdit.StyleController = Me.DataLayoutControl1
        Me.Custom1TextEdit.TabIndex = 5
        '
        'Custom2TextEdit
        '
        Me.Custom2TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CurrentMessageBindingSource, "Custom2", True))
        Me.Custom2TextEdit.Location = New System.Drawing.Point(105, 198)
        Me.Custom2TextEdit.MenuManager = Me.BarManager1
        Me.Custom2TextEdit.Name = "Custom2TextEdit"
        Me.Custom2TextEdit.Properties.ReadOnly = True
        Me.Custom2TextEdit.Size = New System.Drawing.Size(189, 20)
        Me.Custom2TextEdit.StyleController = Me.DataLayoutControl1
        Me.Custom2TextEdit.TabIndex = 6
        '
        'Custom3TextEdit
        '
        Me.Custom3TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CurrentMessageBindingSource, "Custom3", True))
        Me.Custom3TextEdit.Location = New System.Drawing.Point(105, 234)
        Me.Custom3TextEdit.MenuManager = Me.BarManager1
        Me.Custom3TextEdit.Name = "Custom3TextEdit"
        Me.Custom3TextEdit.Properties.ReadOnly = True
        Me.Custom3TextEdit.Size = New System.Drawing.Size(189, 20)
        Me.Custom3TextEdit.StyleController = Me.DataLayoutControl1
        Me.Custom3TextEdit.TabIndex = 7
        '
        'Machine_IDStringTextEdit
        '
        Me.Machine_IDStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CurrentMessageBindingSource, "Machine_IDString", True))
        Me.Machine_IDStringTextEdit.Location = New System.Drawing.Point(105, 18)
        Me.Machine_IDStringTextEdit.MenuManager = Me.BarManager1
        Me.Machine_IDStringTextEdit.Name = "Machine_IDStringTextEdit"
        Me.Machine_IDStringTextEdit.Size = New System.Drawing.Size(189, 20)
        Me.Machine_IDStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.Machine_IDStringTextEdit.TabIndex = 8
        '
        'MemberidTextEdit
        '
        Me.MemberidTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CurrentMessageBindingSource, "Memberid", True))
        Me.MemberidTextEdit.Location = New System.Drawing.Point(105, 270)
        Me.MemberidTextEdit.MenuManager = Me.BarManager1
        Me.MemberidTextEdit.Name = "MemberidTextEdit"
        Me.MemberidTextEdit.Size = New System.Drawing.Size(189, 20)
        Me.MemberidTextEdit.StyleController = Me.DataLayoutControl1
        Me.MemberidTextEdit.TabIndex = 9
        '
        'NotifyEventNameTextEdit
        '
        Me.NotifyEventNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CurrentMessageBindingSource, "NotifyEventName", True))
        Me.NotifyEventNameTextEdit.Location = New System.Drawing.Point(105, 126)
        Me.NotifyEventNameTextEdit.MenuManager = Me.BarManager1
        Me.NotifyEventNameTextEdit.Name = "NotifyEventNameTextEdit"
        Me.NotifyEventNameTextEdit.Properties.ReadOnly = True
        Me.NotifyEventNameTextEdit.Size = New System.Drawing.Size(189, 20)
        Me.NotifyEventNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NotifyEventNameTextEdit.TabIndex = 10
        '
        'ZoneNameTextEdit
        '
        Me.ZoneNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CurrentMessageBindingSource, "ZoneName", True))
        Me.ZoneNameTextEdit.Location = New System.Drawing.Point(105, 54)
        Me.ZoneNameTextEdit.MenuManager = Me.BarManager1
        Me.ZoneNameTextEdit.Name = "ZoneNameTextEdit"
        Me.ZoneNameTextEdit.Properties.ReadOnly = True
        Me.ZoneNameTextEdit.Size = New System.Drawing.Size(189, 20)
        Me.ZoneNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.ZoneNameTextEdit.TabIndex = 11
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(306, 462)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForProductName, Me.ItemForCustom1, Me.ItemForCustom2, Me.ItemForCustom3, Me.ItemForMemberid, Me.ItemForMachine_IDString, Me.ItemForZoneName, Me.ItemForNotifyEventName})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(286, 442)
        '
        'ItemForProductName
        '
        Me.ItemForProductName.Control = Me.ProductNameTextEdit
        Me.ItemForProductName.Location = New System.Drawing.Point(0, 72)
        Me.ItemForProductName.Name = "ItemForProductName"
        Me.ItemForProductName.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 8)
        Me.ItemForProductName.Size = New System.Drawing.Size(286, 36)
        Me.ItemForProductName.Text = "Product Name"
        Me.ItemForProductName.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForCustom1
        '
        Me.ItemForCustom1.Control = Me.Custom1TextEdit
        Me.ItemForCustom1.Location = New System.Drawing.Point(0, 144)
        Me.ItemForCustom1.Name = "ItemForCustom1"
        Me.ItemForCustom1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 8)
        Me.ItemForCustom1.Size = New System.Drawing.Size(286, 36)
        Me.ItemForCustom1.Text = "Custom1"
        Me.ItemForCustom1.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForCustom2
        '
        Me.ItemForCustom2.Control = Me.Custom2TextEdit
        Me.ItemForCustom2.Location = New System.Drawing.Point(0, 180)
        Me.ItemForCustom2.Name = "ItemForCustom2"
        Me.ItemForCustom2.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 8)
        Me.ItemForCustom2.Size = New System.Drawing.Size(286, 36)
        Me.ItemForCustom2.Text = "Custom2"
        Me.ItemForCustom2.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForCustom3
        '
        Me.ItemForCustom3.Control = Me.Custom3TextEdit
        Me.ItemForCustom3.Location = New System.Drawing.Point(0, 216)
        Me.ItemForCustom3.Name = "ItemForCustom3"
        Me.ItemForCustom3.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 8)
        Me.ItemForCustom3.Size = New System.Drawing.Size(286, 36)
        Me.ItemForCustom3.Text = "Custom3"
        Me.ItemForCustom3.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForMemberid
        '
        Me.ItemForMemberid.Control = Me.MemberidTextEdit
        Me.ItemForMemberid.Location = New System.Drawing.Point(0, 252)
        Me.ItemForMemberid.Name = "ItemForMemberid"
        Me.ItemForMemberid.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 8)
        Me.ItemForMemberid.Size = New System.Drawing.Size(286, 190)
        Me.ItemForMemberid.Text = "Memberid"
        Me.ItemForMemberid.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForMachine_IDString
        '
        Me.ItemForMachine_IDString.Control = Me.Machine_IDStringTextEdit
        Me.ItemForMachine_IDString.Location = New System.Drawing.Point(0, 0)
        Me.ItemForMachine_IDString.Name = "ItemForMachine_IDString"
        Me.ItemForMachine_IDString.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 8)
        Me.ItemForMachine_IDString.Size = New System.Drawing.Size(286, 36)
        Me.ItemForMachine_IDString.Text = "Machine id"
        Me.ItemForMachine_IDString.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForZoneName
        '
        Me.ItemForZoneName.Control = Me.ZoneNameTextEdit
        Me.ItemForZoneName.Location = New System.Drawing.Point(0, 36)
        Me.ItemForZoneName.Name = "ItemForZoneName"
        Me.ItemForZoneName.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 8)
        Me.ItemForZoneName.Size = New System.Drawing.Size(286, 36)
        Me.ItemForZoneName.Text = "Zone Name"
        Me.ItemForZoneName.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForNotifyEventName
        '
        Me.ItemForNotifyEventName.Control = Me.NotifyEventNameTextEdit
        Me.ItemForNotifyEventName.Location = New System.Drawing.Point(0, 108)
        Me.ItemForNotifyEventName.Name = "ItemForNotifyEventName"
        Me.ItemForNotifyEventName.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 8)
        Me.ItemForNotifyEventName.Size = New System.Drawing.Size(286, 36)
        Me.ItemForNotifyEventName.Text = "Notify Event Name"
        Me.ItemForNotifyEventName.TextSize = New System.Drawing.Size(90, 13)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 47)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.DbMappControl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.tbMessage)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataLayoutControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel2.Controls.Add(Me.GridControl2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GridControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1231, 691)
        Me.SplitContainer1.SplitterDistance = 462
        Me.SplitContainer1.TabIndex = 44
        '
        'DbMappControl1
        '
        Me.DbMappControl1.BackColor = System.Drawing.Color.Transparent
        Me.DbMappControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DbMappControl1.Location = New System.Drawing.Point(0, 0)
        Me.DbMappControl1.Name = "DbMappControl1"
        Me.DbMappControl1.Size = New System.Drawing.Size(551, 462)
        Me.DbMappControl1.TabIndex = 35
        '
        'GridControl2
        '
        Me.GridControl2.DataSource = Me.MessageWithItemBindingSource
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GridControl2.Location = New System.Drawing.Point(0, 124)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.MenuManager = Me.BarManager1
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(1231, 101)
        Me.GridControl2.TabIndex = 41
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMachineId, Me.colLocationid, Me.colNotificationType, Me.colMemberTierid, Me.colZoneSequenceID, Me.colZoneID, Me.colMemberid1, Me.colProductName1, Me.colCustom11, Me.colCustom21, Me.colCustom31, Me.colProductID, Me.colDirectTarget, Me.colDirectMessage, Me.colIsValidEmail, Me.colIsValidSMS})
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'colMachineId
        '
        Me.colMachineId.FieldName = "MachineId"
        Me.colMachineId.Name = "colMachineId"
        Me.colMachineId.Visible = True
        Me.colMachineId.VisibleIndex = 0
        Me.colMachineId.Width = 73
        '
        'colLocationid
        '
        Me.colLocationid.FieldName = "Locationid"
        Me.colLocationid.Name = "colLocationid"
        Me.colLocationid.Visible = True
        Me.colLocationid.VisibleIndex = 1
        Me.colLocationid.Width = 73
        '
        'colNotificationType
        '
        Me.colNotificationType.FieldName = "NotificationType"
        Me.colNotificationType.Name = "colNotificationType"
        Me.colNotificationType.Visible = True
        Me.colNotificationType.VisibleIndex = 2
        Me.colNotificationType.Width = 73
        '
        'colMemberTierid
        '
        Me.colMemberTierid.FieldName = "MemberTierid"
        Me.colMemberTierid.Name = "colMemberTierid"
        Me.colMemberTierid.Visible = True
        Me.colMemberTierid.VisibleIndex = 3
        Me.colMemberTierid.Width = 73
        '
        'colZoneSequenceID
        '
        Me.colZoneSequenceID.FieldName = "ZoneSequenceID"
        Me.colZoneSequenceID.Name = "colZoneSequenceID"
        Me.colZoneSequenceID.Visible = True
        Me.colZoneSequenceID.VisibleIndex = 4
        Me.colZoneSequenceID.Width = 73
        '
        'colZoneID
        '
        Me.colZoneID.FieldName = "ZoneID"
        Me.colZoneID.Name = "colZoneID"
        Me.colZoneID.Visible = True
        Me.colZoneID.VisibleIndex = 5
        Me.colZoneID.Width = 73
        '
        'colMemberid1
        '
        Me.colMemberid1.FieldName = "Memberid"
        Me.colMemberid1.Name = "colMemberid1"
        Me.colMemberid1.Visible = True
        Me.colMemberid1.VisibleIndex = 6
        Me.colMemberid1.Width = 73
        '
        'colProductName1
        '
        Me.colProductName1.FieldName = "ProductName"
        Me.colProductName1.Name = "colProductName1"
        Me.colProductName1.Visible = True
        Me.colProductName1.VisibleIndex = 7
        Me.colProductName1.Width = 61
        '
        'colCustom11
        '
        Me.colCustom11.FieldName = "Custom1"
        Me.colCustom11.Name = "colCustom11"
        Me.colCustom11.Visible = True
        Me.colCustom11.VisibleIndex = 8
        Me.colCustom11.Width = 47
        '
        'colCustom21
        '
        Me.colCustom21.FieldName = "Custom2"
        Me.colCustom21.Name = "colCustom21"
        Me.colCustom21.Visible = True
        Me.colCustom21.VisibleIndex = 9
        Me.colCustom21.Width = 45
        '
        'colCustom31
        '
        Me.colCustom31.FieldName = "Custom3"
        Me.colCustom31.Name = "colCustom31"
        Me.colCustom31.Visible = True
        Me.colCustom31.VisibleIndex = 10
        Me.colCustom31.Width = 36
        '
        'colProductID
        '
        Me.colProductID.FieldName = "ProductID"
        Me.colProductID.Name = "colProductID"
        Me.colProductID.Visible = True
        Me.colProductID.VisibleIndex = 11
        Me.colProductID.Width = 96
        '
        'colDirectTarget
        '
        Me.colDirectTarget.FieldName = "DirectTarget"
        Me.colDirectTarget.Name = "colDirectTarget"
        Me.colDirectTarget.Visible = True
        Me.colDirectTarget.VisibleIndex = 12
        Me.colDirectTarget.Width = 120
        '
        'colDirectMessage
        '
        Me.colDirectMessage.FieldName = "DirectMessage"
        Me.colDirectMessage.Name = "colDirectMessage"
        Me.colDirectMessage.Visible = True
        Me.colDirectMessage.VisibleIndex = 13
        Me.colDirectMessage.Width = 145
        '
        'colIsValidEmail
        '
        Me.colIsValidEmail.FieldName = "IsValidEmail"
        Me.colIsValidEmail.Name = "colIsValidEmail"
        Me.colIsValidEmail.Visible = True
        Me.colIsValidEmail.VisibleIndex = 14
        '
        'colIsValidSMS
        '
        Me.colIsValidSMS.FieldName = "IsValidSMS"
        Me.colIsValidSMS.Name = "colIsValidSMS"
        Me.colIsValidSMS.Visible = True
        Me.colIsValidSMS.VisibleIndex = 15
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.StringWrapperBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.gvMessage
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1231, 225)
        Me.GridControl1.TabIndex = 40
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvMessage})
        '
        'gvMessage
        '
        Me.gvMessage.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStrValue})
        Me.gvMessage.GridControl = Me.GridControl1
        Me.gvMessage.Name = "gvMessage"
        Me.gvMessage.OptionsView.ShowColumnHeaders = False
        Me.gvMessage.OptionsView.ShowGroupPanel = False
        '
        'colStrValue
        '
        Me.colStrValue.FieldName = "Value"
        Me.colStrValue.Name = "colStrValue"
        Me.colStrValue.Visible = True
        Me.colStrValue.VisibleIndex = 0
        '
        'frmPopserverMapping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.CommonForms.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1231, 738)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmPopserverMapping"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pop3 Message Mapping"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentMessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MessageWithItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.ProductNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Custom1TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Custom2TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Custom3TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Machine_IDStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemberidTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForProductName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCustom1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCustom2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCustom3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMemberid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMachine_IDString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZoneName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNotifyEventName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbMessage As TextBox
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barbreakdown As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAdditem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barInsert As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAddToplevel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CurrentMessageBindingSource As BindingSource
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barTestMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MessageWithItemBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents ProductNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Custom1TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Custom2TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Custom3TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Machine_IDStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MemberidTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents NotifyEventNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ZoneNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForProductName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForCustom1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForCustom2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForCustom3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMemberid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMachine_IDString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZoneName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNotifyEventName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents StringWrapperBindingSource As BindingSource
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents DbMappControl1 As NMControls.DbMappControl
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colMachineId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLocationid As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNotificationType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberTierid As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZoneSequenceID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colZoneID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMemberid1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductName1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom11 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom21 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustom31 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDirectTarget As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDirectMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsValidEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsValidSMS As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvMessage As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colStrValue As DevExpress.XtraGrid.Columns.GridColumn
End Class
