<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClientRegSettings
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
        Dim ClientLocationLabel As System.Windows.Forms.Label
        Dim ShowClientLoginLabel As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.barSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarViewTodaysLog = New DevExpress.XtraBars.BarButtonItem()
        Me.barFindLog = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ClienRegistryBindingSource = New System.Windows.Forms.BindingSource()
        Me.ClientLocationTextBox = New System.Windows.Forms.TextBox()
        Me.ShowClientLoginCheckBox = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.AutoclientScreenCheckBox = New System.Windows.Forms.CheckBox()
        ClientLocationLabel = New System.Windows.Forms.Label()
        ShowClientLoginLabel = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClienRegistryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClientLocationLabel
        '
        ClientLocationLabel.AutoSize = True
        ClientLocationLabel.BackColor = System.Drawing.Color.Transparent
        ClientLocationLabel.Location = New System.Drawing.Point(43, 226)
        ClientLocationLabel.Name = "ClientLocationLabel"
        ClientLocationLabel.Size = New System.Drawing.Size(102, 16)
        ClientLocationLabel.TabIndex = 4
        ClientLocationLabel.Text = "LocatIon Name:"
        '
        'ShowClientLoginLabel
        '
        ShowClientLoginLabel.AutoSize = True
        ShowClientLoginLabel.BackColor = System.Drawing.Color.Transparent
        ShowClientLoginLabel.Location = New System.Drawing.Point(43, 160)
        ShowClientLoginLabel.Name = "ShowClientLoginLabel"
        ShowClientLoginLabel.Size = New System.Drawing.Size(116, 16)
        ShowClientLoginLabel.TabIndex = 6
        ShowClientLoginLabel.Text = "Show Client Login:"
        ShowClientLoginLabel.Visible = False
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Location = New System.Drawing.Point(43, 291)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(186, 16)
        Label1.TabIndex = 9
        Label1.Text = "Auto Client Screen on Start up:"
        Label1.Visible = False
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
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.barSave, Me.BarExit, Me.BarViewTodaysLog, Me.barFindLog})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 5
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(571, 95)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'barSave
        '
        Me.barSave.Caption = "Save"
        Me.barSave.CausesValidation = True
        Me.barSave.Id = 1
        Me.barSave.ImageOptions.LargeImage = My.Resources.Resources._32_Save
        Me.barSave.LargeWidth = 100
        Me.barSave.Name = "barSave"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.BarExit.LargeWidth = 100
        Me.BarExit.Name = "BarExit"
        '
        'BarViewTodaysLog
        '
        Me.BarViewTodaysLog.Caption = "View Todays Log"
        Me.BarViewTodaysLog.Id = 3
        Me.BarViewTodaysLog.ImageOptions.Image = My.Resources.Resources.News
        Me.BarViewTodaysLog.ImageOptions.LargeImage = My.Resources.Resources.News2
        Me.BarViewTodaysLog.Name = "BarViewTodaysLog"
        '
        'barFindLog
        '
        Me.barFindLog.Caption = "Find Log"
        Me.barFindLog.Id = 4
        Me.barFindLog.ImageOptions.LargeImage = My.Resources.Resources.Search_1
        Me.barFindLog.LargeWidth = 100
        Me.barFindLog.Name = "barFindLog"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarViewTodaysLog)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barFindLog)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Edit"
        '
        'ClienRegistryBindingSource
        '
        Me.ClienRegistryBindingSource.DataSource = GetType(NMApp.ClientRegistry)
        '
        'ClientLocationTextBox
        '
        Me.ClientLocationTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ClienRegistryBindingSource, "ClientLocation", True))
        Me.ClientLocationTextBox.Location = New System.Drawing.Point(255, 223)
        Me.ClientLocationTextBox.Name = "ClientLocationTextBox"
        Me.ClientLocationTextBox.Size = New System.Drawing.Size(239, 22)
        Me.ClientLocationTextBox.TabIndex = 5
        '
        'ShowClientLoginCheckBox
        '
        Me.ShowClientLoginCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ShowClientLoginCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ClienRegistryBindingSource, "ShowClientLogin", True))
        Me.ShowClientLoginCheckBox.Location = New System.Drawing.Point(255, 157)
        Me.ShowClientLoginCheckBox.Name = "ShowClientLoginCheckBox"
        Me.ShowClientLoginCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.ShowClientLoginCheckBox.TabIndex = 7
        Me.ShowClientLoginCheckBox.UseVisualStyleBackColor = False
        Me.ShowClientLoginCheckBox.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'AutoclientScreenCheckBox
        '
        Me.AutoclientScreenCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.AutoclientScreenCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ClienRegistryBindingSource, "AutoClientScreen", True))
        Me.AutoclientScreenCheckBox.Location = New System.Drawing.Point(255, 288)
        Me.AutoclientScreenCheckBox.Name = "AutoclientScreenCheckBox"
        Me.AutoclientScreenCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.AutoclientScreenCheckBox.TabIndex = 10
        Me.AutoclientScreenCheckBox.UseVisualStyleBackColor = False
        Me.AutoclientScreenCheckBox.Visible = False
        '
        'frmClientRegSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(571, 401)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.AutoclientScreenCheckBox)
        Me.Controls.Add(ShowClientLoginLabel)
        Me.Controls.Add(Me.ShowClientLoginCheckBox)
        Me.Controls.Add(ClientLocationLabel)
        Me.Controls.Add(Me.ClientLocationTextBox)
        Me.Controls.Add(Me.RibbonControl1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmClientRegSettings"
        Me.Text = "Client Settings"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClienRegistryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ClienRegistryBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ClientLocationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ShowClientLoginCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BarViewTodaysLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barFindLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents AutoclientScreenCheckBox As System.Windows.Forms.CheckBox
End Class
