<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmEmailSettings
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
        Me.EmailSettingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.SMTPServerTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SMTPUserNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.prtSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.SmptTypeLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.AddressFromTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForSMTPServer = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSMTPUserName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPassword = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForprt = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSmptType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAddressFrom = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.barTest = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.EmailSettingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.SMTPServerTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SMTPUserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.prtSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmptTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddressFromTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSMTPServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSMTPUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForprt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSmptType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAddressFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EmailSettingBindingSource
        '
        Me.EmailSettingBindingSource.DataSource = GetType(DAL.OBJ.EmailSetting)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.SMTPServerTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SMTPUserNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PasswordTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.prtSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SmptTypeLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AddressFromTextEdit)
        Me.DataLayoutControl1.DataSource = Me.EmailSettingBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(64, 68)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(463, 323)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'SMTPServerTextEdit
        '
        Me.SMTPServerTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EmailSettingBindingSource, "SMTPServer", True))
        Me.SMTPServerTextEdit.Location = New System.Drawing.Point(126, 25)
        Me.SMTPServerTextEdit.Name = "SMTPServerTextEdit"
        Me.SMTPServerTextEdit.Size = New System.Drawing.Size(312, 20)
        Me.SMTPServerTextEdit.StyleController = Me.DataLayoutControl1
        Me.SMTPServerTextEdit.TabIndex = 4
        '
        'SMTPUserNameTextEdit
        '
        Me.SMTPUserNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EmailSettingBindingSource, "SMTPUserName", True))
        Me.SMTPUserNameTextEdit.Location = New System.Drawing.Point(126, 75)
        Me.SMTPUserNameTextEdit.Name = "SMTPUserNameTextEdit"
        Me.SMTPUserNameTextEdit.Size = New System.Drawing.Size(312, 20)
        Me.SMTPUserNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.SMTPUserNameTextEdit.TabIndex = 5
        '
        'PasswordTextEdit
        '
        Me.PasswordTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EmailSettingBindingSource, "DecryptedPassword", True))
        Me.PasswordTextEdit.Location = New System.Drawing.Point(126, 125)
        Me.PasswordTextEdit.Name = "PasswordTextEdit"
        Me.PasswordTextEdit.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextEdit.Size = New System.Drawing.Size(312, 20)
        Me.PasswordTextEdit.StyleController = Me.DataLayoutControl1
        Me.PasswordTextEdit.TabIndex = 6
        '
        'prtSpinEdit
        '
        Me.prtSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EmailSettingBindingSource, "SMPTPort", True))
        Me.prtSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.prtSpinEdit.Location = New System.Drawing.Point(126, 175)
        Me.prtSpinEdit.Name = "prtSpinEdit"
        Me.prtSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.prtSpinEdit.Size = New System.Drawing.Size(312, 20)
        Me.prtSpinEdit.StyleController = Me.DataLayoutControl1
        Me.prtSpinEdit.TabIndex = 7
        '
        'SmptTypeLookUpEdit
        '
        Me.SmptTypeLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EmailSettingBindingSource, "SmptType", True))
        Me.SmptTypeLookUpEdit.Location = New System.Drawing.Point(126, 225)
        Me.SmptTypeLookUpEdit.Name = "SmptTypeLookUpEdit"
        Me.SmptTypeLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SmptTypeLookUpEdit.Size = New System.Drawing.Size(312, 20)
        Me.SmptTypeLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.SmptTypeLookUpEdit.TabIndex = 8
        '
        'AddressFromTextEdit
        '
        Me.AddressFromTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.EmailSettingBindingSource, "AddressFrom", True))
        Me.AddressFromTextEdit.Location = New System.Drawing.Point(126, 275)
        Me.AddressFromTextEdit.Name = "AddressFromTextEdit"
        Me.AddressFromTextEdit.Size = New System.Drawing.Size(312, 20)
        Me.AddressFromTextEdit.StyleController = Me.DataLayoutControl1
        Me.AddressFromTextEdit.TabIndex = 9
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 20
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(463, 323)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForSMTPServer, Me.ItemForSMTPUserName, Me.ItemForPassword, Me.ItemForprt, Me.ItemForSmptType, Me.ItemForAddressFrom})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(443, 303)
        '
        'ItemForSMTPServer
        '
        Me.ItemForSMTPServer.Control = Me.SMTPServerTextEdit
        Me.ItemForSMTPServer.CustomizationFormText = "SMTP Server"
        Me.ItemForSMTPServer.Location = New System.Drawing.Point(0, 0)
        Me.ItemForSMTPServer.Name = "ItemForSMTPServer"
        Me.ItemForSMTPServer.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSMTPServer.Size = New System.Drawing.Size(443, 50)
        Me.ItemForSMTPServer.Text = "SMTP Server"
        Me.ItemForSMTPServer.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForSMTPUserName
        '
        Me.ItemForSMTPUserName.Control = Me.SMTPUserNameTextEdit
        Me.ItemForSMTPUserName.CustomizationFormText = "SMTP User Name"
        Me.ItemForSMTPUserName.Location = New System.Drawing.Point(0, 50)
        Me.ItemForSMTPUserName.Name = "ItemForSMTPUserName"
        Me.ItemForSMTPUserName.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSMTPUserName.Size = New System.Drawing.Size(443, 50)
        Me.ItemForSMTPUserName.Text = "SMTP User Name"
        Me.ItemForSMTPUserName.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForPassword
        '
        Me.ItemForPassword.Control = Me.PasswordTextEdit
        Me.ItemForPassword.CustomizationFormText = "Password"
        Me.ItemForPassword.Location = New System.Drawing.Point(0, 100)
        Me.ItemForPassword.Name = "ItemForPassword"
        Me.ItemForPassword.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForPassword.Size = New System.Drawing.Size(443, 50)
        Me.ItemForPassword.Text = "Password"
        Me.ItemForPassword.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForprt
        '
        Me.ItemForprt.Control = Me.prtSpinEdit
        Me.ItemForprt.CustomizationFormText = "SMPT Port"
        Me.ItemForprt.Location = New System.Drawing.Point(0, 150)
        Me.ItemForprt.Name = "ItemForprt"
        Me.ItemForprt.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForprt.Size = New System.Drawing.Size(443, 50)
        Me.ItemForprt.Text = "SMTP Port"
        Me.ItemForprt.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForSmptType
        '
        Me.ItemForSmptType.Control = Me.SmptTypeLookUpEdit
        Me.ItemForSmptType.CustomizationFormText = "Smpt Type"
        Me.ItemForSmptType.Location = New System.Drawing.Point(0, 200)
        Me.ItemForSmptType.Name = "ItemForSmptType"
        Me.ItemForSmptType.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForSmptType.Size = New System.Drawing.Size(443, 50)
        Me.ItemForSmptType.Text = "SMTP Type"
        Me.ItemForSmptType.TextSize = New System.Drawing.Size(81, 13)
        '
        'ItemForAddressFrom
        '
        Me.ItemForAddressFrom.Control = Me.AddressFromTextEdit
        Me.ItemForAddressFrom.CustomizationFormText = "Address From"
        Me.ItemForAddressFrom.Location = New System.Drawing.Point(0, 250)
        Me.ItemForAddressFrom.Name = "ItemForAddressFrom"
        Me.ItemForAddressFrom.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForAddressFrom.Size = New System.Drawing.Size(443, 53)
        Me.ItemForAddressFrom.Text = "Address From"
        Me.ItemForAddressFrom.TextSize = New System.Drawing.Size(81, 13)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barSave, Me.BarExit, Me.barTest})
        Me.BarManager1.MaxItemId = 3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barTest, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 0
        Me.barSave.ImageOptions.Image = My.Resources.Resources.Save1
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 1
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(653, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 451)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(653, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 411)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(653, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 411)
        '
        'barTest
        '
        Me.barTest.Caption = "Test Email"
        Me.barTest.Id = 2
        Me.barTest.ImageOptions.Image = My.Resources.Resources._32_Information
        Me.barTest.Name = "BarButtonItem1"
        '
        'frmEmailSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(653, 451)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmEmailSettings"
        Me.Text = "Email Settings"
        CType(Me.EmailSettingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.SMTPServerTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SMTPUserNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.prtSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmptTypeLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddressFromTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSMTPServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSMTPUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForprt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSmptType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAddressFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EmailSettingBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents SMTPServerTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SMTPUserNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents prtSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SmptTypeLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents AddressFromTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForSMTPServer As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSMTPUserName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPassword As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForprt As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSmptType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForAddressFrom As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barTest As DevExpress.XtraBars.BarButtonItem
End Class
