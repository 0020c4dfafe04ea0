<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionTest
    Inherits ADebug.DelFormWithShutdown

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
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barOpenCon = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCloseCon = New DevExpress.XtraBars.BarButtonItem()
        Me.barGetList = New DevExpress.XtraBars.BarButtonItem()
        Me.barheader = New DevExpress.XtraBars.BarButtonItem()
        Me.barGetMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barMapMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barTestMessage = New DevExpress.XtraBars.BarButtonItem()
        Me.barTestService = New DevExpress.XtraBars.BarButtonItem()
        Me.barChooseCon = New DevExpress.XtraBars.BarEditItem()
        Me.RechooseConnections = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.SettingsBindingSource = New System.Windows.Forms.BindingSource()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.POP3MessageBindingSource = New System.Windows.Forms.BindingSource()
        Me.POP3MessageGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMailID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colByteCount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.tbMessage = New System.Windows.Forms.TextBox()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RechooseConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SettingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.POP3MessageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.POP3MessageGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barOpenCon, Me.BarCloseCon, Me.barGetList, Me.barChooseCon, Me.barExit, Me.barheader, Me.barGetMessage, Me.barDelete, Me.barMapMessage, Me.barTestMessage, Me.BarButtonItem1, Me.barTestService})
        Me.BarManager1.MaxItemId = 12
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RechooseConnections})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barOpenCon, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarCloseCon, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barGetList, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barGetMessage, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barMapMessage, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barTestMessage, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barTestService, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.barChooseCon, "", False, True, True, 142), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barOpenCon
        '
        Me.barOpenCon.Caption = "Open Connection"
        Me.barOpenCon.Id = 0
        Me.barOpenCon.ImageOptions.Image = My.Resources.Resources._32_Flag_Green
        Me.barOpenCon.Name = "barOpenCon"
        '
        'BarCloseCon
        '
        Me.BarCloseCon.Caption = "Close Connection"
        Me.BarCloseCon.Id = 1
        Me.BarCloseCon.ImageOptions.Image = My.Resources.Resources._32_Flag_Red
        Me.BarCloseCon.Name = "BarCloseCon"
        '
        'barGetList
        '
        Me.barGetList.Caption = "Get Message List"
        Me.barGetList.Id = 2
        Me.barGetList.ImageOptions.Image = My.Resources.Resources._32_Write_Letter
        Me.barGetList.Name = "barGetList"
        '
        'barheader
        '
        Me.barheader.Caption = "GetHeader"
        Me.barheader.Id = 5
        Me.barheader.ImageOptions.Image = My.Resources.Resources._32_Tab_Sheet_Add
        Me.barheader.Name = "barheader"
        '
        'barGetMessage
        '
        Me.barGetMessage.Caption = "Get Message"
        Me.barGetMessage.Id = 6
        Me.barGetMessage.ImageOptions.Image = My.Resources.Resources._32_DB_Next
        Me.barGetMessage.Name = "barGetMessage"
        '
        'barMapMessage
        '
        Me.barMapMessage.Caption = "Map Message"
        Me.barMapMessage.Id = 8
        Me.barMapMessage.ImageOptions.Image = My.Resources.Resources._32_Document_Search
        Me.barMapMessage.Name = "barMapMessage"
        '
        'barDelete
        '
        Me.barDelete.Caption = "Delete"
        Me.barDelete.Id = 7
        Me.barDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
        Me.barDelete.Name = "barDelete"
        '
        'barTestMessage
        '
        Me.barTestMessage.Caption = "Get Test Message"
        Me.barTestMessage.Id = 9
        Me.barTestMessage.ImageOptions.Image = My.Resources.Resources._32_Tab_Sheet_Edit
        Me.barTestMessage.Name = "barTestMessage"
        Me.barTestMessage.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barTestService
        '
        Me.barTestService.Caption = "Test Service Function"
        Me.barTestService.Id = 11
        Me.barTestService.ImageOptions.Image = My.Resources.Resources.Pen_Tool
        Me.barTestService.Name = "barTestService"
        Me.barTestService.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barChooseCon
        '
        Me.barChooseCon.Caption = "BarEditItem1"
        Me.barChooseCon.Edit = Me.RechooseConnections
        Me.barChooseCon.Id = 3
        Me.barChooseCon.Name = "barChooseCon"
        '
        'RechooseConnections
        '
        Me.RechooseConnections.AutoHeight = False
        Me.RechooseConnections.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RechooseConnections.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name", 37, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("UseSSSL", "Use SSSL", 54, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("HostNameIP", "Host Name IP", 75, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.RechooseConnections.DataSource = Me.SettingsBindingSource
        Me.RechooseConnections.DisplayMember = "Name"
        Me.RechooseConnections.Name = "RechooseConnections"
        Me.RechooseConnections.ShowFooter = False
        Me.RechooseConnections.ShowHeader = False
        '
        'SettingsBindingSource
        '
        Me.SettingsBindingSource.DataSource = GetType(NMLogic.Emails.Pop3.Settings)
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 4
        Me.barExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1370, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 749)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1370, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 702)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1370, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 702)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Test"
        Me.BarButtonItem1.Id = 10
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(0, 615)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(1370, 134)
        Me.ListBox1.TabIndex = 4
        '
        'POP3MessageBindingSource
        '
        Me.POP3MessageBindingSource.DataSource = GetType(TComm.POP3Message)
        '
        'POP3MessageGridControl
        '
        Me.POP3MessageGridControl.DataSource = Me.POP3MessageBindingSource
        Me.POP3MessageGridControl.Dock = System.Windows.Forms.DockStyle.Left
        Me.POP3MessageGridControl.Location = New System.Drawing.Point(0, 47)
        Me.POP3MessageGridControl.MainView = Me.GridView1
        Me.POP3MessageGridControl.MenuManager = Me.BarManager1
        Me.POP3MessageGridControl.Name = "POP3MessageGridControl"
        Me.POP3MessageGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.POP3MessageGridControl.Size = New System.Drawing.Size(406, 568)
        Me.POP3MessageGridControl.TabIndex = 8
        Me.POP3MessageGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMailID, Me.colByteCount, Me.colMessage})
        Me.GridView1.GridControl = Me.POP3MessageGridControl
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colMailID
        '
        Me.colMailID.FieldName = "MailID"
        Me.colMailID.Name = "colMailID"
        Me.colMailID.Visible = True
        Me.colMailID.VisibleIndex = 0
        Me.colMailID.Width = 103
        '
        'colByteCount
        '
        Me.colByteCount.FieldName = "ByteCount"
        Me.colByteCount.Name = "colByteCount"
        Me.colByteCount.Visible = True
        Me.colByteCount.VisibleIndex = 1
        Me.colByteCount.Width = 95
        '
        'colMessage
        '
        Me.colMessage.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.colMessage.FieldName = "Message"
        Me.colMessage.Name = "colMessage"
        Me.colMessage.Visible = True
        Me.colMessage.VisibleIndex = 2
        Me.colMessage.Width = 246
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        Me.RepositoryItemMemoEdit1.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'tbMessage
        '
        Me.tbMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMessage.Location = New System.Drawing.Point(406, 47)
        Me.tbMessage.Multiline = True
        Me.tbMessage.Name = "tbMessage"
        Me.tbMessage.Size = New System.Drawing.Size(964, 568)
        Me.tbMessage.TabIndex = 13
        '
        'frmConnectionTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 749)
        Me.Controls.Add(Me.tbMessage)
        Me.Controls.Add(Me.POP3MessageGridControl)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmConnectionTest"
        Me.Text = "Connection Test"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RechooseConnections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SettingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.POP3MessageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.POP3MessageGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barOpenCon As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarCloseCon As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barGetList As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barChooseCon As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RechooseConnections As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents SettingsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents barheader As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barGetMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents POP3MessageGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents POP3MessageBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colMailID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colByteCount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tbMessage As System.Windows.Forms.TextBox
    Friend WithEvents barMapMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barTestMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barTestService As DevExpress.XtraBars.BarButtonItem
End Class
