<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProdCategorys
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
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.barProductName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarAddProduct = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDeleteProduct = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ProdCategoryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.gvProdCategory = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colCategoryName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNMConnection_Parent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colEscalationGroup_Parent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.reConnection = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.ProductBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.gvProduct = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colProductnName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductIdentifier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colPrintTiming = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProdCategoryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProdCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.reConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.BarDelete, Me.BarExit, Me.barName, Me.barProductName, Me.BarAddProduct, Me.BarDeleteProduct})
        Me.BarManager1.MaxItemId = 8
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barName, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barName
        '
        Me.barName.Caption = "Name"
        Me.barName.Id = 3
        Me.barName.Name = "barName"
        Me.barName.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Category"
        Me.BarAdd.Glyph = My.Resources.Resources.Item_Add
        Me.BarAdd.Id = 0
        Me.BarAdd.Name = "BarAdd"
        '
        'BarDelete
        '
        Me.BarDelete.Caption = "Delete"
        Me.BarDelete.Glyph = My.Resources.Resources.Delete_Red
        Me.BarDelete.Id = 1
        Me.BarDelete.Name = "BarDelete"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Glyph = My.Resources.Resources._Exit
        Me.BarExit.Id = 2
        Me.BarExit.Name = "BarExit"
        '
        'Bar2
        '
        Me.Bar2.BarName = "tlbCustom"
        Me.Bar2.DockCol = 1
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barProductName), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarAddProduct, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarDeleteProduct, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.Offset = 483
        Me.Bar2.OptionsBar.AllowRename = True
        Me.Bar2.Text = "tlbCustom"
        '
        'barProductName
        '
        Me.barProductName.Caption = "Name"
        Me.barProductName.Id = 5
        Me.barProductName.Name = "barProductName"
        Me.barProductName.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarAddProduct
        '
        Me.BarAddProduct.Caption = "Add Product"
        Me.BarAddProduct.Glyph = My.Resources.Resources.Item_Add
        Me.BarAddProduct.Id = 6
        Me.BarAddProduct.Name = "BarAddProduct"
        '
        'BarDeleteProduct
        '
        Me.BarDeleteProduct.Caption = "Delete"
        Me.BarDeleteProduct.Glyph = My.Resources.Resources.Delete_Red
        Me.BarDeleteProduct.Id = 7
        Me.BarDeleteProduct.Name = "BarDeleteProduct"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1042, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 552)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1042, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 513)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1042, 39)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 513)
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.ProdCategoryBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GridControl1.Location = New System.Drawing.Point(0, 39)
        Me.GridControl1.MainView = Me.gvProdCategory
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit1, Me.reConnection, Me.RepositoryItemLookUpEdit4, Me.RepositoryItemLookUpEdit3})
        Me.GridControl1.Size = New System.Drawing.Size(530, 513)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvProdCategory})
        '
        'ProdCategoryBindingSource
        '
        Me.ProdCategoryBindingSource.DataSource = GetType(DAL.OBJ.ProdCategory)
        '
        'gvProdCategory
        '
        Me.gvProdCategory.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colCategoryName, Me.colNMConnection_Parent, Me.colEscalationGroup_Parent, Me.colPrintTiming})
        Me.gvProdCategory.GridControl = Me.GridControl1
        Me.gvProdCategory.Name = "gvProdCategory"
        '
        'colCategoryName
        '
        Me.colCategoryName.FieldName = "CategoryName"
        Me.colCategoryName.Name = "colCategoryName"
        Me.colCategoryName.Visible = True
        Me.colCategoryName.VisibleIndex = 0
        '
        'colNMConnection_Parent
        '
        Me.colNMConnection_Parent.Caption = "Printer"
        Me.colNMConnection_Parent.ColumnEdit = Me.RepositoryItemLookUpEdit4
        Me.colNMConnection_Parent.FieldName = "NMConnection_Parent"
        Me.colNMConnection_Parent.Name = "colNMConnection_Parent"
        Me.colNMConnection_Parent.Visible = True
        Me.colNMConnection_Parent.VisibleIndex = 1
        '
        'RepositoryItemLookUpEdit4
        '
        Me.RepositoryItemLookUpEdit4.AutoHeight = False
        Me.RepositoryItemLookUpEdit4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit4.Name = "RepositoryItemLookUpEdit4"
        '
        'colEscalationGroup_Parent
        '
        Me.colEscalationGroup_Parent.Caption = "Escalation Group"
        Me.colEscalationGroup_Parent.ColumnEdit = Me.RepositoryItemLookUpEdit1
        Me.colEscalationGroup_Parent.FieldName = "EscalationGroup_Parent"
        Me.colEscalationGroup_Parent.Name = "colEscalationGroup_Parent"
        Me.colEscalationGroup_Parent.Visible = True
        Me.colEscalationGroup_Parent.VisibleIndex = 2
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.AutoHeight = False
        Me.RepositoryItemLookUpEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        '
        'reConnection
        '
        Me.reConnection.AutoHeight = False
        Me.reConnection.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.reConnection.Name = "reConnection"
        '
        'ProductBindingSource
        '
        Me.ProductBindingSource.DataSource = GetType(DAL.OBJ.Product)
        '
        'GridControl2
        '
        Me.GridControl2.DataSource = Me.ProductBindingSource
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.Location = New System.Drawing.Point(530, 39)
        Me.GridControl2.MainView = Me.gvProduct
        Me.GridControl2.MenuManager = Me.BarManager1
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit2})
        Me.GridControl2.Size = New System.Drawing.Size(512, 513)
        Me.GridControl2.TabIndex = 9
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvProduct})
        '
        'gvProduct
        '
        Me.gvProduct.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colProductnName, Me.colProductIdentifier})
        Me.gvProduct.GridControl = Me.GridControl2
        Me.gvProduct.Name = "gvProduct"
        '
        'colProductnName
        '
        Me.colProductnName.FieldName = "ProductName"
        Me.colProductnName.Name = "colProductnName"
        Me.colProductnName.Visible = True
        Me.colProductnName.VisibleIndex = 0
        '
        'colProductIdentifier
        '
        Me.colProductIdentifier.FieldName = "ProductIdentifier"
        Me.colProductIdentifier.Name = "colProductIdentifier"
        Me.colProductIdentifier.Visible = True
        Me.colProductIdentifier.VisibleIndex = 1
        '
        'RepositoryItemLookUpEdit2
        '
        Me.RepositoryItemLookUpEdit2.AutoHeight = False
        Me.RepositoryItemLookUpEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit2.Name = "RepositoryItemLookUpEdit2"
        '
        'colPrintTiming
        '
        Me.colPrintTiming.ColumnEdit = Me.RepositoryItemLookUpEdit3
        Me.colPrintTiming.FieldName = "PrintTiming"
        Me.colPrintTiming.Name = "colPrintTiming"
        Me.colPrintTiming.Visible = True
        Me.colPrintTiming.VisibleIndex = 3
        '
        'RepositoryItemLookUpEdit3
        '
        Me.RepositoryItemLookUpEdit3.AutoHeight = False
        Me.RepositoryItemLookUpEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit3.Name = "RepositoryItemLookUpEdit3"
        '
        'frmProdCategorys
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1042, 552)
        Me.Controls.Add(Me.GridControl2)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmProdCategorys"
        Me.Text = "Products by category"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProdCategoryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProdCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.reConnection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents ProdCategoryBindingSource As BindingSource
    Friend WithEvents gvProdCategory As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents barName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RepositoryItemLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barProductName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarAddProduct As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDeleteProduct As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ProductBindingSource As BindingSource
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvProduct As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemLookUpEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colCategoryName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents reConnection As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colProductnName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductIdentifier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNMConnection_Parent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colEscalationGroup_Parent As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPrintTiming As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
End Class
