<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTagEdit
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
        Me.barEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.TagStartTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.tagereaderBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TagNumLengthTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IpAddressTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RemotePortTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Zone_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ZoneSequence_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.RegularConnectSecondsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TimeoutMSTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForTagStart = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTagNumLength = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIpAddress = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRemotePort = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZone_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForZoneSequence_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRegularConnectSeconds = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTimeoutMS = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TranslateByteTypeImageComboBoxEdit = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.ItemForTranslateByteType = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.TagStartTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tagereaderBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TagNumLengthTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IpAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemotePortTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zone_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneSequence_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegularConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeoutMSTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTagStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTagNumLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIpAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZone_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForZoneSequence_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTimeoutMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TranslateByteTypeImageComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTranslateByteType, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.barDelete, Me.BarExit, Me.barEdit})
        Me.BarManager1.MaxItemId = 4
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barEdit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barEdit
        '
        Me.barEdit.Caption = "Save"
        Me.barEdit.Id = 3
        Me.barEdit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._32_Save
        Me.barEdit.Name = "barEdit"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._32_Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(833, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 640)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(833, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 593)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(833, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 593)
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Notification"
        Me.BarAdd.Id = 0
        Me.BarAdd.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Plus
        Me.BarAdd.Name = "BarAdd"
        '
        'barDelete
        '
        Me.barDelete.Caption = "Delete Notification"
        Me.barDelete.Id = 1
        Me.barDelete.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._32_Delete_Red
        Me.barDelete.Name = "barDelete"
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.TagStartTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TagNumLengthTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IpAddressTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RemotePortTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Zone_ParentLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ZoneSequence_ParentLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RegularConnectSecondsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TimeoutMSTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TranslateByteTypeImageComboBoxEdit)
        Me.DataLayoutControl1.DataSource = Me.tagereaderBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(54, 76)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(643, 500)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'TagStartTextEdit
        '
        Me.TagStartTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "TagStart", True))
        Me.TagStartTextEdit.Location = New System.Drawing.Point(151, 75)
        Me.TagStartTextEdit.MenuManager = Me.BarManager1
        Me.TagStartTextEdit.Name = "TagStartTextEdit"
        Me.TagStartTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.TagStartTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TagStartTextEdit.Properties.Mask.EditMask = "N0"
        Me.TagStartTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TagStartTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TagStartTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.TagStartTextEdit.StyleController = Me.DataLayoutControl1
        Me.TagStartTextEdit.TabIndex = 4
        '
        'tagereaderBindingSource
        '
        Me.tagereaderBindingSource.DataSource = GetType(DAL.OBJ.TagReader)
        '
        'TagNumLengthTextEdit
        '
        Me.TagNumLengthTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "TagNumLength", True))
        Me.TagNumLengthTextEdit.Location = New System.Drawing.Point(151, 125)
        Me.TagNumLengthTextEdit.MenuManager = Me.BarManager1
        Me.TagNumLengthTextEdit.Name = "TagNumLengthTextEdit"
        Me.TagNumLengthTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.TagNumLengthTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TagNumLengthTextEdit.Properties.Mask.EditMask = "N0"
        Me.TagNumLengthTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TagNumLengthTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TagNumLengthTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.TagNumLengthTextEdit.StyleController = Me.DataLayoutControl1
        Me.TagNumLengthTextEdit.TabIndex = 5
        '
        'IpAddressTextEdit
        '
        Me.IpAddressTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "IpAddress", True))
        Me.IpAddressTextEdit.Location = New System.Drawing.Point(151, 175)
        Me.IpAddressTextEdit.MenuManager = Me.BarManager1
        Me.IpAddressTextEdit.Name = "IpAddressTextEdit"
        Me.IpAddressTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.IpAddressTextEdit.StyleController = Me.DataLayoutControl1
        Me.IpAddressTextEdit.TabIndex = 6
        '
        'RemotePortTextEdit
        '
        Me.RemotePortTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "RemotePort", True))
        Me.RemotePortTextEdit.Location = New System.Drawing.Point(151, 225)
        Me.RemotePortTextEdit.MenuManager = Me.BarManager1
        Me.RemotePortTextEdit.Name = "RemotePortTextEdit"
        Me.RemotePortTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.RemotePortTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RemotePortTextEdit.Properties.Mask.EditMask = "N0"
        Me.RemotePortTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RemotePortTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.RemotePortTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.RemotePortTextEdit.StyleController = Me.DataLayoutControl1
        Me.RemotePortTextEdit.TabIndex = 7
        '
        'Zone_ParentLookUpEdit
        '
        Me.Zone_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "Zone_Parent", True))
        Me.Zone_ParentLookUpEdit.Location = New System.Drawing.Point(151, 275)
        Me.Zone_ParentLookUpEdit.MenuManager = Me.BarManager1
        Me.Zone_ParentLookUpEdit.Name = "Zone_ParentLookUpEdit"
        Me.Zone_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Zone_ParentLookUpEdit.Properties.NullText = ""
        Me.Zone_ParentLookUpEdit.Size = New System.Drawing.Size(467, 20)
        Me.Zone_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.Zone_ParentLookUpEdit.TabIndex = 8
        '
        'ZoneSequence_ParentLookUpEdit
        '
        Me.ZoneSequence_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "ZoneSequence_Parent", True))
        Me.ZoneSequence_ParentLookUpEdit.Location = New System.Drawing.Point(151, 325)
        Me.ZoneSequence_ParentLookUpEdit.MenuManager = Me.BarManager1
        Me.ZoneSequence_ParentLookUpEdit.Name = "ZoneSequence_ParentLookUpEdit"
        Me.ZoneSequence_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ZoneSequence_ParentLookUpEdit.Properties.NullText = ""
        Me.ZoneSequence_ParentLookUpEdit.Size = New System.Drawing.Size(467, 20)
        Me.ZoneSequence_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.ZoneSequence_ParentLookUpEdit.TabIndex = 9
        '
        'RegularConnectSecondsTextEdit
        '
        Me.RegularConnectSecondsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "RegularConnectSeconds", True))
        Me.RegularConnectSecondsTextEdit.Location = New System.Drawing.Point(151, 375)
        Me.RegularConnectSecondsTextEdit.MenuManager = Me.BarManager1
        Me.RegularConnectSecondsTextEdit.Name = "RegularConnectSecondsTextEdit"
        Me.RegularConnectSecondsTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.RegularConnectSecondsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RegularConnectSecondsTextEdit.Properties.Mask.EditMask = "N0"
        Me.RegularConnectSecondsTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RegularConnectSecondsTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.RegularConnectSecondsTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.RegularConnectSecondsTextEdit.StyleController = Me.DataLayoutControl1
        Me.RegularConnectSecondsTextEdit.TabIndex = 10
        '
        'TimeoutMSTextEdit
        '
        Me.TimeoutMSTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "TimeoutMS", True))
        Me.TimeoutMSTextEdit.Location = New System.Drawing.Point(151, 425)
        Me.TimeoutMSTextEdit.MenuManager = Me.BarManager1
        Me.TimeoutMSTextEdit.Name = "TimeoutMSTextEdit"
        Me.TimeoutMSTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.TimeoutMSTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TimeoutMSTextEdit.Properties.Mask.EditMask = "N0"
        Me.TimeoutMSTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TimeoutMSTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TimeoutMSTextEdit.Size = New System.Drawing.Size(467, 20)
        Me.TimeoutMSTextEdit.StyleController = Me.DataLayoutControl1
        Me.TimeoutMSTextEdit.TabIndex = 11
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(643, 500)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForTagStart, Me.ItemForTagNumLength, Me.ItemForIpAddress, Me.ItemForRemotePort, Me.ItemForZone_Parent, Me.ItemForZoneSequence_Parent, Me.ItemForRegularConnectSeconds, Me.ItemForTimeoutMS, Me.ItemForTranslateByteType})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(623, 480)
        '
        'ItemForTagStart
        '
        Me.ItemForTagStart.Control = Me.TagStartTextEdit
        Me.ItemForTagStart.Location = New System.Drawing.Point(0, 50)
        Me.ItemForTagStart.Name = "ItemForTagStart"
        Me.ItemForTagStart.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTagStart.Size = New System.Drawing.Size(623, 50)
        Me.ItemForTagStart.Text = "Tag Start"
        Me.ItemForTagStart.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForTagNumLength
        '
        Me.ItemForTagNumLength.Control = Me.TagNumLengthTextEdit
        Me.ItemForTagNumLength.Location = New System.Drawing.Point(0, 100)
        Me.ItemForTagNumLength.Name = "ItemForTagNumLength"
        Me.ItemForTagNumLength.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTagNumLength.Size = New System.Drawing.Size(623, 50)
        Me.ItemForTagNumLength.Text = "Tag Num Length"
        Me.ItemForTagNumLength.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForIpAddress
        '
        Me.ItemForIpAddress.Control = Me.IpAddressTextEdit
        Me.ItemForIpAddress.Location = New System.Drawing.Point(0, 150)
        Me.ItemForIpAddress.Name = "ItemForIpAddress"
        Me.ItemForIpAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForIpAddress.Size = New System.Drawing.Size(623, 50)
        Me.ItemForIpAddress.Text = "Ip Address"
        Me.ItemForIpAddress.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForRemotePort
        '
        Me.ItemForRemotePort.Control = Me.RemotePortTextEdit
        Me.ItemForRemotePort.Location = New System.Drawing.Point(0, 200)
        Me.ItemForRemotePort.Name = "ItemForRemotePort"
        Me.ItemForRemotePort.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRemotePort.Size = New System.Drawing.Size(623, 50)
        Me.ItemForRemotePort.Text = "Remote Port"
        Me.ItemForRemotePort.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForZone_Parent
        '
        Me.ItemForZone_Parent.Control = Me.Zone_ParentLookUpEdit
        Me.ItemForZone_Parent.Location = New System.Drawing.Point(0, 250)
        Me.ItemForZone_Parent.Name = "ItemForZone_Parent"
        Me.ItemForZone_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForZone_Parent.Size = New System.Drawing.Size(623, 50)
        Me.ItemForZone_Parent.Text = "Zone"
        Me.ItemForZone_Parent.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForZoneSequence_Parent
        '
        Me.ItemForZoneSequence_Parent.Control = Me.ZoneSequence_ParentLookUpEdit
        Me.ItemForZoneSequence_Parent.Location = New System.Drawing.Point(0, 300)
        Me.ItemForZoneSequence_Parent.Name = "ItemForZoneSequence_Parent"
        Me.ItemForZoneSequence_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForZoneSequence_Parent.Size = New System.Drawing.Size(623, 50)
        Me.ItemForZoneSequence_Parent.Text = "Location"
        Me.ItemForZoneSequence_Parent.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForRegularConnectSeconds
        '
        Me.ItemForRegularConnectSeconds.Control = Me.RegularConnectSecondsTextEdit
        Me.ItemForRegularConnectSeconds.Location = New System.Drawing.Point(0, 350)
        Me.ItemForRegularConnectSeconds.Name = "ItemForRegularConnectSeconds"
        Me.ItemForRegularConnectSeconds.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRegularConnectSeconds.Size = New System.Drawing.Size(623, 50)
        Me.ItemForRegularConnectSeconds.Text = "Regular Connect Seconds"
        Me.ItemForRegularConnectSeconds.TextSize = New System.Drawing.Size(123, 13)
        '
        'ItemForTimeoutMS
        '
        Me.ItemForTimeoutMS.Control = Me.TimeoutMSTextEdit
        Me.ItemForTimeoutMS.Location = New System.Drawing.Point(0, 400)
        Me.ItemForTimeoutMS.Name = "ItemForTimeoutMS"
        Me.ItemForTimeoutMS.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTimeoutMS.Size = New System.Drawing.Size(623, 80)
        Me.ItemForTimeoutMS.Text = "Timeout MS"
        Me.ItemForTimeoutMS.TextSize = New System.Drawing.Size(123, 13)
        '
        'TranslateByteTypeImageComboBoxEdit
        '
        Me.TranslateByteTypeImageComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.tagereaderBindingSource, "TranslateByteType", True))
        Me.TranslateByteTypeImageComboBoxEdit.Location = New System.Drawing.Point(151, 25)
        Me.TranslateByteTypeImageComboBoxEdit.MenuManager = Me.BarManager1
        Me.TranslateByteTypeImageComboBoxEdit.Name = "TranslateByteTypeImageComboBoxEdit"
        Me.TranslateByteTypeImageComboBoxEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.TranslateByteTypeImageComboBoxEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TranslateByteTypeImageComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TranslateByteTypeImageComboBoxEdit.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("PlainText", NMApp.Devices.Tags.TranslateType.PLAINTEXT, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("ConvertToHex", NMApp.Devices.Tags.TranslateType.CONVERTTOHEX, 1)})
        Me.TranslateByteTypeImageComboBoxEdit.Properties.UseCtrlScroll = True
        Me.TranslateByteTypeImageComboBoxEdit.Size = New System.Drawing.Size(467, 20)
        Me.TranslateByteTypeImageComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.TranslateByteTypeImageComboBoxEdit.TabIndex = 12
        '
        'ItemForTranslateByteType
        '
        Me.ItemForTranslateByteType.Control = Me.TranslateByteTypeImageComboBoxEdit
        Me.ItemForTranslateByteType.Location = New System.Drawing.Point(0, 0)
        Me.ItemForTranslateByteType.Name = "ItemForTranslateByteType"
        Me.ItemForTranslateByteType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForTranslateByteType.Size = New System.Drawing.Size(623, 50)
        Me.ItemForTranslateByteType.Text = "Translate Byte Type"
        Me.ItemForTranslateByteType.TextSize = New System.Drawing.Size(123, 13)
        '
        'frmTagEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(833, 640)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmTagEdit"
        Me.Text = "Edit Count Me Event"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.TagStartTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tagereaderBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TagNumLengthTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IpAddressTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemotePortTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zone_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneSequence_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegularConnectSecondsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeoutMSTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTagStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTagNumLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIpAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZone_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForZoneSequence_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRegularConnectSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTimeoutMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TranslateByteTypeImageComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTranslateByteType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents tagereaderBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TagStartTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TagNumLengthTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IpAddressTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RemotePortTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Zone_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ZoneSequence_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents RegularConnectSecondsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TimeoutMSTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForTagStart As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTagNumLength As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIpAddress As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRemotePort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZone_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForZoneSequence_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRegularConnectSeconds As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTimeoutMS As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TranslateByteTypeImageComboBoxEdit As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents ItemForTranslateByteType As DevExpress.XtraLayout.LayoutControlItem
End Class
