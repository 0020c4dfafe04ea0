<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SerialSettings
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
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.CPNameLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.DataBitsComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.BaudRateComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.HandshakeComboBoxEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.parityComboBoxEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.StobBitsComboBoxEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForBaudRate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDataBits = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForHandshake = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForparity = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForStobBits = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CommPortSetingsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.CPNameLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataBitsComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BaudRateComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HandshakeComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.parityComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StobBitsComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForBaudRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDataBits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForHandshake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForparity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForStobBits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommPortSetingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.Controls.Add(Me.CPNameLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DataBitsComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.BaudRateComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.HandshakeComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.parityComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.StobBitsComboBoxEdit)
        Me.DataLayoutControl1.DataSource = Me.CommPortSetingsBindingSource
        Me.DataLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataLayoutControl1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.DataLayoutControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(448, 222, 250, 350)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(321, 231)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'CPNameLookUpEdit
        '
        Me.CPNameLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CommPortSetingsBindingSource, "CPName", True))
        Me.CPNameLookUpEdit.Location = New System.Drawing.Point(85, 22)
        Me.CPNameLookUpEdit.Name = "CPNameLookUpEdit"
        Me.CPNameLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CPNameLookUpEdit.Properties.NullText = ""
        Me.CPNameLookUpEdit.Size = New System.Drawing.Size(224, 20)
        Me.CPNameLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.CPNameLookUpEdit.TabIndex = 10
        '
        'DataBitsComboBoxEdit
        '
        Me.DataBitsComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CommPortSetingsBindingSource, "DataBits", True))
        Me.DataBitsComboBoxEdit.Location = New System.Drawing.Point(85, 90)
        Me.DataBitsComboBoxEdit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DataBitsComboBoxEdit.Name = "DataBitsComboBoxEdit"
        Me.DataBitsComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DataBitsComboBoxEdit.Properties.DropDownRows = 6
        Me.DataBitsComboBoxEdit.Properties.Items.AddRange(New Object() {"4", "5", "6", "7", "8"})
        Me.DataBitsComboBoxEdit.Size = New System.Drawing.Size(224, 20)
        Me.DataBitsComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.DataBitsComboBoxEdit.TabIndex = 5
        '
        'BaudRateComboBoxEdit
        '
        Me.BaudRateComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CommPortSetingsBindingSource, "BaudRate", True))
        Me.BaudRateComboBoxEdit.Location = New System.Drawing.Point(85, 56)
        Me.BaudRateComboBoxEdit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BaudRateComboBoxEdit.Name = "BaudRateComboBoxEdit"
        Me.BaudRateComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.BaudRateComboBoxEdit.Properties.DropDownRows = 10
        Me.BaudRateComboBoxEdit.Properties.Items.AddRange(New Object() {"1800", "2400", "4800", "7200", "9600", "14400", "19200", "38400", "57600", "115200"})
        Me.BaudRateComboBoxEdit.Properties.ShowPopupShadow = False
        Me.BaudRateComboBoxEdit.Size = New System.Drawing.Size(224, 20)
        Me.BaudRateComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.BaudRateComboBoxEdit.TabIndex = 4
        '
        'HandshakeComboBoxEdit
        '
        Me.HandshakeComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CommPortSetingsBindingSource, "Handshake", True))
        Me.HandshakeComboBoxEdit.Location = New System.Drawing.Point(85, 124)
        Me.HandshakeComboBoxEdit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.HandshakeComboBoxEdit.Name = "HandshakeComboBoxEdit"
        Me.HandshakeComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.HandshakeComboBoxEdit.Properties.NullText = ""
        Me.HandshakeComboBoxEdit.Properties.PopupSizeable = False
        Me.HandshakeComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.HandshakeComboBoxEdit.Size = New System.Drawing.Size(224, 20)
        Me.HandshakeComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.HandshakeComboBoxEdit.TabIndex = 6
        '
        'parityComboBoxEdit
        '
        Me.parityComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CommPortSetingsBindingSource, "Parity", True))
        Me.parityComboBoxEdit.Location = New System.Drawing.Point(85, 158)
        Me.parityComboBoxEdit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.parityComboBoxEdit.Name = "parityComboBoxEdit"
        Me.parityComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.parityComboBoxEdit.Properties.NullText = ""
        Me.parityComboBoxEdit.Properties.PopupSizeable = False
        Me.parityComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.parityComboBoxEdit.Size = New System.Drawing.Size(224, 20)
        Me.parityComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.parityComboBoxEdit.TabIndex = 7
        '
        'StobBitsComboBoxEdit
        '
        Me.StobBitsComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CommPortSetingsBindingSource, "StopBits", True))
        Me.StobBitsComboBoxEdit.Location = New System.Drawing.Point(85, 192)
        Me.StobBitsComboBoxEdit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.StobBitsComboBoxEdit.Name = "StobBitsComboBoxEdit"
        Me.StobBitsComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StobBitsComboBoxEdit.Properties.NullText = ""
        Me.StobBitsComboBoxEdit.Properties.PopupSizeable = False
        Me.StobBitsComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.StobBitsComboBoxEdit.Size = New System.Drawing.Size(224, 20)
        Me.StobBitsComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.StobBitsComboBoxEdit.TabIndex = 8
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup1.CaptionImagePadding = New DevExpress.XtraLayout.Utils.Padding(1, 20, 1, 2)
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 20
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(321, 231)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CaptionImagePadding = New DevExpress.XtraLayout.Utils.Padding(1, 15, 1, 2)
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForBaudRate, Me.ItemForDataBits, Me.ItemForHandshake, Me.ItemForparity, Me.ItemForStobBits, Me.LayoutControlItem2})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(301, 211)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForBaudRate
        '
        Me.ItemForBaudRate.Control = Me.BaudRateComboBoxEdit
        Me.ItemForBaudRate.CustomizationFormText = "Baud Rate"
        Me.ItemForBaudRate.ImageToTextDistance = 15
        Me.ItemForBaudRate.Location = New System.Drawing.Point(0, 34)
        Me.ItemForBaudRate.Name = "ItemForBaudRate"
        Me.ItemForBaudRate.Size = New System.Drawing.Size(301, 34)
        Me.ItemForBaudRate.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.ItemForBaudRate.Text = "Baud Rate"
        Me.ItemForBaudRate.TextSize = New System.Drawing.Size(53, 13)
        '
        'ItemForDataBits
        '
        Me.ItemForDataBits.Control = Me.DataBitsComboBoxEdit
        Me.ItemForDataBits.CustomizationFormText = "Data Bits"
        Me.ItemForDataBits.ImageToTextDistance = 15
        Me.ItemForDataBits.Location = New System.Drawing.Point(0, 68)
        Me.ItemForDataBits.Name = "ItemForDataBits"
        Me.ItemForDataBits.Size = New System.Drawing.Size(301, 34)
        Me.ItemForDataBits.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.ItemForDataBits.Text = "Data Bits"
        Me.ItemForDataBits.TextSize = New System.Drawing.Size(53, 13)
        '
        'ItemForHandshake
        '
        Me.ItemForHandshake.Control = Me.HandshakeComboBoxEdit
        Me.ItemForHandshake.CustomizationFormText = "Handshake"
        Me.ItemForHandshake.ImageToTextDistance = 15
        Me.ItemForHandshake.Location = New System.Drawing.Point(0, 102)
        Me.ItemForHandshake.Name = "ItemForHandshake"
        Me.ItemForHandshake.Size = New System.Drawing.Size(301, 34)
        Me.ItemForHandshake.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.ItemForHandshake.Text = "Handshake"
        Me.ItemForHandshake.TextSize = New System.Drawing.Size(53, 13)
        '
        'ItemForparity
        '
        Me.ItemForparity.Control = Me.parityComboBoxEdit
        Me.ItemForparity.CustomizationFormText = "Parity"
        Me.ItemForparity.ImageToTextDistance = 15
        Me.ItemForparity.Location = New System.Drawing.Point(0, 136)
        Me.ItemForparity.Name = "ItemForparity"
        Me.ItemForparity.Size = New System.Drawing.Size(301, 34)
        Me.ItemForparity.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.ItemForparity.Text = "Parity"
        Me.ItemForparity.TextSize = New System.Drawing.Size(53, 13)
        '
        'ItemForStobBits
        '
        Me.ItemForStobBits.Control = Me.StobBitsComboBoxEdit
        Me.ItemForStobBits.CustomizationFormText = "Stop Bits"
        Me.ItemForStobBits.ImageToTextDistance = 15
        Me.ItemForStobBits.Location = New System.Drawing.Point(0, 170)
        Me.ItemForStobBits.Name = "ItemForStobBits"
        Me.ItemForStobBits.Size = New System.Drawing.Size(301, 41)
        Me.ItemForStobBits.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.ItemForStobBits.Text = "Stop Bits"
        Me.ItemForStobBits.TextSize = New System.Drawing.Size(53, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.CPNameLookUpEdit
        Me.LayoutControlItem2.CustomizationFormText = "Comm Port:"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(301, 34)
        Me.LayoutControlItem2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 10, 0)
        Me.LayoutControlItem2.Text = "Comm Port"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(53, 13)
        '
        'CommPortSetingsBindingSource
        '
        Me.CommPortSetingsBindingSource.DataSource = GetType(TComSettings.CommPort.ICommPortSettings)
        '
        'SerialSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "SerialSettings"
        Me.Size = New System.Drawing.Size(321, 231)
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.CPNameLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataBitsComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BaudRateComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HandshakeComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.parityComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StobBitsComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForBaudRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDataBits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForHandshake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForparity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForStobBits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommPortSetingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CommPortSetingsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DataBitsComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForBaudRate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDataBits As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForHandshake As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForparity As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForStobBits As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BaudRateComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents HandshakeComboBoxEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents parityComboBoxEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents StobBitsComboBoxEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents CPNameLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
End Class
