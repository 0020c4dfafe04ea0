<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserImport))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Barimport = New DevExpress.XtraBars.BarButtonItem()
        Me.barRegress = New DevExpress.XtraBars.BarButtonItem()
        Me.barAdvance = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barBuildUsers = New DevExpress.XtraBars.BarButtonItem()
        Me.BarFixedVariables = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barFileName = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.Importer_ColumnInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colColIndex = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecord1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecord2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRecord3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFieldData = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.FieldDataBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Importer_ColumnInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FieldDataBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.Barimport, Me.BarSave, Me.BarExit, Me.barFileName, Me.barBuildUsers, Me.BarFixedVariables, Me.barAdvance, Me.barRegress})
        Me.BarManager1.MaxItemId = 10
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemSpinEdit1})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.Barimport, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.barRegress), New DevExpress.XtraBars.LinkPersistInfo(Me.barAdvance), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barBuildUsers, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarFixedVariables, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.barFileName)})
        Me.Bar1.Text = "Tools"
        '
        'Barimport
        '
        Me.Barimport.Caption = "Import File"
        Me.Barimport.Glyph = My.Resources.Resources.Import_CSV
        Me.Barimport.Id = 0
        Me.Barimport.Name = "Barimport"
        '
        'barRegress
        '
        Me.barRegress.Caption = "Regress Records"
        Me.barRegress.Glyph = My.Resources.Resources.mm_Back
        Me.barRegress.Id = 9
        Me.barRegress.Name = "barRegress"
        '
        'barAdvance
        '
        Me.barAdvance.Caption = "AdvanceRecords"
        Me.barAdvance.Glyph = My.Resources.Resources.mm_Forward
        Me.barAdvance.Id = 8
        Me.barAdvance.Name = "barAdvance"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.CausesValidation = True
        Me.BarSave.Enabled = False
        Me.BarSave.Glyph = My.Resources.Resources.Item_Save
        Me.BarSave.Id = 1
        Me.BarSave.Name = "BarSave"
        '
        'barBuildUsers
        '
        Me.barBuildUsers.Caption = "Import Users"
        Me.barBuildUsers.Enabled = False
        Me.barBuildUsers.Glyph = My.Resources.Resources.Files_Show_All
        Me.barBuildUsers.Id = 5
        Me.barBuildUsers.Name = "barBuildUsers"
        '
        'BarFixedVariables
        '
        Me.BarFixedVariables.Caption = "Set Fixed Import Info"
        Me.BarFixedVariables.Glyph = My.Resources.Resources.Book_Purple
        Me.BarFixedVariables.Id = 6
        Me.BarFixedVariables.Name = "BarFixedVariables"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Glyph = My.Resources.Resources._Exit
        Me.BarExit.Id = 2
        Me.BarExit.Name = "BarExit"
        '
        'barFileName
        '
        Me.barFileName.Id = 4
        Me.barFileName.Name = "barFileName"
        Me.barFileName.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1026, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 642)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1026, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 603)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1026, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 603)
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.Importer_ColumnInfoBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridControl1.Location = New System.Drawing.Point(0, 39)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1026, 421)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'Importer_ColumnInfoBindingSource
        '
        Me.Importer_ColumnInfoBindingSource.DataSource = GetType(NMLogic.Users.Importer.ColumnInfo)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colColIndex, Me.colRecord1, Me.colRecord2, Me.colRecord3, Me.colFieldData})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        '
        'colColIndex
        '
        Me.colColIndex.FieldName = "ColIndex"
        Me.colColIndex.Name = "colColIndex"
        Me.colColIndex.Visible = True
        Me.colColIndex.VisibleIndex = 0
        Me.colColIndex.Width = 220
        '
        'colRecord1
        '
        Me.colRecord1.FieldName = "Record1"
        Me.colRecord1.Name = "colRecord1"
        Me.colRecord1.OptionsColumn.ReadOnly = True
        Me.colRecord1.Visible = True
        Me.colRecord1.VisibleIndex = 1
        Me.colRecord1.Width = 233
        '
        'colRecord2
        '
        Me.colRecord2.FieldName = "Record2"
        Me.colRecord2.Name = "colRecord2"
        Me.colRecord2.OptionsColumn.ReadOnly = True
        Me.colRecord2.Visible = True
        Me.colRecord2.VisibleIndex = 2
        Me.colRecord2.Width = 115
        '
        'colRecord3
        '
        Me.colRecord3.FieldName = "Record3"
        Me.colRecord3.Name = "colRecord3"
        Me.colRecord3.OptionsColumn.ReadOnly = True
        Me.colRecord3.Visible = True
        Me.colRecord3.VisibleIndex = 3
        Me.colRecord3.Width = 158
        '
        'colFieldData
        '
        Me.colFieldData.ColumnEdit = Me.RepositoryItemLookUpEdit1
        Me.colFieldData.FieldName = "FieldData"
        Me.colFieldData.Name = "colFieldData"
        Me.colFieldData.Visible = True
        Me.colFieldData.VisibleIndex = 4
        Me.colFieldData.Width = 282
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.AutoHeight = False
        Me.RepositoryItemLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit1.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("FieldItem", "Field Item", 70, DevExpress.Utils.FormatType.Numeric, "", True, DevExpress.Utils.HorzAlignment.Near)})
        Me.RepositoryItemLookUpEdit1.DataSource = Me.FieldDataBindingSource
        Me.RepositoryItemLookUpEdit1.DisplayMember = "FieldItem"
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        Me.RepositoryItemLookUpEdit1.NullText = ""
        '
        'FieldDataBindingSource
        '
        Me.FieldDataBindingSource.DataSource = GetType(NMLogic.Users.Importer.FieldData)
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(0, 460)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(1026, 182)
        Me.ListBox1.TabIndex = 9
        '
        'frmUserImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1026, 642)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUserImport"
        Me.Text = "User Import"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Importer_ColumnInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FieldDataBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents Barimport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Importer_ColumnInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents colColIndex As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecord1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecord2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRecord3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barFileName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents colFieldData As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FieldDataBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents barBuildUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents BarFixedVariables As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents barAdvance As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barRegress As DevExpress.XtraBars.BarButtonItem
End Class
