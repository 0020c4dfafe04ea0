<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendmessage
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
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarsendSMS = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSendIM = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.CustomMessageBindingSource = New System.Windows.Forms.BindingSource()
        Me.MessageInfoTextBox = New System.Windows.Forms.TextBox()
        Me.LocationNameLabel1 = New System.Windows.Forms.Label()
        Me.UserNameLabel1 = New System.Windows.Forms.Label()
        Dim MessageInfoLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim LocationNameLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim UserNameLabel As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomMessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MessageInfoLabel
        '
        MessageInfoLabel.AutoSize = True
        MessageInfoLabel.BackColor = System.Drawing.Color.Transparent
        MessageInfoLabel.Location = New System.Drawing.Point(65, 277)
        MessageInfoLabel.Name = "MessageInfoLabel"
        MessageInfoLabel.Size = New System.Drawing.Size(110, 20)
        MessageInfoLabel.TabIndex = 1
        MessageInfoLabel.Text = "Message Info:"
        '
        'LocationNameLabel
        '
        LocationNameLabel.AutoSize = True
        LocationNameLabel.BackColor = System.Drawing.Color.Transparent
        LocationNameLabel.Location = New System.Drawing.Point(65, 201)
        LocationNameLabel.Name = "LocationNameLabel"
        LocationNameLabel.Size = New System.Drawing.Size(120, 20)
        LocationNameLabel.TabIndex = 3
        LocationNameLabel.Text = "Location Name:"
        '
        'UserNameLabel
        '
        UserNameLabel.AutoSize = True
        UserNameLabel.BackColor = System.Drawing.Color.Transparent
        UserNameLabel.Location = New System.Drawing.Point(65, 128)
        UserNameLabel.Name = "UserNameLabel"
        UserNameLabel.Size = New System.Drawing.Size(93, 20)
        UserNameLabel.TabIndex = 5
        UserNameLabel.Text = "User Name:"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        '
        '
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barSave, Me.BarExit, Me.BarsendSMS, Me.BarSendIM})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RibbonControl1.MaxItemId = 5
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowFullScreenButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(866, 96)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barSave
        '
        Me.barSave.Caption = "Send"
        Me.barSave.Id = 1
        Me.barSave.LargeGlyph = My.Resources.Resources.Email
        Me.barSave.LargeWidth = 100
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.LargeGlyph = My.Resources.Resources._32_Exit
        Me.BarExit.LargeWidth = 100
        Me.BarExit.Name = "BarExit"
        '
        'BarsendSMS
        '
        Me.BarsendSMS.Caption = "Send SMS"
        Me.BarsendSMS.Id = 3
        Me.BarsendSMS.LargeGlyph = My.Resources.Resources.Phone
        Me.BarsendSMS.LargeWidth = 90
        Me.BarsendSMS.Name = "BarsendSMS"
        '
        'BarSendIM
        '
        Me.BarSendIM.Caption = "Send Instant Message"
        Me.BarSendIM.Id = 4
        Me.BarSendIM.LargeGlyph = My.Resources.Resources.Modem
        Me.BarSendIM.LargeWidth = 90
        Me.BarSendIM.Name = "BarButtonItem1"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarsendSMS)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarSendIM)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Edit"
        '
        'CustomMessageBindingSource
        '
        Me.CustomMessageBindingSource.DataSource = GetType(DAL.OBJ.CustomMessage)
        '
        'MessageInfoTextBox
        '
        Me.MessageInfoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CustomMessageBindingSource, "MessageInfo", True))
        Me.MessageInfoTextBox.Location = New System.Drawing.Point(251, 274)
        Me.MessageInfoTextBox.MaxLength = 500
        Me.MessageInfoTextBox.Name = "MessageInfoTextBox"
        Me.MessageInfoTextBox.Size = New System.Drawing.Size(545, 26)
        Me.MessageInfoTextBox.TabIndex = 2
        '
        'LocationNameLabel1
        '
        Me.LocationNameLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LocationNameLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CustomMessageBindingSource, "LocationName", True))
        Me.LocationNameLabel1.Location = New System.Drawing.Point(251, 201)
        Me.LocationNameLabel1.Name = "LocationNameLabel1"
        Me.LocationNameLabel1.Size = New System.Drawing.Size(526, 23)
        Me.LocationNameLabel1.TabIndex = 4
        Me.LocationNameLabel1.Text = "Label1"
        '
        'UserNameLabel1
        '
        Me.UserNameLabel1.BackColor = System.Drawing.Color.Transparent
        Me.UserNameLabel1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CustomMessageBindingSource, "UserName", True))
        Me.UserNameLabel1.Location = New System.Drawing.Point(251, 128)
        Me.UserNameLabel1.Name = "UserNameLabel1"
        Me.UserNameLabel1.Size = New System.Drawing.Size(526, 23)
        Me.UserNameLabel1.TabIndex = 6
        Me.UserNameLabel1.Text = "Label1"
        '
        'frmSendmessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(866, 421)
        Me.Controls.Add(UserNameLabel)
        Me.Controls.Add(Me.UserNameLabel1)
        Me.Controls.Add(LocationNameLabel)
        Me.Controls.Add(Me.LocationNameLabel1)
        Me.Controls.Add(MessageInfoLabel)
        Me.Controls.Add(Me.MessageInfoTextBox)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmSendmessage"
        Me.Text = "Send Message"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomMessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CustomMessageBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MessageInfoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LocationNameLabel1 As System.Windows.Forms.Label
    Friend WithEvents UserNameLabel1 As System.Windows.Forms.Label
    Friend WithEvents BarsendSMS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSendIM As DevExpress.XtraBars.BarButtonItem
End Class
