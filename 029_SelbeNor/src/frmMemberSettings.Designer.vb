<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberSettings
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
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarAdmin = New DevExpress.XtraBars.BarButtonItem()
        Me.MemberSettingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DateofBirthFormatTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LastBirthDayClearDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.EncryptedColumnsTextEdit = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.StringWrapperBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDateofBirthFormat = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEncryptedColumns = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLastBirthDayClear = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemberSettingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.DateofBirthFormatTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastBirthDayClearDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastBirthDayClearDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EncryptedColumnsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDateofBirthFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEncryptedColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLastBirthDayClear, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSave, Me.barExit, Me.BarAdmin})
        Me.BarManager1.MaxItemId = 3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'BarSave
        '
        Me.BarSave.Caption = "Save"
        Me.BarSave.CausesValidation = True
        Me.BarSave.Id = 0
        Me.BarSave.ImageOptions.Image = My.Resources.Resources.Save1
        Me.BarSave.Name = "BarSave"
        '
        'barExit
        '
        Me.barExit.Caption = "Exit"
        Me.barExit.Id = 1
        Me.barExit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barExit.Name = "barExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(763, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 362)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(763, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 323)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(763, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 323)
        '
        'BarAdmin
        '
        Me.BarAdmin.Caption = "Admin"
        Me.BarAdmin.Id = 2
        Me.BarAdmin.ImageOptions.Image = My.Resources.Resources.Manager_Edit
        Me.BarAdmin.Name = "BarAdmin"
        '
        'MemberSettingBindingSource
        '
        Me.MemberSettingBindingSource.DataSource = GetType(DAL.OBJ.MemberSetting)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.DateofBirthFormatTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LastBirthDayClearDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EncryptedColumnsTextEdit)
        Me.DataLayoutControl1.DataSource = Me.MemberSettingBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(43, 82)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(595, 202)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'DateofBirthFormatTextEdit
        '
        Me.DateofBirthFormatTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MemberSettingBindingSource, "DateofBirthFormat", True))
        Me.DateofBirthFormatTextEdit.Location = New System.Drawing.Point(123, 25)
        Me.DateofBirthFormatTextEdit.MenuManager = Me.BarManager1
        Me.DateofBirthFormatTextEdit.Name = "DateofBirthFormatTextEdit"
        Me.DateofBirthFormatTextEdit.Size = New System.Drawing.Size(447, 20)
        Me.DateofBirthFormatTextEdit.StyleController = Me.DataLayoutControl1
        Me.DateofBirthFormatTextEdit.TabIndex = 4
        '
        'LastBirthDayClearDateEdit
        '
        Me.LastBirthDayClearDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MemberSettingBindingSource, "LastBirthDayClear", True))
        Me.LastBirthDayClearDateEdit.EditValue = Nothing
        Me.LastBirthDayClearDateEdit.Location = New System.Drawing.Point(123, 125)
        Me.LastBirthDayClearDateEdit.MenuManager = Me.BarManager1
        Me.LastBirthDayClearDateEdit.Name = "LastBirthDayClearDateEdit"
        Me.LastBirthDayClearDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LastBirthDayClearDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LastBirthDayClearDateEdit.Properties.ReadOnly = True
        Me.LastBirthDayClearDateEdit.Size = New System.Drawing.Size(447, 20)
        Me.LastBirthDayClearDateEdit.StyleController = Me.DataLayoutControl1
        Me.LastBirthDayClearDateEdit.TabIndex = 6
        '
        'EncryptedColumnsTextEdit
        '
        Me.EncryptedColumnsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MemberSettingBindingSource, "EncryptedColumns", True))
        Me.EncryptedColumnsTextEdit.Location = New System.Drawing.Point(123, 75)
        Me.EncryptedColumnsTextEdit.MenuManager = Me.BarManager1
        Me.EncryptedColumnsTextEdit.Name = "EncryptedColumnsTextEdit"
        Me.EncryptedColumnsTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EncryptedColumnsTextEdit.Properties.DataSource = Me.StringWrapperBindingSource
        Me.EncryptedColumnsTextEdit.Properties.DisplayMember = "Value"
        Me.EncryptedColumnsTextEdit.Properties.DropDownRows = 4
        Me.EncryptedColumnsTextEdit.Properties.SelectAllItemVisible = False
        Me.EncryptedColumnsTextEdit.Properties.ShowButtons = False
        Me.EncryptedColumnsTextEdit.Properties.ShowPopupCloseButton = False
        Me.EncryptedColumnsTextEdit.Properties.ValueMember = "Key"
        Me.EncryptedColumnsTextEdit.Size = New System.Drawing.Size(447, 20)
        Me.EncryptedColumnsTextEdit.StyleController = Me.DataLayoutControl1
        Me.EncryptedColumnsTextEdit.TabIndex = 5
        '
        'StringWrapperBindingSource
        '
        Me.StringWrapperBindingSource.DataSource = GetType(CR.KV.KeyValueStrings)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(595, 202)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDateofBirthFormat, Me.ItemForEncryptedColumns, Me.ItemForLastBirthDayClear})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(575, 182)
        '
        'ItemForDateofBirthFormat
        '
        Me.ItemForDateofBirthFormat.Control = Me.DateofBirthFormatTextEdit
        Me.ItemForDateofBirthFormat.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDateofBirthFormat.Name = "ItemForDateofBirthFormat"
        Me.ItemForDateofBirthFormat.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForDateofBirthFormat.Size = New System.Drawing.Size(575, 50)
        Me.ItemForDateofBirthFormat.Text = "Dateof Birth Format"
        Me.ItemForDateofBirthFormat.TextSize = New System.Drawing.Size(95, 13)
        '
        'ItemForEncryptedColumns
        '
        Me.ItemForEncryptedColumns.Control = Me.EncryptedColumnsTextEdit
        Me.ItemForEncryptedColumns.Location = New System.Drawing.Point(0, 50)
        Me.ItemForEncryptedColumns.Name = "ItemForEncryptedColumns"
        Me.ItemForEncryptedColumns.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForEncryptedColumns.Size = New System.Drawing.Size(575, 50)
        Me.ItemForEncryptedColumns.Text = "Encrypted Columns"
        Me.ItemForEncryptedColumns.TextSize = New System.Drawing.Size(95, 13)
        '
        'ItemForLastBirthDayClear
        '
        Me.ItemForLastBirthDayClear.Control = Me.LastBirthDayClearDateEdit
        Me.ItemForLastBirthDayClear.Location = New System.Drawing.Point(0, 100)
        Me.ItemForLastBirthDayClear.Name = "ItemForLastBirthDayClear"
        Me.ItemForLastBirthDayClear.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForLastBirthDayClear.Size = New System.Drawing.Size(575, 82)
        Me.ItemForLastBirthDayClear.Text = "Last Birth Day Clear"
        Me.ItemForLastBirthDayClear.TextSize = New System.Drawing.Size(95, 13)
        '
        'frmMemberSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(763, 362)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmMemberSettings"
        Me.Text = "Member Settings"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemberSettingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.DateofBirthFormatTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastBirthDayClearDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastBirthDayClearDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EncryptedColumnsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StringWrapperBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDateofBirthFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEncryptedColumns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLastBirthDayClear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarAdmin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MemberSettingBindingSource As BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DateofBirthFormatTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LastBirthDayClearDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents EncryptedColumnsTextEdit As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForDateofBirthFormat As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEncryptedColumns As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLastBirthDayClear As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents StringWrapperBindingSource As BindingSource
End Class
