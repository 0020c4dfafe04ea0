<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmService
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmService))
        Me.svcNotifiMe = New AldaZa.ServiceControl()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.baExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.barServiceLog = New DevExpress.XtraBars.BarButtonItem()
        Me.BarFind = New DevExpress.XtraBars.BarButtonItem()
        Me.BarPassServiceLog = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarArchLog = New DevExpress.XtraBars.BarButtonItem()
        Me.barSend = New DevExpress.XtraBars.BarButtonItem()
        Me.barSensorLog = New DevExpress.XtraBars.BarButtonItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.svcReport = New AldaZa.ServiceControl()
        Me.scArchiving = New AldaZa.ServiceControl()
        Me.svcSensor = New AldaZa.ServiceControl()
        Me.svcCountMe = New AldaZa.ServiceControl()
        Me.svcNet2 = New AldaZa.ServiceControl()
        Me.svcUpgrader = New AldaZa.ServiceControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'svcNotifiMe
        '
        Me.svcNotifiMe.BackColor = System.Drawing.Color.Transparent
        Me.svcNotifiMe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.svcNotifiMe.Document_SearchImage = CType(resources.GetObject("svcNotifiMe.Document_SearchImage"), System.Drawing.Image)
        Me.svcNotifiMe.DocumentImage = CType(resources.GetObject("svcNotifiMe.DocumentImage"), System.Drawing.Image)
        Me.svcNotifiMe.GreenFlag = CType(resources.GetObject("svcNotifiMe.GreenFlag"), System.Drawing.Image)
        Me.svcNotifiMe.Location = New System.Drawing.Point(32, 62)
        Me.svcNotifiMe.LogFormOpener = Nothing
        Me.svcNotifiMe.LoggingClass = Nothing
        Me.svcNotifiMe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.svcNotifiMe.Name = "svcNotifiMe"
        Me.svcNotifiMe.RedFlag = CType(resources.GetObject("svcNotifiMe.RedFlag"), System.Drawing.Image)
        Me.svcNotifiMe.ServiceName = "SelbeNor Service"
        Me.svcNotifiMe.Size = New System.Drawing.Size(509, 87)
        Me.svcNotifiMe.TabIndex = 0
        '
        'Timer1
        '
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barServiceLog, Me.baExit, Me.BarFind, Me.BarPassServiceLog, Me.BarButtonItem1, Me.BarArchLog, Me.barSend, Me.barSensorLog})
        Me.BarManager1.MaxItemId = 8
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.baExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'baExit
        '
        Me.baExit.Caption = "Exit"
        Me.baExit.Id = 1
        Me.baExit.ImageOptions.Image = CType(resources.GetObject("baExit.ImageOptions.Image"), System.Drawing.Image)
        Me.baExit.Name = "baExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1066, 32)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 530)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1066, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 32)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 498)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1066, 32)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 498)
        '
        'barServiceLog
        '
        Me.barServiceLog.Caption = "Todays Message  Log"
        Me.barServiceLog.Id = 0
        Me.barServiceLog.ImageOptions.Image = CType(resources.GetObject("barServiceLog.ImageOptions.Image"), System.Drawing.Image)
        Me.barServiceLog.Name = "barServiceLog"
        '
        'BarFind
        '
        Me.BarFind.Caption = "Find Service Log"
        Me.BarFind.Id = 2
        Me.BarFind.ImageOptions.Image = CType(resources.GetObject("BarFind.ImageOptions.Image"), System.Drawing.Image)
        Me.BarFind.Name = "BarFind"
        '
        'BarPassServiceLog
        '
        Me.BarPassServiceLog.Caption = " Todays Passthrough  Log"
        Me.BarPassServiceLog.Id = 3
        Me.BarPassServiceLog.ImageOptions.Image = CType(resources.GetObject("BarPassServiceLog.ImageOptions.Image"), System.Drawing.Image)
        Me.BarPassServiceLog.Name = "BarPassServiceLog"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Todays Report Service Log"
        Me.BarButtonItem1.Id = 4
        Me.BarButtonItem1.ImageOptions.Image = CType(resources.GetObject("BarButtonItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarArchLog
        '
        Me.BarArchLog.Caption = "Archiving Service Log"
        Me.BarArchLog.Id = 5
        Me.BarArchLog.ImageOptions.Image = CType(resources.GetObject("BarArchLog.ImageOptions.Image"), System.Drawing.Image)
        Me.BarArchLog.Name = "BarArchLog"
        '
        'barSend
        '
        Me.barSend.Caption = "Send Trace Info To Prirobex Support"
        Me.barSend.Id = 6
        Me.barSend.ImageOptions.Image = CType(resources.GetObject("barSend.ImageOptions.Image"), System.Drawing.Image)
        Me.barSend.Name = "barSend"
        Me.barSend.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barSensorLog
        '
        Me.barSensorLog.Caption = "Sensor Service Log"
        Me.barSensorLog.Id = 7
        Me.barSensorLog.ImageOptions.Image = CType(resources.GetObject("barSensorLog.ImageOptions.Image"), System.Drawing.Image)
        Me.barSensorLog.Name = "barSensorLog"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'svcReport
        '
        Me.svcReport.BackColor = System.Drawing.Color.Transparent
        Me.svcReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.svcReport.Document_SearchImage = CType(resources.GetObject("svcReport.Document_SearchImage"), System.Drawing.Image)
        Me.svcReport.DocumentImage = CType(resources.GetObject("svcReport.DocumentImage"), System.Drawing.Image)
        Me.svcReport.GreenFlag = CType(resources.GetObject("svcReport.GreenFlag"), System.Drawing.Image)
        Me.svcReport.Location = New System.Drawing.Point(29, 284)
        Me.svcReport.LogFormOpener = Nothing
        Me.svcReport.LoggingClass = Nothing
        Me.svcReport.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.svcReport.Name = "svcReport"
        Me.svcReport.RedFlag = CType(resources.GetObject("svcReport.RedFlag"), System.Drawing.Image)
        Me.svcReport.ServiceName = "SelbeNor Report Service"
        Me.svcReport.Size = New System.Drawing.Size(509, 87)
        Me.svcReport.TabIndex = 15
        '
        'scArchiving
        '
        Me.scArchiving.BackColor = System.Drawing.Color.Transparent
        Me.scArchiving.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.scArchiving.Document_SearchImage = CType(resources.GetObject("scArchiving.Document_SearchImage"), System.Drawing.Image)
        Me.scArchiving.DocumentImage = CType(resources.GetObject("scArchiving.DocumentImage"), System.Drawing.Image)
        Me.scArchiving.GreenFlag = CType(resources.GetObject("scArchiving.GreenFlag"), System.Drawing.Image)
        Me.scArchiving.Location = New System.Drawing.Point(30, 173)
        Me.scArchiving.LogFormOpener = Nothing
        Me.scArchiving.LoggingClass = Nothing
        Me.scArchiving.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.scArchiving.Name = "scArchiving"
        Me.scArchiving.RedFlag = CType(resources.GetObject("scArchiving.RedFlag"), System.Drawing.Image)
        Me.scArchiving.ServiceName = "SelbeNor Archiving"
        Me.scArchiving.Size = New System.Drawing.Size(509, 87)
        Me.scArchiving.TabIndex = 20
        '
        'svcSensor
        '
        Me.svcSensor.BackColor = System.Drawing.Color.Transparent
        Me.svcSensor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.svcSensor.Document_SearchImage = CType(resources.GetObject("svcSensor.Document_SearchImage"), System.Drawing.Image)
        Me.svcSensor.DocumentImage = CType(resources.GetObject("svcSensor.DocumentImage"), System.Drawing.Image)
        Me.svcSensor.GreenFlag = CType(resources.GetObject("svcSensor.GreenFlag"), System.Drawing.Image)
        Me.svcSensor.Location = New System.Drawing.Point(582, 62)
        Me.svcSensor.LogFormOpener = Nothing
        Me.svcSensor.LoggingClass = Nothing
        Me.svcSensor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.svcSensor.Name = "svcSensor"
        Me.svcSensor.RedFlag = CType(resources.GetObject("svcSensor.RedFlag"), System.Drawing.Image)
        Me.svcSensor.ServiceName = "NM Sensor Service"
        Me.svcSensor.Size = New System.Drawing.Size(509, 87)
        Me.svcSensor.TabIndex = 30
        '
        'svcCountMe
        '
        Me.svcCountMe.BackColor = System.Drawing.Color.Transparent
        Me.svcCountMe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.svcCountMe.Document_SearchImage = CType(resources.GetObject("svcCountMe.Document_SearchImage"), System.Drawing.Image)
        Me.svcCountMe.DocumentImage = CType(resources.GetObject("svcCountMe.DocumentImage"), System.Drawing.Image)
        Me.svcCountMe.GreenFlag = CType(resources.GetObject("svcCountMe.GreenFlag"), System.Drawing.Image)
        Me.svcCountMe.Location = New System.Drawing.Point(582, 172)
        Me.svcCountMe.LogFormOpener = Nothing
        Me.svcCountMe.LoggingClass = Nothing
        Me.svcCountMe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.svcCountMe.Name = "svcCountMe"
        Me.svcCountMe.RedFlag = CType(resources.GetObject("svcCountMe.RedFlag"), System.Drawing.Image)
        Me.svcCountMe.ServiceName = "CountMe Service"
        Me.svcCountMe.Size = New System.Drawing.Size(509, 87)
        Me.svcCountMe.TabIndex = 40
        '
        'svcNet2
        '
        Me.svcNet2.BackColor = System.Drawing.Color.Transparent
        Me.svcNet2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.svcNet2.Document_SearchImage = CType(resources.GetObject("svcNet2.Document_SearchImage"), System.Drawing.Image)
        Me.svcNet2.DocumentImage = CType(resources.GetObject("svcNet2.DocumentImage"), System.Drawing.Image)
        Me.svcNet2.GreenFlag = CType(resources.GetObject("svcNet2.GreenFlag"), System.Drawing.Image)
        Me.svcNet2.Location = New System.Drawing.Point(582, 282)
        Me.svcNet2.LogFormOpener = Nothing
        Me.svcNet2.LoggingClass = Nothing
        Me.svcNet2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.svcNet2.Name = "svcNet2"
        Me.svcNet2.RedFlag = CType(resources.GetObject("svcNet2.RedFlag"), System.Drawing.Image)
        Me.svcNet2.ServiceName = "SelbeNor Net2 Event Service"
        Me.svcNet2.Size = New System.Drawing.Size(506, 90)
        Me.svcNet2.TabIndex = 50
        '
        'svcUpgrader
        '
        Me.svcUpgrader.BackColor = System.Drawing.Color.Transparent
        Me.svcUpgrader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.svcUpgrader.Document_SearchImage = CType(resources.GetObject("svcUpgrader.Document_SearchImage"), System.Drawing.Image)
        Me.svcUpgrader.DocumentImage = CType(resources.GetObject("svcUpgrader.DocumentImage"), System.Drawing.Image)
        Me.svcUpgrader.GreenFlag = CType(resources.GetObject("svcUpgrader.GreenFlag"), System.Drawing.Image)
        Me.svcUpgrader.Location = New System.Drawing.Point(29, 395)
        Me.svcUpgrader.LogFormOpener = Nothing
        Me.svcUpgrader.LoggingClass = Nothing
        Me.svcUpgrader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.svcUpgrader.Name = "svcUpgrader"
        Me.svcUpgrader.RedFlag = CType(resources.GetObject("svcUpgrader.RedFlag"), System.Drawing.Image)
        Me.svcUpgrader.ServiceName = "Prirobex Upgrader Service"
        Me.svcUpgrader.Size = New System.Drawing.Size(506, 90)
        Me.svcUpgrader.TabIndex = 60
        '
        'frmService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1066, 530)
        Me.Controls.Add(Me.svcUpgrader)
        Me.Controls.Add(Me.svcNet2)
        Me.Controls.Add(Me.svcCountMe)
        Me.Controls.Add(Me.svcSensor)
        Me.Controls.Add(Me.scArchiving)
        Me.Controls.Add(Me.svcReport)
        Me.Controls.Add(Me.svcNotifiMe)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmService"
        Me.Text = "Services"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents svcNotifiMe As AldaZa.ServiceControl
    Friend WithEvents Timer1 As Timer
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barServiceLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents baExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarFind As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents BarPassServiceLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents svcReport As AldaZa.ServiceControl
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents scArchiving As AldaZa.ServiceControl
    Friend WithEvents BarArchLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSend As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents svcSensor As AldaZa.ServiceControl
    Friend WithEvents barSensorLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents svcCountMe As AldaZa.ServiceControl
    Friend WithEvents svcNet2 As AldaZa.ServiceControl
    Friend WithEvents svcUpgrader As AldaZa.ServiceControl
End Class
