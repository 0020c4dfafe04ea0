<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommPortConnection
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
		Dim CommPortSetings1 As NMApp.CommPortSetings = New NMApp.CommPortSetings()
		Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
		Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
		Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource()
		Me.cpPopup = New DevExpress.XtraEditors.PopupContainerEdit()
		Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl()
		Me.SerialSettings1 = New NMControls.SerialSettings()
		Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
		Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
		Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
		Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
		Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
		Me.ItemforCommPort = New DevExpress.XtraLayout.LayoutControlItem()
		Me.TargetEnumBindingSource = New System.Windows.Forms.BindingSource()
		Me.ConTypeEnumBindingSource = New System.Windows.Forms.BindingSource()
		Me.BarManager1 = New DevExpress.XtraBars.BarManager()
		Me.Bar1 = New DevExpress.XtraBars.Bar()
		Me.barSave = New DevExpress.XtraBars.BarButtonItem()
		Me.barExit = New DevExpress.XtraBars.BarButtonItem()
		Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
		Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
		Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
		Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
		CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.DataLayoutControl1.SuspendLayout()
		CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cpPopup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PopupContainerControl1.SuspendLayout()
		CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ItemforCommPort, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TargetEnumBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ConTypeEnumBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'DataLayoutControl1
		'
		Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
		Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
		Me.DataLayoutControl1.Controls.Add(Me.cpPopup)
		Me.DataLayoutControl1.DataSource = Me.NMConnectionBindingSource
		Me.DataLayoutControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.DataLayoutControl1.Location = New System.Drawing.Point(19, 63)
		Me.DataLayoutControl1.Name = "DataLayoutControl1"
		Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(530, 300, 250, 350))
		Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
		Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
		Me.DataLayoutControl1.Size = New System.Drawing.Size(491, 235)
		Me.DataLayoutControl1.TabIndex = 14
		Me.DataLayoutControl1.Text = "DataLayoutControl1"
		'
		'DeviceNameTextEdit
		'
		Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "DeviceName", True))
		Me.DeviceNameTextEdit.Location = New System.Drawing.Point(104, 52)
		Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
		Me.DeviceNameTextEdit.Size = New System.Drawing.Size(365, 20)
		Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
		Me.DeviceNameTextEdit.TabIndex = 4
		'
		'NMConnectionBindingSource
		'
		Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
		'
		'cpPopup
		'
		Me.cpPopup.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.NMConnectionBindingSource, "CPSetting_Parent", True))
		Me.cpPopup.EditValue = "Comm Port Settings"
		Me.cpPopup.Location = New System.Drawing.Point(104, 126)
		Me.cpPopup.Name = "cpPopup"
		Me.cpPopup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cpPopup.Properties.PopupControl = Me.PopupContainerControl1
		Me.cpPopup.Properties.PopupResizeMode = DevExpress.XtraEditors.Controls.ResizeMode.LiveResize
		Me.cpPopup.Properties.ShowPopupCloseButton = False
		Me.cpPopup.Properties.ShowPopupShadow = False
		Me.cpPopup.Size = New System.Drawing.Size(365, 20)
		Me.cpPopup.StyleController = Me.DataLayoutControl1
		Me.cpPopup.TabIndex = 17
		'
		'PopupContainerControl1
		'
		Me.PopupContainerControl1.Controls.Add(Me.SerialSettings1)
		Me.PopupContainerControl1.Location = New System.Drawing.Point(123, 304)
		Me.PopupContainerControl1.Name = "PopupContainerControl1"
		Me.PopupContainerControl1.Size = New System.Drawing.Size(365, 225)
		Me.PopupContainerControl1.TabIndex = 18
		'
		'SerialSettings1
		'
		Me.SerialSettings1.BackColor = System.Drawing.Color.AliceBlue
		Me.SerialSettings1.DataType = GetType(NMApp.CommPortSetings)
		Me.SerialSettings1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SerialSettings1.Location = New System.Drawing.Point(0, 0)
		Me.SerialSettings1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
		Me.SerialSettings1.Name = "SerialSettings1"
		CommPortSetings1.BaudRate = 9600
		CommPortSetings1.CPName = "COM1"
		CommPortSetings1.DataBits = 8
		CommPortSetings1.Handshake = TComSettings.CommPort.CPHandshake.None
		CommPortSetings1.Parity = TComSettings.CommPort.CPParity.None
		CommPortSetings1.StopBits = TComSettings.CommPort.CPStopBits.One
		Me.SerialSettings1.Settings = CommPortSetings1
		Me.SerialSettings1.Size = New System.Drawing.Size(365, 225)
		Me.SerialSettings1.TabIndex = 0
		'
		'LayoutControlGroup1
		'
		Me.LayoutControlGroup1.CustomizationFormText = "Root"
		Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
		Me.LayoutControlGroup1.GroupBordersVisible = False
		Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
		Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlGroup1.Name = "Root"
		Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 30
		Me.LayoutControlGroup1.Size = New System.Drawing.Size(491, 235)
		Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
		Me.LayoutControlGroup1.TextVisible = False
		'
		'LayoutControlGroup2
		'
		Me.LayoutControlGroup2.AllowDrawBackground = False
		Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
		Me.LayoutControlGroup2.GroupBordersVisible = False
		Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem3, Me.LayoutControlItem3, Me.EmptySpaceItem5, Me.ItemforCommPort})
		Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
		Me.LayoutControlGroup2.Size = New System.Drawing.Size(471, 205)
		Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(40, 40, 40, 40)
		'
		'EmptySpaceItem3
		'
		Me.EmptySpaceItem3.AllowHotTrack = False
		Me.EmptySpaceItem3.CustomizationFormText = "EmptySpaceItem3"
		Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 148)
		Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
		Me.EmptySpaceItem3.Size = New System.Drawing.Size(461, 57)
		Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
		'
		'LayoutControlItem3
		'
		Me.LayoutControlItem3.Control = Me.DeviceNameTextEdit
		Me.LayoutControlItem3.CustomizationFormText = "Device Name"
		Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem3.Name = "LayoutControlItem3"
		Me.LayoutControlItem3.Size = New System.Drawing.Size(461, 74)
		Me.LayoutControlItem3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 30, 20)
		Me.LayoutControlItem3.Text = "Device Name"
		Me.LayoutControlItem3.TextSize = New System.Drawing.Size(62, 13)
		'
		'EmptySpaceItem5
		'
		Me.EmptySpaceItem5.AllowHotTrack = False
		Me.EmptySpaceItem5.CustomizationFormText = "EmptySpaceItem5"
		Me.EmptySpaceItem5.Location = New System.Drawing.Point(461, 0)
		Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
		Me.EmptySpaceItem5.Size = New System.Drawing.Size(10, 205)
		Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
		'
		'ItemforCommPort
		'
		Me.ItemforCommPort.Control = Me.cpPopup
		Me.ItemforCommPort.CustomizationFormText = "Comm Port"
		Me.ItemforCommPort.Location = New System.Drawing.Point(0, 74)
		Me.ItemforCommPort.Name = "ItemforCommPort"
		Me.ItemforCommPort.Size = New System.Drawing.Size(461, 74)
		Me.ItemforCommPort.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 30, 20)
		Me.ItemforCommPort.Text = "Comm Port"
		Me.ItemforCommPort.TextSize = New System.Drawing.Size(62, 13)
		'
		'TargetEnumBindingSource
		'
		Me.TargetEnumBindingSource.DataSource = GetType(CR.KV.KeyValueEnum(Of NMApp.ConnectionTargets))
		'
		'ConTypeEnumBindingSource
		'
		Me.ConTypeEnumBindingSource.DataSource = GetType(NMLogic.ConTypeEnum)
		'
		'BarManager1
		'
		Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
		Me.BarManager1.DockControls.Add(Me.barDockControlTop)
		Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
		Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
		Me.BarManager1.DockControls.Add(Me.barDockControlRight)
		Me.BarManager1.Form = Me
		Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.barExit})
		Me.BarManager1.MaxItemId = 2
		'
		'Bar1
		'
		Me.Bar1.BarName = "Tools"
		Me.Bar1.DockCol = 0
		Me.Bar1.DockRow = 0
		Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
		Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
		Me.Bar1.Text = "Tools"
		'
		'barSave
		'
		Me.barSave.Caption = "Save"
		Me.barSave.CausesValidation = True
		Me.barSave.Id = 0
		Me.barSave.ImageOptions.Image = My.Resources.Resources._32_Save
		Me.barSave.Name = "barSave"
		'
		'barExit
		'
		Me.barExit.Caption = "Exit"
		Me.barExit.Id = 1
		Me.barExit.ImageOptions.Image = My.Resources.Resources._32_Exit
		Me.barExit.Name = "barExit"
		'
		'barDockControlTop
		'
		Me.barDockControlTop.CausesValidation = False
		Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
		Me.barDockControlTop.Manager = Me.BarManager1
		Me.barDockControlTop.Size = New System.Drawing.Size(597, 47)
		'
		'barDockControlBottom
		'
		Me.barDockControlBottom.CausesValidation = False
		Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.barDockControlBottom.Location = New System.Drawing.Point(0, 309)
		Me.barDockControlBottom.Manager = Me.BarManager1
		Me.barDockControlBottom.Size = New System.Drawing.Size(597, 0)
		'
		'barDockControlLeft
		'
		Me.barDockControlLeft.CausesValidation = False
		Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
		Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
		Me.barDockControlLeft.Manager = Me.BarManager1
		Me.barDockControlLeft.Size = New System.Drawing.Size(0, 262)
		'
		'barDockControlRight
		'
		Me.barDockControlRight.CausesValidation = False
		Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
		Me.barDockControlRight.Location = New System.Drawing.Point(597, 47)
		Me.barDockControlRight.Manager = Me.BarManager1
		Me.barDockControlRight.Size = New System.Drawing.Size(0, 262)
		'
		'frmCommPortConnection
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.ClientSize = New System.Drawing.Size(597, 309)
		Me.Controls.Add(Me.PopupContainerControl1)
		Me.Controls.Add(Me.DataLayoutControl1)
		Me.Controls.Add(Me.barDockControlLeft)
		Me.Controls.Add(Me.barDockControlRight)
		Me.Controls.Add(Me.barDockControlBottom)
		Me.Controls.Add(Me.barDockControlTop)
		Me.DoubleBuffered = True
		Me.Name = "frmCommPortConnection"
		Me.Text = "Connection Group"
		CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.DataLayoutControl1.ResumeLayout(False)
		CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cpPopup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PopupContainerControl1.ResumeLayout(False)
		CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ItemforCommPort, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TargetEnumBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ConTypeEnumBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents NMConnectionBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ConTypeEnumBindingSource As BindingSource
    Friend WithEvents TargetEnumBindingSource As BindingSource
    Friend WithEvents cpPopup As DevExpress.XtraEditors.PopupContainerEdit
    Friend WithEvents PopupContainerControl1 As DevExpress.XtraEditors.PopupContainerControl
    Friend WithEvents SerialSettings1 As NMControls.SerialSettings
    Friend WithEvents ItemforCommPort As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
	Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
	Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
	Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
	Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
	Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
	Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
	Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
End Class
