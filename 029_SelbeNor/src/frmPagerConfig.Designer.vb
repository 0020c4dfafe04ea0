<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPagerConfig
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
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.BarOpenPort = New DevExpress.XtraBars.BarButtonItem()
        Me.barSendmessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barCloseComport = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.nmLookup = New DevExpress.XtraEditors.LookUpEdit()
        Me.ServiceDeviceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NMConnectionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lbconnection = New System.Windows.Forms.Label()
        Me.lbMessage = New System.Windows.Forms.Label()
        Me.timUpdateTxt = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmLookup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceDeviceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarOpenPort, Me.barSendmessage, Me.barCloseComport, Me.barExit, Me.BarStatus})
        Me.BarManager1.MaxItemId = 5
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStatus), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarOpenPort, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barSendmessage, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barCloseComport, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarStatus
        '
        Me.BarStatus.Caption = "Status"
        Me.BarStatus.Id = 4
        Me.BarStatus.Name = "BarStatus"
        '
        'BarOpenPort
        '
        Me.BarOpenPort.Caption = "Open Connection"
        Me.BarOpenPort.Id = 0
        Me.BarOpenPort.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Item_Add
        Me.BarOpenPort.Name = "BarOpenPort"
        '
        'barSendmessage
        '
        Me.barSendmessage.Caption = "Send message"
        Me.barSendmessage.Id = 1
        Me.barSendmessage.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Email
        Me.barSendmessage.Name = "barSendmessage"
        '
        'barCloseComport
        '
        Me.barCloseComport.Caption = "Close Connection"
        Me.barCloseComport.Id = 2
        Me.barCloseComport.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Minus
        Me.barCloseComport.Name = "barCloseComport"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 3
        Me.barExit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(843, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 811)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(843, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 764)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(843, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 764)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 195)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Message"
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(0, 664)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(843, 147)
        Me.ListBox1.TabIndex = 10
        '
        'Timer1
        '
        '
        'nmLookup
        '
        Me.nmLookup.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ServiceDeviceBindingSource, "NMConnection_Parent", True))
        Me.nmLookup.Location = New System.Drawing.Point(118, 109)
        Me.nmLookup.MenuManager = Me.BarManager1
        Me.nmLookup.Name = "nmLookup"
        Me.nmLookup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nmLookup.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("DeviceName", "Device Name", 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.nmLookup.Properties.DataSource = Me.NMConnectionBindingSource
        Me.nmLookup.Properties.DisplayMember = "DeviceName"
        Me.nmLookup.Properties.ShowFooter = False
        Me.nmLookup.Properties.ShowHeader = False
        Me.nmLookup.Size = New System.Drawing.Size(279, 20)
        Me.nmLookup.TabIndex = 15
        '
        'ServiceDeviceBindingSource
        '
        Me.ServiceDeviceBindingSource.DataSource = GetType(DAL.OBJ.ServiceDevice)
        '
        'NMConnectionBindingSource
        '
        Me.NMConnectionBindingSource.DataSource = GetType(DAL.OBJ.NMConnection)
        '
        'lbconnection
        '
        Me.lbconnection.AutoSize = True
        Me.lbconnection.BackColor = System.Drawing.Color.Transparent
        Me.lbconnection.Location = New System.Drawing.Point(12, 112)
        Me.lbconnection.Name = "lbconnection"
        Me.lbconnection.Size = New System.Drawing.Size(61, 13)
        Me.lbconnection.TabIndex = 16
        Me.lbconnection.Text = "Connection"
        '
        'lbMessage
        '
        Me.lbMessage.AutoSize = True
        Me.lbMessage.BackColor = System.Drawing.Color.Transparent
        Me.lbMessage.Location = New System.Drawing.Point(115, 195)
        Me.lbMessage.Name = "lbMessage"
        Me.lbMessage.Size = New System.Drawing.Size(79, 13)
        Me.lbMessage.TabIndex = 21
        Me.lbMessage.Text = "333333333333"
        '
        'timUpdateTxt
        '
        '
        'frmPagerConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(843, 811)
        Me.Controls.Add(Me.lbMessage)
        Me.Controls.Add(Me.lbconnection)
        Me.Controls.Add(Me.nmLookup)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmPagerConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Messages"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmLookup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceDeviceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMConnectionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarOpenPort As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSendmessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCloseComport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents nmLookup As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lbconnection As System.Windows.Forms.Label
    Friend WithEvents ServiceDeviceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NMConnectionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BarStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents lbMessage As System.Windows.Forms.Label
    Friend WithEvents timUpdateTxt As System.Windows.Forms.Timer
End Class
