Imports DevExpress.XtraBars

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrorLog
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
        Me.BarTodayClient = New DevExpress.XtraBars.BarButtonItem()
        Me.barTodayInstall = New DevExpress.XtraBars.BarButtonItem()
        Me.barFindLog = New DevExpress.XtraBars.BarButtonItem()
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarTodayClient
        '
        Me.BarTodayClient.Caption = "Todays Client Log"
        Me.BarTodayClient.Id = 0
        Me.BarTodayClient.ImageOptions.Image = My.Resources.Resources._32_Tab_Sheet_Edit
        Me.BarTodayClient.ImageOptions.LargeImage = My.Resources.Resources._32_Tab_Sheet_Edit
        Me.BarTodayClient.LargeWidth = 90
        Me.BarTodayClient.Name = "BarTodayClient"
        '
        'barTodayInstall
        '
        Me.barTodayInstall.Caption = "Todays Installer Log"
        Me.barTodayInstall.Id = 1
        Me.barTodayInstall.ImageOptions.Image = My.Resources.Resources._24_Document_Text
        Me.barTodayInstall.ImageOptions.LargeImage = My.Resources.Resources._24_Document_Text
        Me.barTodayInstall.LargeWidth = 90
        Me.barTodayInstall.Name = "barTodayInstall"
        '
        'barFindLog
        '
        Me.barFindLog.Caption = "Find Log File"
        Me.barFindLog.Id = 2
        Me.barFindLog.ImageOptions.Image = My.Resources.Resources._32_Document_Search
        Me.barFindLog.ImageOptions.LargeImage = My.Resources.Resources._32_Document_Search
        Me.barFindLog.LargeWidth = 90
        Me.barFindLog.Name = "barFindLog"
        '
        'barDelete
        '
        Me.barDelete.Caption = "Delete File"
        Me.barDelete.Id = 3
        Me.barDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
        Me.barDelete.ImageOptions.LargeImage = My.Resources.Resources._32_Delete_Red
        Me.barDelete.LargeWidth = 90
        Me.barDelete.Name = "barDelete"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 4
        Me.barExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.barExit.ImageOptions.LargeImage = My.Resources.Resources._32_Exit
        Me.barExit.LargeWidth = 90
        Me.barExit.Name = "barExit"
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(0, 95)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(853, 530)
        Me.ListBox1.TabIndex = 4
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.BarTodayClient, Me.barTodayInstall, Me.barFindLog, Me.barDelete, Me.barExit})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 1
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.False
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.False
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.False
        Me.RibbonControl1.ShowPageHeadersInFormCaption = DevExpress.Utils.DefaultBoolean.False
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.ShowQatLocationSelector = False
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(853, 95)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "ConvertedFromBarManager"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarTodayClient)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barTodayInstall)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barFindLog)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barDelete)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barExit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Tools"
        '
        'frmErrorLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(853, 625)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "frmErrorLog"
        Me.Text = "frmErrorLog"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarTodayClient As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barTodayInstall As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barFindLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents RibbonControl1 As Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As Ribbon.RibbonPageGroup
End Class
