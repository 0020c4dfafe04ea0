<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplitterMap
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
        Me.barFindFile = New DevExpress.XtraBars.BarButtonItem()
        Me.barGetFive = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSplitFromText = New DevExpress.XtraBars.BarButtonItem()
        Me.BarIgnoreNew = New DevExpress.XtraBars.BarCheckItem()
        Me.BarGetBytes = New DevExpress.XtraBars.BarButtonItem()
        Me.barEditSplit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSplitter = New DevExpress.XtraBars.BarEditItem()
        Me.reSplitter = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.barfileName = New DevExpress.XtraBars.BarStaticItem()
        Me.barConnection = New DevExpress.XtraBars.BarEditItem()
        Me.reconnection = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.BarOpenCon = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCloseCon = New DevExpress.XtraBars.BarButtonItem()
        Me.BarClear = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.txtTestStrings = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gvSplit = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStringValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colByteValues = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.SpltStringBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.gvDebug = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStrValue = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reconnection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.gvSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpltStringBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarExit, Me.barFindFile, Me.BarStaticItem1, Me.barfileName, Me.barGetFive, Me.BarSplitter, Me.BarSplitFromText, Me.BarGetBytes, Me.barConnection, Me.BarOpenCon, Me.BarCloseCon, Me.barEditSplit, Me.BarClear, Me.BarIgnoreNew})
        Me.BarManager1.MaxItemId = 15
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.reSplitter, Me.reconnection})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barFindFile, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barGetFive, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSplitFromText, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarIgnoreNew, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarGetBytes, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barEditSplit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSplitter), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barFindFile
        '
        Me.barFindFile.Caption = "Find Working File"
        Me.barFindFile.Glyph = My.Resources.Resources.Find
        Me.barFindFile.Id = 1
        Me.barFindFile.Name = "barFindFile"
        '
        'barGetFive
        '
        Me.barGetFive.Caption = "Get First Five Lines from File"
        Me.barGetFive.Glyph = My.Resources.Resources.INFORMATIONS
        Me.barGetFive.Id = 4
        Me.barGetFive.Name = "barGetFive"
        '
        'BarSplitFromText
        '
        Me.BarSplitFromText.Caption = "Split From Text"
        Me.BarSplitFromText.Glyph = My.Resources.Resources.Books1
        Me.BarSplitFromText.Id = 7
        Me.BarSplitFromText.Name = "BarSplitFromText"
        '
        'BarIgnoreNew
        '
        Me.BarIgnoreNew.Caption = "Ignores  New Lines"
        Me.BarIgnoreNew.Id = 14
        Me.BarIgnoreNew.Name = "BarIgnoreNew"
        '
        'BarGetBytes
        '
        Me.BarGetBytes.Caption = "Get Byte Values"
        Me.BarGetBytes.Glyph = My.Resources.Resources.CALCULATOR
        Me.BarGetBytes.Id = 8
        Me.BarGetBytes.Name = "BarGetBytes"
        '
        'barEditSplit
        '
        Me.barEditSplit.Caption = "Edit Splitters"
        Me.barEditSplit.Glyph = My.Resources.Resources.Database_Edit
        Me.barEditSplit.Id = 12
        Me.barEditSplit.Name = "barEditSplit"
        '
        'BarSplitter
        '
        Me.BarSplitter.Caption = "BarSplitter"
        Me.BarSplitter.Edit = Me.reSplitter
        Me.BarSplitter.Id = 6
        Me.BarSplitter.Name = "BarSplitter"
        Me.BarSplitter.Width = 200
        '
        'reSplitter
        '
        Me.reSplitter.AutoHeight = False
        Me.reSplitter.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reSplitter.Name = "reSplitter"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Glyph = My.Resources.Resources._Exit
        Me.BarExit.Id = 0
        Me.BarExit.Name = "BarExit"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Bottom"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barfileName), New DevExpress.XtraBars.LinkPersistInfo(Me.barConnection), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarOpenCon, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarCloseCon, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarClear, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.AutoPopupMode = DevExpress.XtraBars.BarAutoPopupMode.OnlyMenu
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.Text = "Bottom"
        '
        'barfileName
        '
        Me.barfileName.Caption = "FileName"
        Me.barfileName.Id = 3
        Me.barfileName.Name = "barfileName"
        Me.barfileName.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'barConnection
        '
        Me.barConnection.Caption = "Connection"
        Me.barConnection.Edit = Me.reconnection
        Me.barConnection.Id = 9
        Me.barConnection.Name = "barConnection"
        Me.barConnection.Width = 100
        '
        'reconnection
        '
        Me.reconnection.AutoHeight = False
        Me.reconnection.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reconnection.Name = "reconnection"
        '
        'BarOpenCon
        '
        Me.BarOpenCon.Caption = "Open Connection"
        Me.BarOpenCon.Glyph = My.Resources.Resources.BALL_GREEN_
        Me.BarOpenCon.Id = 10
        Me.BarOpenCon.Name = "BarOpenCon"
        '
        'BarCloseCon
        '
        Me.BarCloseCon.Caption = "CloseConnection"
        Me.BarCloseCon.Glyph = My.Resources.Resources.BALL_RED_
        Me.BarCloseCon.Id = 11
        Me.BarCloseCon.Name = "BarCloseCon"
        '
        'BarClear
        '
        Me.BarClear.Caption = "Clear Grids"
        Me.BarClear.Glyph = My.Resources.Resources._New
        Me.BarClear.Id = 13
        Me.BarClear.Name = "BarClear"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1178, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 636)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1178, 47)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 589)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1178, 47)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 589)
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "FileName"
        Me.BarStaticItem1.Id = 2
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'txtTestStrings
        '
        Me.txtTestStrings.Location = New System.Drawing.Point(3, 31)
        Me.txtTestStrings.Multiline = True
        Me.txtTestStrings.Name = "txtTestStrings"
        Me.txtTestStrings.Size = New System.Drawing.Size(371, 196)
        Me.txtTestStrings.TabIndex = 11
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Text for Splitting"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.txtTestStrings)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(377, 589)
        Me.Panel1.TabIndex = 22
        '
        'gvSplit
        '
        Me.gvSplit.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStringValue, Me.colByteValues})
        Me.gvSplit.GridControl = Me.GridControl1
        Me.gvSplit.Name = "gvSplit"
        Me.gvSplit.OptionsView.ShowGroupPanel = False
        '
        'colStringValue
        '
        Me.colStringValue.FieldName = "StringValue"
        Me.colStringValue.Name = "colStringValue"
        Me.colStringValue.OptionsColumn.ReadOnly = True
        Me.colStringValue.Visible = True
        Me.colStringValue.VisibleIndex = 0
        Me.colStringValue.Width = 262
        '
        'colByteValues
        '
        Me.colByteValues.FieldName = "ByteValues"
        Me.colByteValues.Name = "colByteValues"
        Me.colByteValues.OptionsColumn.ReadOnly = True
        Me.colByteValues.Visible = True
        Me.colByteValues.VisibleIndex = 1
        Me.colByteValues.Width = 447
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.SpltStringBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(377, 47)
        Me.GridControl1.MainView = Me.gvSplit
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(801, 388)
        Me.GridControl1.TabIndex = 21
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSplit})
        '
        'SpltStringBindingSource
        '
        Me.SpltStringBindingSource.DataSource = GetType(CalviLio.SpltString)
        '
        'StringWrapperBindingSource
        '
        Me.StringWrapperBindingSource.DataSource = GetType(CR.KV.KeyValueStrings)
        '
        'GridControl2
        '
        Me.GridControl2.DataSource = Me.StringWrapperBindingSource
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GridControl2.Location = New System.Drawing.Point(377, 435)
        Me.GridControl2.MainView = Me.gvDebug
        Me.GridControl2.MenuManager = Me.BarManager1
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(801, 201)
        Me.GridControl2.TabIndex = 40
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvDebug})
        '
        'gvDebug
        '
        Me.gvDebug.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStrValue})
        Me.gvDebug.GridControl = Me.GridControl2
        Me.gvDebug.Name = "gvDebug"
        Me.gvDebug.OptionsView.ShowColumnHeaders = False
        Me.gvDebug.OptionsView.ShowGroupPanel = False
        Me.gvDebug.OptionsView.ShowIndicator = False
        '
        'colStrValue
        '
        Me.colStrValue.FieldName = "Value"
        Me.colStrValue.Name = "colStrValue"
        Me.colStrValue.OptionsColumn.ReadOnly = True
        Me.colStrValue.Visible = True
        Me.colStrValue.VisibleIndex = 0
        '
        'frmSplitterMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1178, 683)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.GridControl2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmSplitterMap"
        Me.Text = "Splitter Test"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reconnection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gvSplit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpltStringBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvDebug, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents txtTestStrings As TextBox
    Friend WithEvents barFindFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barfileName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents barGetFive As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Label1 As Label
    Friend WithEvents BarSplitter As DevExpress.XtraBars.BarEditItem
    Friend WithEvents reSplitter As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BarSplitFromText As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvSplit As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SpltStringBindingSource As BindingSource
    Friend WithEvents colStringValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colByteValues As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarGetBytes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barConnection As DevExpress.XtraBars.BarEditItem
    Friend WithEvents reconnection As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents BarOpenCon As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCloseCon As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEditSplit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StringWrapperBindingSource As BindingSource
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvDebug As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colStrValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarClear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarIgnoreNew As DevExpress.XtraBars.BarCheckItem
End Class
