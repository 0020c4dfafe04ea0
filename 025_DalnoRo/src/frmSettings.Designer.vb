<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Dim DatabaseLabel As System.Windows.Forms.Label
        Dim PasswordLabel As System.Windows.Forms.Label
        Dim ServerNameLabel As System.Windows.Forms.Label
        Dim User_IdLabel As System.Windows.Forms.Label
        Dim VenueCountLabel As System.Windows.Forms.Label
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox()
        Me.RegistryBindingSource = New System.Windows.Forms.BindingSource()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.ServerNameTextBox = New System.Windows.Forms.TextBox()
        Me.User_IdTextBox = New System.Windows.Forms.TextBox()
        Me.VenueCountTextBox = New System.Windows.Forms.TextBox()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        DatabaseLabel = New System.Windows.Forms.Label()
        PasswordLabel = New System.Windows.Forms.Label()
        ServerNameLabel = New System.Windows.Forms.Label()
        User_IdLabel = New System.Windows.Forms.Label()
        VenueCountLabel = New System.Windows.Forms.Label()
        CType(Me.RegistryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DatabaseLabel
        '
        DatabaseLabel.AutoSize = True
        DatabaseLabel.BackColor = System.Drawing.Color.Transparent
        DatabaseLabel.Location = New System.Drawing.Point(27, 91)
        DatabaseLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        DatabaseLabel.Name = "DatabaseLabel"
        DatabaseLabel.Size = New System.Drawing.Size(71, 16)
        DatabaseLabel.TabIndex = 1
        DatabaseLabel.Text = "Database:"
        '
        'PasswordLabel
        '
        PasswordLabel.AutoSize = True
        PasswordLabel.BackColor = System.Drawing.Color.Transparent
        PasswordLabel.Location = New System.Drawing.Point(27, 213)
        PasswordLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        PasswordLabel.Name = "PasswordLabel"
        PasswordLabel.Size = New System.Drawing.Size(71, 16)
        PasswordLabel.TabIndex = 5
        PasswordLabel.Text = "Password:"
        '
        'ServerNameLabel
        '
        ServerNameLabel.AutoSize = True
        ServerNameLabel.BackColor = System.Drawing.Color.Transparent
        ServerNameLabel.Location = New System.Drawing.Point(27, 129)
        ServerNameLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        ServerNameLabel.Name = "ServerNameLabel"
        ServerNameLabel.Size = New System.Drawing.Size(91, 16)
        ServerNameLabel.TabIndex = 7
        ServerNameLabel.Text = "Server Name:"
        '
        'User_IdLabel
        '
        User_IdLabel.AutoSize = True
        User_IdLabel.BackColor = System.Drawing.Color.Transparent
        User_IdLabel.Location = New System.Drawing.Point(27, 164)
        User_IdLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        User_IdLabel.Name = "User_IdLabel"
        User_IdLabel.Size = New System.Drawing.Size(54, 16)
        User_IdLabel.TabIndex = 9
        User_IdLabel.Text = "User Id:"
        '
        'VenueCountLabel
        '
        VenueCountLabel.AutoSize = True
        VenueCountLabel.BackColor = System.Drawing.Color.Transparent
        VenueCountLabel.Location = New System.Drawing.Point(31, 254)
        VenueCountLabel.Name = "VenueCountLabel"
        VenueCountLabel.Size = New System.Drawing.Size(87, 16)
        VenueCountLabel.TabIndex = 14
        VenueCountLabel.Text = "Venue Count:"
        '
        'DatabaseTextBox
        '
        Me.DatabaseTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "Database", True))
        Me.DatabaseTextBox.Location = New System.Drawing.Point(298, 82)
        Me.DatabaseTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.DatabaseTextBox.Name = "DatabaseTextBox"
        Me.DatabaseTextBox.Size = New System.Drawing.Size(208, 22)
        Me.DatabaseTextBox.TabIndex = 2
        '
        'RegistryBindingSource
        '
        Me.RegistryBindingSource.DataSource = GetType(NMApp.Registry)
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "Password", True))
        Me.PasswordTextBox.Location = New System.Drawing.Point(298, 210)
        Me.PasswordTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(208, 22)
        Me.PasswordTextBox.TabIndex = 6
        '
        'ServerNameTextBox
        '
        Me.ServerNameTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "ServerName", True))
        Me.ServerNameTextBox.Location = New System.Drawing.Point(298, 123)
        Me.ServerNameTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ServerNameTextBox.Name = "ServerNameTextBox"
        Me.ServerNameTextBox.Size = New System.Drawing.Size(208, 22)
        Me.ServerNameTextBox.TabIndex = 8
        '
        'User_IdTextBox
        '
        Me.User_IdTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "User_Id", True))
        Me.User_IdTextBox.Location = New System.Drawing.Point(298, 161)
        Me.User_IdTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.User_IdTextBox.Name = "User_IdTextBox"
        Me.User_IdTextBox.Size = New System.Drawing.Size(208, 22)
        Me.User_IdTextBox.TabIndex = 10
        '
        'VenueCountTextBox
        '
        Me.VenueCountTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.RegistryBindingSource, "VenueCount", True))
        Me.VenueCountTextBox.Location = New System.Drawing.Point(298, 254)
        Me.VenueCountTextBox.Name = "VenueCountTextBox"
        Me.VenueCountTextBox.Size = New System.Drawing.Size(208, 22)
        Me.VenueCountTextBox.TabIndex = 15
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
        Me.barDockControlTop.Size = New System.Drawing.Size(544, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 338)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(544, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 291)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(544, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 291)
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(544, 338)
        Me.Controls.Add(VenueCountLabel)
        Me.Controls.Add(Me.VenueCountTextBox)
        Me.Controls.Add(User_IdLabel)
        Me.Controls.Add(Me.User_IdTextBox)
        Me.Controls.Add(ServerNameLabel)
        Me.Controls.Add(Me.ServerNameTextBox)
        Me.Controls.Add(PasswordLabel)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(DatabaseLabel)
        Me.Controls.Add(Me.DatabaseTextBox)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        CType(Me.RegistryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RegistryBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DatabaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ServerNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents User_IdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VenueCountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
End Class
