<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServiceDeviceEdit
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
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.ConnectionGroupLabel1 = New System.Windows.Forms.Label()
        Me.ServiceDeviceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.sbSave = New System.Windows.Forms.Button()
        Me.sbExit = New System.Windows.Forms.Button()
        Me.DeviceNumberSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.DeviceIdentifierTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DeviceTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.DeviceNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDeviceIdentifier = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeviceName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeviceNumber = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDeviceType = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.ServiceDeviceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceNumberSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceIdentifierTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceIdentifier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDeviceType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.ConnectionGroupLabel1)
        Me.DataLayoutControl1.Controls.Add(Me.sbSave)
        Me.DataLayoutControl1.Controls.Add(Me.sbExit)
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNumberSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DeviceIdentifierTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DeviceTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DeviceNameTextEdit)
        Me.DataLayoutControl1.DataSource = Me.ServiceDeviceBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(35, 1)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(532, 197, 250, 350)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(448, 361)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'ConnectionGroupLabel1
        '
        Me.ConnectionGroupLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ServiceDeviceBindingSource, "ConnectionGroup", True))
        Me.ConnectionGroupLabel1.Location = New System.Drawing.Point(12, 12)
        Me.ConnectionGroupLabel1.Name = "ConnectionGroupLabel1"
        Me.ConnectionGroupLabel1.Size = New System.Drawing.Size(424, 20)
        Me.ConnectionGroupLabel1.TabIndex = 2
        Me.ConnectionGroupLabel1.Text = "Label1"
        '
        'ServiceDeviceBindingSource
        '
        Me.ServiceDeviceBindingSource.DataSource = GetType(DAL.OBJ.ServiceDevice)
        '
        'sbSave
        '
        Me.sbSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.sbSave.Image = My.Resources.Resources._32_Save
        Me.sbSave.Location = New System.Drawing.Point(224, 292)
        Me.sbSave.Name = "sbSave"
        Me.sbSave.Size = New System.Drawing.Size(100, 57)
        Me.sbSave.TabIndex = 20
        Me.sbSave.Text = "Save"
        '
        'sbExit
        '
        Me.sbExit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.sbExit.Image = My.Resources.Resources._Exit
        Me.sbExit.Location = New System.Drawing.Point(328, 292)
        Me.sbExit.Name = "sbExit"
        Me.sbExit.Size = New System.Drawing.Size(108, 57)
        Me.sbExit.TabIndex = 21
        Me.sbExit.Text = "Exit"
        '
        'DeviceNumberSpinEdit
        '
        Me.DeviceNumberSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServiceDeviceBindingSource, "DeviceNumber", True))
        Me.DeviceNumberSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.DeviceNumberSpinEdit.Location = New System.Drawing.Point(131, 248)
        Me.DeviceNumberSpinEdit.Name = "DeviceNumberSpinEdit"
        Me.DeviceNumberSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DeviceNumberSpinEdit.Properties.DisplayFormat.FormatString = "0"
        Me.DeviceNumberSpinEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.DeviceNumberSpinEdit.Properties.EditFormat.FormatString = "0"
        Me.DeviceNumberSpinEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.DeviceNumberSpinEdit.Properties.IsFloatValue = False
        Me.DeviceNumberSpinEdit.Properties.Mask.EditMask = "0#########"
        Me.DeviceNumberSpinEdit.Properties.MaxValue = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.DeviceNumberSpinEdit.Size = New System.Drawing.Size(305, 20)
        Me.DeviceNumberSpinEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNumberSpinEdit.TabIndex = 4
        '
        'DeviceIdentifierTextEdit
        '
        Me.DeviceIdentifierTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServiceDeviceBindingSource, "DeviceIdentifier", True))
        Me.DeviceIdentifierTextEdit.Location = New System.Drawing.Point(131, 184)
        Me.DeviceIdentifierTextEdit.Name = "DeviceIdentifierTextEdit"
        Me.DeviceIdentifierTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.DeviceIdentifierTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceIdentifierTextEdit.TabIndex = 5
        '
        'DeviceTypeLookUpEdit
        '
        Me.DeviceTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServiceDeviceBindingSource, "DeviceType", True))
        Me.DeviceTypeLookUpEdit.Location = New System.Drawing.Point(131, 120)
        Me.DeviceTypeLookUpEdit.Name = "DeviceTypeLookUpEdit"
        Me.DeviceTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DeviceTypeLookUpEdit.Size = New System.Drawing.Size(305, 20)
        Me.DeviceTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceTypeLookUpEdit.TabIndex = 6
        '
        'DeviceNameTextEdit
        '
        Me.DeviceNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServiceDeviceBindingSource, "DeviceName", True))
        Me.DeviceNameTextEdit.Location = New System.Drawing.Point(131, 56)
        Me.DeviceNameTextEdit.Name = "DeviceNameTextEdit"
        Me.DeviceNameTextEdit.Size = New System.Drawing.Size(305, 20)
        Me.DeviceNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.DeviceNameTextEdit.TabIndex = 7
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "Root"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 40
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(448, 361)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDeviceIdentifier, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.EmptySpaceItem1, Me.LayoutControlItem3, Me.ItemForDeviceName, Me.ItemForDeviceNumber, Me.ItemForDeviceType})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(428, 341)
        '
        'ItemForDeviceIdentifier
        '
        Me.ItemForDeviceIdentifier.Control = Me.DeviceIdentifierTextEdit
        Me.ItemForDeviceIdentifier.CustomizationFormText = "Device Identifier"
        Me.ItemForDeviceIdentifier.Location = New System.Drawing.Point(0, 152)
        Me.ItemForDeviceIdentifier.Name = "ItemForDeviceIdentifier"
        Me.ItemForDeviceIdentifier.Size = New System.Drawing.Size(428, 64)
        Me.ItemForDeviceIdentifier.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 20, 20)
        Me.ItemForDeviceIdentifier.Text = "Device Identifier"
        Me.ItemForDeviceIdentifier.TextSize = New System.Drawing.Size(79, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.sbExit
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(316, 280)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(112, 61)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.sbSave
        Me.LayoutControlItem2.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(212, 280)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(104, 61)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 280)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(212, 61)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.ConnectionGroupLabel1
        Me.LayoutControlItem3.CustomizationFormText = "LayoutControlItem3"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(428, 24)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'ItemForDeviceName
        '
        Me.ItemForDeviceName.Control = Me.DeviceNameTextEdit
        Me.ItemForDeviceName.CustomizationFormText = "Device Name"
        Me.ItemForDeviceName.Location = New System.Drawing.Point(0, 24)
        Me.ItemForDeviceName.Name = "ItemForDeviceName"
        Me.ItemForDeviceName.Size = New System.Drawing.Size(428, 64)
        Me.ItemForDeviceName.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 20, 20)
        Me.ItemForDeviceName.Text = "Device Name"
        Me.ItemForDeviceName.TextSize = New System.Drawing.Size(79, 13)
        '
        'ItemForDeviceNumber
        '
        Me.ItemForDeviceNumber.Control = Me.DeviceNumberSpinEdit
        Me.ItemForDeviceNumber.CustomizationFormText = "Device Number"
        Me.ItemForDeviceNumber.Location = New System.Drawing.Point(0, 216)
        Me.ItemForDeviceNumber.Name = "ItemForDeviceNumber"
        Me.ItemForDeviceNumber.Size = New System.Drawing.Size(428, 64)
        Me.ItemForDeviceNumber.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 20, 20)
        Me.ItemForDeviceNumber.Text = "Device Number"
        Me.ItemForDeviceNumber.TextSize = New System.Drawing.Size(79, 13)
        '
        'ItemForDeviceType
        '
        Me.ItemForDeviceType.Control = Me.DeviceTypeLookUpEdit
        Me.ItemForDeviceType.CustomizationFormText = "Device Type"
        Me.ItemForDeviceType.Location = New System.Drawing.Point(0, 88)
        Me.ItemForDeviceType.Name = "ItemForDeviceType"
        Me.ItemForDeviceType.Size = New System.Drawing.Size(428, 64)
        Me.ItemForDeviceType.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 20, 20)
        Me.ItemForDeviceType.Text = "Device Type"
        Me.ItemForDeviceType.TextSize = New System.Drawing.Size(79, 13)
        '
        'frmServiceDeviceEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(507, 381)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.DoubleBuffered = True
        Me.Name = "frmServiceDeviceEdit"
        Me.Text = "Service Device"
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.ServiceDeviceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceNumberSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceIdentifierTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceIdentifier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDeviceType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DeviceNumberSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ServiceDeviceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DeviceIdentifierTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DeviceTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents DeviceNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForDeviceNumber As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDeviceIdentifier As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDeviceType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDeviceName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents sbSave As System.Windows.Forms.Button
    Friend WithEvents sbExit As System.Windows.Forms.Button
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ConnectionGroupLabel1 As Label
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
End Class
