<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBreaks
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
        Me.BarManager1 = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barName = New DevExpress.XtraBars.BarStaticItem()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.BreakBindingSource = New System.Windows.Forms.BindingSource()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colBreakName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHours = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.risHours = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.colMinutes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.risMinutes = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.colSeconds = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.risSeconds = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.colWarningTimeMinutes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.risWarnMin = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.colWarningTimeSeconds = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.risWarnSec = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BreakBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.risHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.risMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.risSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.risWarnMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.risWarnSec, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.BarDelete, Me.BarExit, Me.barName})
        Me.BarManager1.MaxItemId = 4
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
        Me.BarAdd.Caption = "Add Break"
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
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(959, 37)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 552)
        Me.barDockControlBottom.Size = New System.Drawing.Size(959, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 37)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 515)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(959, 37)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 515)
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.BreakBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 37)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.risMinutes, Me.risSeconds, Me.risHours, Me.risWarnMin, Me.risWarnSec})
        Me.GridControl1.Size = New System.Drawing.Size(959, 515)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'BreakBindingSource
        '
        Me.BreakBindingSource.DataSource = GetType(DAL.OBJ.Break)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colBreakName, Me.colHours, Me.colMinutes, Me.colSeconds, Me.colWarningTimeMinutes, Me.colWarningTimeSeconds})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        '
        'colBreakName
        '
        Me.colBreakName.FieldName = "BreakName"
        Me.colBreakName.Name = "colBreakName"
        Me.colBreakName.Visible = True
        Me.colBreakName.VisibleIndex = 0
        Me.colBreakName.Width = 275
        '
        'colHours
        '
        Me.colHours.AppearanceCell.Options.UseTextOptions = True
        Me.colHours.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colHours.Caption = "Duration Hours"
        Me.colHours.ColumnEdit = Me.risHours
        Me.colHours.FieldName = "Hours"
        Me.colHours.Name = "colHours"
        Me.colHours.Visible = True
        Me.colHours.VisibleIndex = 1
        Me.colHours.Width = 104
        '
        'risHours
        '
        Me.risHours.AutoHeight = False
        Me.risHours.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.risHours.Name = "risHours"
        '
        'colMinutes
        '
        Me.colMinutes.AppearanceCell.Options.UseTextOptions = True
        Me.colMinutes.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colMinutes.Caption = "Duration Minutes"
        Me.colMinutes.ColumnEdit = Me.risMinutes
        Me.colMinutes.FieldName = "Minutes"
        Me.colMinutes.Name = "colMinutes"
        Me.colMinutes.Visible = True
        Me.colMinutes.VisibleIndex = 2
        Me.colMinutes.Width = 118
        '
        'risMinutes
        '
        Me.risMinutes.AutoHeight = False
        Me.risMinutes.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.risMinutes.Name = "risMinutes"
        '
        'colSeconds
        '
        Me.colSeconds.AppearanceCell.Options.UseTextOptions = True
        Me.colSeconds.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colSeconds.Caption = "Duration Seconds"
        Me.colSeconds.ColumnEdit = Me.risSeconds
        Me.colSeconds.FieldName = "Seconds"
        Me.colSeconds.Name = "colSeconds"
        Me.colSeconds.Visible = True
        Me.colSeconds.VisibleIndex = 3
        Me.colSeconds.Width = 105
        '
        'risSeconds
        '
        Me.risSeconds.AutoHeight = False
        Me.risSeconds.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.risSeconds.Name = "risSeconds"
        '
        'colWarningTimeMinutes
        '
        Me.colWarningTimeMinutes.AppearanceCell.Options.UseTextOptions = True
        Me.colWarningTimeMinutes.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colWarningTimeMinutes.ColumnEdit = Me.risWarnMin
        Me.colWarningTimeMinutes.FieldName = "WarningTimeMinutes"
        Me.colWarningTimeMinutes.Name = "colWarningTimeMinutes"
        Me.colWarningTimeMinutes.Visible = True
        Me.colWarningTimeMinutes.VisibleIndex = 4
        Me.colWarningTimeMinutes.Width = 143
        '
        'risWarnMin
        '
        Me.risWarnMin.AutoHeight = False
        Me.risWarnMin.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.risWarnMin.Name = "risWarnMin"
        '
        'colWarningTimeSeconds
        '
        Me.colWarningTimeSeconds.AppearanceCell.Options.UseTextOptions = True
        Me.colWarningTimeSeconds.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colWarningTimeSeconds.ColumnEdit = Me.risWarnSec
        Me.colWarningTimeSeconds.FieldName = "WarningTimeSeconds"
        Me.colWarningTimeSeconds.Name = "colWarningTimeSeconds"
        Me.colWarningTimeSeconds.Visible = True
        Me.colWarningTimeSeconds.VisibleIndex = 5
        Me.colWarningTimeSeconds.Width = 196
        '
        'risWarnSec
        '
        Me.risWarnSec.AutoHeight = False
        Me.risWarnSec.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.risWarnSec.Name = "risWarnSec"
        '
        'frmBreaks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(959, 552)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmBreaks"
        Me.Text = "frmBreak"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BreakBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.risHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.risMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.risSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.risWarnMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.risWarnSec, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents BreakBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents barName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents colBreakName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMinutes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSeconds As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents risMinutes As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents risSeconds As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents colHours As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents risHours As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents colWarningTimeMinutes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents risWarnMin As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents colWarningTimeSeconds As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents risWarnSec As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
End Class
