<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.CanEditTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MapItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DelimiterTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DelimitedFixedTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ExpectedlengthSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.GeneralPartNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MessageLenSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.MessageStartSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.TrimStartCharTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TrimEndCharTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NMPartNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.OrientationTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MapParent_IDSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.IsTopLevelCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.MessageStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MapItem_ParentTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ReadToEndCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.FailOnWrongLengthCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.GetBytesTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SErrorTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PrimaryKeyTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.GetMeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IsNewCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.TagTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IsValidCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ErrorTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForCanEdit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDelimiter = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDelimitedFixed = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForExpectedlength = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForGeneralPartName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMessageLen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMessageStart = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTrimStartChar = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTrimEndChar = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForNMPartName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForOrientation = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMapParent_ID = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsTopLevel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMessageString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMapItem_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForReadToEnd = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForFailOnWrongLength = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForGetBytes = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSError = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForPrimaryKey = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForGetMe = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsNew = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTag = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsValid = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForError = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.CanEditTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DelimiterTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DelimitedFixedTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExpectedlengthSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GeneralPartNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MessageLenSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MessageStartSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrimStartCharTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrimEndCharTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMPartNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrientationTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapParent_IDSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsTopLevelCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MessageStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapItem_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReadToEndCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FailOnWrongLengthCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GetBytesTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SErrorTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimaryKeyTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GetMeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsNewCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TagTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsValidCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCanEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDelimiter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDelimitedFixed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForExpectedlength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForGeneralPartName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMessageLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMessageStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTrimStartChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTrimEndChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForNMPartName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForOrientation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMapParent_ID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsTopLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMessageString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMapItem_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForReadToEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFailOnWrongLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForGetBytes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForPrimaryKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForGetMe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsValid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(71, 65)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(162, 20)
        Me.ComboBoxEdit1.TabIndex = 0
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.Controls.Add(Me.CanEditTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DelimiterTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DelimitedFixedTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ExpectedlengthSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.GeneralPartNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MessageLenSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MessageStartSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TrimStartCharTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TrimEndCharTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.NMPartNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.OrientationTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MapParent_IDSpinEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsTopLevelCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MessageStringTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MapItem_ParentTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ReadToEndCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FailOnWrongLengthCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.GetBytesTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SErrorTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.PrimaryKeyTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.GetMeTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsNewCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TagTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsValidCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.ErrorTextEdit)
        Me.DataLayoutControl1.DataSource = Me.MapItemBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(276, 113)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(461, 78)
        Me.DataLayoutControl1.TabIndex = 1
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'CanEditTextEdit
        '
        Me.CanEditTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "CanEdit", True))
        Me.CanEditTextEdit.Location = New System.Drawing.Point(105, 12)
        Me.CanEditTextEdit.Name = "CanEditTextEdit"
        Me.CanEditTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.CanEditTextEdit.StyleController = Me.DataLayoutControl1
        Me.CanEditTextEdit.TabIndex = 4
        '
        'MapItemBindingSource
        '
        Me.MapItemBindingSource.DataSource = GetType(DAL.OBJ.MapItem)
        '
        'DelimiterTextEdit
        '
        Me.DelimiterTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "Delimiter", True))
        Me.DelimiterTextEdit.Location = New System.Drawing.Point(105, 36)
        Me.DelimiterTextEdit.Name = "DelimiterTextEdit"
        Me.DelimiterTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.DelimiterTextEdit.StyleController = Me.DataLayoutControl1
        Me.DelimiterTextEdit.TabIndex = 5
        '
        'DelimitedFixedTextEdit
        '
        Me.DelimitedFixedTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "DelimitedFixed", True))
        Me.DelimitedFixedTextEdit.Location = New System.Drawing.Point(105, 60)
        Me.DelimitedFixedTextEdit.Name = "DelimitedFixedTextEdit"
        Me.DelimitedFixedTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.DelimitedFixedTextEdit.StyleController = Me.DataLayoutControl1
        Me.DelimitedFixedTextEdit.TabIndex = 6
        '
        'ExpectedlengthSpinEdit
        '
        Me.ExpectedlengthSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "Expectedlength", True))
        Me.ExpectedlengthSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ExpectedlengthSpinEdit.Location = New System.Drawing.Point(105, 84)
        Me.ExpectedlengthSpinEdit.Name = "ExpectedlengthSpinEdit"
        Me.ExpectedlengthSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ExpectedlengthSpinEdit.Size = New System.Drawing.Size(327, 20)
        Me.ExpectedlengthSpinEdit.StyleController = Me.DataLayoutControl1
        Me.ExpectedlengthSpinEdit.TabIndex = 7
        '
        'GeneralPartNameTextEdit
        '
        Me.GeneralPartNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "GeneralPartName", True))
        Me.GeneralPartNameTextEdit.Location = New System.Drawing.Point(105, 108)
        Me.GeneralPartNameTextEdit.Name = "GeneralPartNameTextEdit"
        Me.GeneralPartNameTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.GeneralPartNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.GeneralPartNameTextEdit.TabIndex = 8
        '
        'MessageLenSpinEdit
        '
        Me.MessageLenSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "MessageLen", True))
        Me.MessageLenSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MessageLenSpinEdit.Location = New System.Drawing.Point(105, 132)
        Me.MessageLenSpinEdit.Name = "MessageLenSpinEdit"
        Me.MessageLenSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MessageLenSpinEdit.Size = New System.Drawing.Size(327, 20)
        Me.MessageLenSpinEdit.StyleController = Me.DataLayoutControl1
        Me.MessageLenSpinEdit.TabIndex = 9
        '
        'MessageStartSpinEdit
        '
        Me.MessageStartSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "MessageStart", True))
        Me.MessageStartSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MessageStartSpinEdit.Location = New System.Drawing.Point(105, 156)
        Me.MessageStartSpinEdit.Name = "MessageStartSpinEdit"
        Me.MessageStartSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MessageStartSpinEdit.Size = New System.Drawing.Size(327, 20)
        Me.MessageStartSpinEdit.StyleController = Me.DataLayoutControl1
        Me.MessageStartSpinEdit.TabIndex = 10
        '
        'TrimStartCharTextEdit
        '
        Me.TrimStartCharTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "TrimStartChar", True))
        Me.TrimStartCharTextEdit.Location = New System.Drawing.Point(105, 180)
        Me.TrimStartCharTextEdit.Name = "TrimStartCharTextEdit"
        Me.TrimStartCharTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.TrimStartCharTextEdit.StyleController = Me.DataLayoutControl1
        Me.TrimStartCharTextEdit.TabIndex = 11
        '
        'TrimEndCharTextEdit
        '
        Me.TrimEndCharTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "TrimEndChar", True))
        Me.TrimEndCharTextEdit.Location = New System.Drawing.Point(105, 204)
        Me.TrimEndCharTextEdit.Name = "TrimEndCharTextEdit"
        Me.TrimEndCharTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.TrimEndCharTextEdit.StyleController = Me.DataLayoutControl1
        Me.TrimEndCharTextEdit.TabIndex = 12
        '
        'NMPartNameTextEdit
        '
        Me.NMPartNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "NMPartName", True))
        Me.NMPartNameTextEdit.Location = New System.Drawing.Point(105, 228)
        Me.NMPartNameTextEdit.Name = "NMPartNameTextEdit"
        Me.NMPartNameTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.NMPartNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.NMPartNameTextEdit.TabIndex = 13
        '
        'OrientationTextEdit
        '
        Me.OrientationTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "Orientation", True))
        Me.OrientationTextEdit.Location = New System.Drawing.Point(105, 252)
        Me.OrientationTextEdit.Name = "OrientationTextEdit"
        Me.OrientationTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.OrientationTextEdit.StyleController = Me.DataLayoutControl1
        Me.OrientationTextEdit.TabIndex = 14
        '
        'MapParent_IDSpinEdit
        '
        Me.MapParent_IDSpinEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "MapParent_ID", True))
        Me.MapParent_IDSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MapParent_IDSpinEdit.Location = New System.Drawing.Point(105, 276)
        Me.MapParent_IDSpinEdit.Name = "MapParent_IDSpinEdit"
        Me.MapParent_IDSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MapParent_IDSpinEdit.Size = New System.Drawing.Size(327, 20)
        Me.MapParent_IDSpinEdit.StyleController = Me.DataLayoutControl1
        Me.MapParent_IDSpinEdit.TabIndex = 15
        '
        'IsTopLevelCheckEdit
        '
        Me.IsTopLevelCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "IsTopLevel", True))
        Me.IsTopLevelCheckEdit.Location = New System.Drawing.Point(12, 300)
        Me.IsTopLevelCheckEdit.Name = "IsTopLevelCheckEdit"
        Me.IsTopLevelCheckEdit.Properties.Caption = "Is Top Level"
        Me.IsTopLevelCheckEdit.Size = New System.Drawing.Size(420, 19)
        Me.IsTopLevelCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsTopLevelCheckEdit.TabIndex = 16
        '
        'MessageStringTextEdit
        '
        Me.MessageStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "MessageString", True))
        Me.MessageStringTextEdit.Location = New System.Drawing.Point(105, 323)
        Me.MessageStringTextEdit.Name = "MessageStringTextEdit"
        Me.MessageStringTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.MessageStringTextEdit.StyleController = Me.DataLayoutControl1
        Me.MessageStringTextEdit.TabIndex = 17
        '
        'MapItem_ParentTextEdit
        '
        Me.MapItem_ParentTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "MapItem_Parent", True))
        Me.MapItem_ParentTextEdit.Location = New System.Drawing.Point(105, 347)
        Me.MapItem_ParentTextEdit.Name = "MapItem_ParentTextEdit"
        Me.MapItem_ParentTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.MapItem_ParentTextEdit.StyleController = Me.DataLayoutControl1
        Me.MapItem_ParentTextEdit.TabIndex = 18
        '
        'ReadToEndCheckEdit
        '
        Me.ReadToEndCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "ReadToEnd", True))
        Me.ReadToEndCheckEdit.Location = New System.Drawing.Point(12, 371)
        Me.ReadToEndCheckEdit.Name = "ReadToEndCheckEdit"
        Me.ReadToEndCheckEdit.Properties.Caption = "Read To End"
        Me.ReadToEndCheckEdit.Size = New System.Drawing.Size(420, 19)
        Me.ReadToEndCheckEdit.StyleController = Me.DataLayoutControl1
        Me.ReadToEndCheckEdit.TabIndex = 19
        '
        'FailOnWrongLengthCheckEdit
        '
        Me.FailOnWrongLengthCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "FailOnWrongLength", True))
        Me.FailOnWrongLengthCheckEdit.Location = New System.Drawing.Point(12, 394)
        Me.FailOnWrongLengthCheckEdit.Name = "FailOnWrongLengthCheckEdit"
        Me.FailOnWrongLengthCheckEdit.Properties.Caption = "Fail On Wrong Length"
        Me.FailOnWrongLengthCheckEdit.Size = New System.Drawing.Size(420, 19)
        Me.FailOnWrongLengthCheckEdit.StyleController = Me.DataLayoutControl1
        Me.FailOnWrongLengthCheckEdit.TabIndex = 20
        '
        'GetBytesTextEdit
        '
        Me.GetBytesTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "GetBytes", True))
        Me.GetBytesTextEdit.Location = New System.Drawing.Point(105, 417)
        Me.GetBytesTextEdit.Name = "GetBytesTextEdit"
        Me.GetBytesTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.GetBytesTextEdit.StyleController = Me.DataLayoutControl1
        Me.GetBytesTextEdit.TabIndex = 21
        '
        'SErrorTextEdit
        '
        Me.SErrorTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "SError", True))
        Me.SErrorTextEdit.Location = New System.Drawing.Point(105, 441)
        Me.SErrorTextEdit.Name = "SErrorTextEdit"
        Me.SErrorTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.SErrorTextEdit.StyleController = Me.DataLayoutControl1
        Me.SErrorTextEdit.TabIndex = 22
        '
        'PrimaryKeyTextEdit
        '
        Me.PrimaryKeyTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "PrimaryKey", True))
        Me.PrimaryKeyTextEdit.Location = New System.Drawing.Point(105, 465)
        Me.PrimaryKeyTextEdit.Name = "PrimaryKeyTextEdit"
        Me.PrimaryKeyTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.PrimaryKeyTextEdit.StyleController = Me.DataLayoutControl1
        Me.PrimaryKeyTextEdit.TabIndex = 23
        '
        'GetMeTextEdit
        '
        Me.GetMeTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "GetMe", True))
        Me.GetMeTextEdit.Location = New System.Drawing.Point(105, 489)
        Me.GetMeTextEdit.Name = "GetMeTextEdit"
        Me.GetMeTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.GetMeTextEdit.StyleController = Me.DataLayoutControl1
        Me.GetMeTextEdit.TabIndex = 24
        '
        'IsNewCheckEdit
        '
        Me.IsNewCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "IsNew", True))
        Me.IsNewCheckEdit.Location = New System.Drawing.Point(12, 513)
        Me.IsNewCheckEdit.Name = "IsNewCheckEdit"
        Me.IsNewCheckEdit.Properties.Caption = "Is New"
        Me.IsNewCheckEdit.Size = New System.Drawing.Size(420, 19)
        Me.IsNewCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsNewCheckEdit.TabIndex = 25
        '
        'TagTextEdit
        '
        Me.TagTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "Tag", True))
        Me.TagTextEdit.Location = New System.Drawing.Point(105, 536)
        Me.TagTextEdit.Name = "TagTextEdit"
        Me.TagTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.TagTextEdit.StyleController = Me.DataLayoutControl1
        Me.TagTextEdit.TabIndex = 26
        '
        'IsValidCheckEdit
        '
        Me.IsValidCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "IsValid", True))
        Me.IsValidCheckEdit.Location = New System.Drawing.Point(12, 560)
        Me.IsValidCheckEdit.Name = "IsValidCheckEdit"
        Me.IsValidCheckEdit.Properties.Caption = "Is Valid"
        Me.IsValidCheckEdit.Size = New System.Drawing.Size(420, 19)
        Me.IsValidCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsValidCheckEdit.TabIndex = 27
        '
        'ErrorTextEdit
        '
        Me.ErrorTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.MapItemBindingSource, "Error", True))
        Me.ErrorTextEdit.Location = New System.Drawing.Point(105, 583)
        Me.ErrorTextEdit.Name = "ErrorTextEdit"
        Me.ErrorTextEdit.Size = New System.Drawing.Size(327, 20)
        Me.ErrorTextEdit.StyleController = Me.DataLayoutControl1
        Me.ErrorTextEdit.TabIndex = 28
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroup3})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(444, 615)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForCanEdit, Me.ItemForDelimiter, Me.ItemForDelimitedFixed, Me.ItemForExpectedlength, Me.ItemForGeneralPartName, Me.ItemForMessageLen, Me.ItemForMessageStart, Me.ItemForTrimStartChar, Me.ItemForTrimEndChar, Me.ItemForNMPartName, Me.ItemForOrientation, Me.ItemForMapParent_ID, Me.ItemForIsTopLevel, Me.ItemForMessageString, Me.ItemForMapItem_Parent, Me.ItemForReadToEnd})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(424, 382)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForCanEdit
        '
        Me.ItemForCanEdit.Control = Me.CanEditTextEdit
        Me.ItemForCanEdit.CustomizationFormText = "Can Edit"
        Me.ItemForCanEdit.Location = New System.Drawing.Point(0, 0)
        Me.ItemForCanEdit.Name = "ItemForCanEdit"
        Me.ItemForCanEdit.Size = New System.Drawing.Size(424, 24)
        Me.ItemForCanEdit.Text = "Can Edit"
        Me.ItemForCanEdit.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForDelimiter
        '
        Me.ItemForDelimiter.Control = Me.DelimiterTextEdit
        Me.ItemForDelimiter.CustomizationFormText = "Delimiter"
        Me.ItemForDelimiter.Location = New System.Drawing.Point(0, 24)
        Me.ItemForDelimiter.Name = "ItemForDelimiter"
        Me.ItemForDelimiter.Size = New System.Drawing.Size(424, 24)
        Me.ItemForDelimiter.Text = "Delimiter"
        Me.ItemForDelimiter.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForDelimitedFixed
        '
        Me.ItemForDelimitedFixed.Control = Me.DelimitedFixedTextEdit
        Me.ItemForDelimitedFixed.CustomizationFormText = "Delimited Fixed"
        Me.ItemForDelimitedFixed.Location = New System.Drawing.Point(0, 48)
        Me.ItemForDelimitedFixed.Name = "ItemForDelimitedFixed"
        Me.ItemForDelimitedFixed.Size = New System.Drawing.Size(424, 24)
        Me.ItemForDelimitedFixed.Text = "Delimited Fixed"
        Me.ItemForDelimitedFixed.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForExpectedlength
        '
        Me.ItemForExpectedlength.Control = Me.ExpectedlengthSpinEdit
        Me.ItemForExpectedlength.CustomizationFormText = "Expectedlength"
        Me.ItemForExpectedlength.Location = New System.Drawing.Point(0, 72)
        Me.ItemForExpectedlength.Name = "ItemForExpectedlength"
        Me.ItemForExpectedlength.Size = New System.Drawing.Size(424, 24)
        Me.ItemForExpectedlength.Text = "Expectedlength"
        Me.ItemForExpectedlength.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForGeneralPartName
        '
        Me.ItemForGeneralPartName.Control = Me.GeneralPartNameTextEdit
        Me.ItemForGeneralPartName.CustomizationFormText = "General Part Name"
        Me.ItemForGeneralPartName.Location = New System.Drawing.Point(0, 96)
        Me.ItemForGeneralPartName.Name = "ItemForGeneralPartName"
        Me.ItemForGeneralPartName.Size = New System.Drawing.Size(424, 24)
        Me.ItemForGeneralPartName.Text = "General Part Name"
        Me.ItemForGeneralPartName.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForMessageLen
        '
        Me.ItemForMessageLen.Control = Me.MessageLenSpinEdit
        Me.ItemForMessageLen.CustomizationFormText = "Message Len"
        Me.ItemForMessageLen.Location = New System.Drawing.Point(0, 120)
        Me.ItemForMessageLen.Name = "ItemForMessageLen"
        Me.ItemForMessageLen.Size = New System.Drawing.Size(424, 24)
        Me.ItemForMessageLen.Text = "Message Len"
        Me.ItemForMessageLen.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForMessageStart
        '
        Me.ItemForMessageStart.Control = Me.MessageStartSpinEdit
        Me.ItemForMessageStart.CustomizationFormText = "Message Start"
        Me.ItemForMessageStart.Location = New System.Drawing.Point(0, 144)
        Me.ItemForMessageStart.Name = "ItemForMessageStart"
        Me.ItemForMessageStart.Size = New System.Drawing.Size(424, 24)
        Me.ItemForMessageStart.Text = "Message Start"
        Me.ItemForMessageStart.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForTrimStartChar
        '
        Me.ItemForTrimStartChar.Control = Me.TrimStartCharTextEdit
        Me.ItemForTrimStartChar.CustomizationFormText = "Trim Start Char"
        Me.ItemForTrimStartChar.Location = New System.Drawing.Point(0, 168)
        Me.ItemForTrimStartChar.Name = "ItemForTrimStartChar"
        Me.ItemForTrimStartChar.Size = New System.Drawing.Size(424, 24)
        Me.ItemForTrimStartChar.Text = "Trim Start Char"
        Me.ItemForTrimStartChar.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForTrimEndChar
        '
        Me.ItemForTrimEndChar.Control = Me.TrimEndCharTextEdit
        Me.ItemForTrimEndChar.CustomizationFormText = "Trim End Char"
        Me.ItemForTrimEndChar.Location = New System.Drawing.Point(0, 192)
        Me.ItemForTrimEndChar.Name = "ItemForTrimEndChar"
        Me.ItemForTrimEndChar.Size = New System.Drawing.Size(424, 24)
        Me.ItemForTrimEndChar.Text = "Trim End Char"
        Me.ItemForTrimEndChar.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForNMPartName
        '
        Me.ItemForNMPartName.Control = Me.NMPartNameTextEdit
        Me.ItemForNMPartName.CustomizationFormText = "NM Part Name"
        Me.ItemForNMPartName.Location = New System.Drawing.Point(0, 216)
        Me.ItemForNMPartName.Name = "ItemForNMPartName"
        Me.ItemForNMPartName.Size = New System.Drawing.Size(424, 24)
        Me.ItemForNMPartName.Text = "NM Part Name"
        Me.ItemForNMPartName.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForOrientation
        '
        Me.ItemForOrientation.Control = Me.OrientationTextEdit
        Me.ItemForOrientation.CustomizationFormText = "Orientation"
        Me.ItemForOrientation.Location = New System.Drawing.Point(0, 240)
        Me.ItemForOrientation.Name = "ItemForOrientation"
        Me.ItemForOrientation.Size = New System.Drawing.Size(424, 24)
        Me.ItemForOrientation.Text = "Orientation"
        Me.ItemForOrientation.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForMapParent_ID
        '
        Me.ItemForMapParent_ID.Control = Me.MapParent_IDSpinEdit
        Me.ItemForMapParent_ID.CustomizationFormText = "Map Parent_ID"
        Me.ItemForMapParent_ID.Location = New System.Drawing.Point(0, 264)
        Me.ItemForMapParent_ID.Name = "ItemForMapParent_ID"
        Me.ItemForMapParent_ID.Size = New System.Drawing.Size(424, 24)
        Me.ItemForMapParent_ID.Text = "Map Parent_ID"
        Me.ItemForMapParent_ID.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForIsTopLevel
        '
        Me.ItemForIsTopLevel.Control = Me.IsTopLevelCheckEdit
        Me.ItemForIsTopLevel.CustomizationFormText = "Is Top Level"
        Me.ItemForIsTopLevel.Location = New System.Drawing.Point(0, 288)
        Me.ItemForIsTopLevel.Name = "ItemForIsTopLevel"
        Me.ItemForIsTopLevel.Size = New System.Drawing.Size(424, 23)
        Me.ItemForIsTopLevel.Text = "Is Top Level"
        Me.ItemForIsTopLevel.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForIsTopLevel.TextToControlDistance = 0
        Me.ItemForIsTopLevel.TextVisible = False
        '
        'ItemForMessageString
        '
        Me.ItemForMessageString.Control = Me.MessageStringTextEdit
        Me.ItemForMessageString.CustomizationFormText = "Message String"
        Me.ItemForMessageString.Location = New System.Drawing.Point(0, 311)
        Me.ItemForMessageString.Name = "ItemForMessageString"
        Me.ItemForMessageString.Size = New System.Drawing.Size(424, 24)
        Me.ItemForMessageString.Text = "Message String"
        Me.ItemForMessageString.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForMapItem_Parent
        '
        Me.ItemForMapItem_Parent.Control = Me.MapItem_ParentTextEdit
        Me.ItemForMapItem_Parent.CustomizationFormText = "Map Item_Parent"
        Me.ItemForMapItem_Parent.Location = New System.Drawing.Point(0, 335)
        Me.ItemForMapItem_Parent.Name = "ItemForMapItem_Parent"
        Me.ItemForMapItem_Parent.Size = New System.Drawing.Size(424, 24)
        Me.ItemForMapItem_Parent.Text = "Map Item_Parent"
        Me.ItemForMapItem_Parent.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForReadToEnd
        '
        Me.ItemForReadToEnd.Control = Me.ReadToEndCheckEdit
        Me.ItemForReadToEnd.CustomizationFormText = "Read To End"
        Me.ItemForReadToEnd.Location = New System.Drawing.Point(0, 359)
        Me.ItemForReadToEnd.Name = "ItemForReadToEnd"
        Me.ItemForReadToEnd.Size = New System.Drawing.Size(424, 23)
        Me.ItemForReadToEnd.Text = "Read To End"
        Me.ItemForReadToEnd.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForReadToEnd.TextToControlDistance = 0
        Me.ItemForReadToEnd.TextVisible = False
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.AllowDrawBackground = False
        Me.LayoutControlGroup3.CustomizationFormText = "autoGeneratedGroup1"
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForFailOnWrongLength, Me.ItemForGetBytes, Me.ItemForSError, Me.ItemForPrimaryKey, Me.ItemForGetMe, Me.ItemForIsNew, Me.ItemForTag, Me.ItemForIsValid, Me.ItemForError})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 382)
        Me.LayoutControlGroup3.Name = "autoGeneratedGroup1"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(424, 213)
        Me.LayoutControlGroup3.Text = "autoGeneratedGroup1"
        '
        'ItemForFailOnWrongLength
        '
        Me.ItemForFailOnWrongLength.Control = Me.FailOnWrongLengthCheckEdit
        Me.ItemForFailOnWrongLength.CustomizationFormText = "Fail On Wrong Length"
        Me.ItemForFailOnWrongLength.Location = New System.Drawing.Point(0, 0)
        Me.ItemForFailOnWrongLength.Name = "ItemForFailOnWrongLength"
        Me.ItemForFailOnWrongLength.Size = New System.Drawing.Size(424, 23)
        Me.ItemForFailOnWrongLength.Text = "Fail On Wrong Length"
        Me.ItemForFailOnWrongLength.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForFailOnWrongLength.TextToControlDistance = 0
        Me.ItemForFailOnWrongLength.TextVisible = False
        '
        'ItemForGetBytes
        '
        Me.ItemForGetBytes.Control = Me.GetBytesTextEdit
        Me.ItemForGetBytes.CustomizationFormText = "Get Bytes"
        Me.ItemForGetBytes.Location = New System.Drawing.Point(0, 23)
        Me.ItemForGetBytes.Name = "ItemForGetBytes"
        Me.ItemForGetBytes.Size = New System.Drawing.Size(424, 24)
        Me.ItemForGetBytes.Text = "Get Bytes"
        Me.ItemForGetBytes.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForSError
        '
        Me.ItemForSError.Control = Me.SErrorTextEdit
        Me.ItemForSError.CustomizationFormText = "SError"
        Me.ItemForSError.Location = New System.Drawing.Point(0, 47)
        Me.ItemForSError.Name = "ItemForSError"
        Me.ItemForSError.Size = New System.Drawing.Size(424, 24)
        Me.ItemForSError.Text = "SError"
        Me.ItemForSError.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForPrimaryKey
        '
        Me.ItemForPrimaryKey.Control = Me.PrimaryKeyTextEdit
        Me.ItemForPrimaryKey.CustomizationFormText = "Primary Key"
        Me.ItemForPrimaryKey.Location = New System.Drawing.Point(0, 71)
        Me.ItemForPrimaryKey.Name = "ItemForPrimaryKey"
        Me.ItemForPrimaryKey.Size = New System.Drawing.Size(424, 24)
        Me.ItemForPrimaryKey.Text = "Primary Key"
        Me.ItemForPrimaryKey.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForGetMe
        '
        Me.ItemForGetMe.Control = Me.GetMeTextEdit
        Me.ItemForGetMe.CustomizationFormText = "Get Me"
        Me.ItemForGetMe.Location = New System.Drawing.Point(0, 95)
        Me.ItemForGetMe.Name = "ItemForGetMe"
        Me.ItemForGetMe.Size = New System.Drawing.Size(424, 24)
        Me.ItemForGetMe.Text = "Get Me"
        Me.ItemForGetMe.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForIsNew
        '
        Me.ItemForIsNew.Control = Me.IsNewCheckEdit
        Me.ItemForIsNew.CustomizationFormText = "Is New"
        Me.ItemForIsNew.Location = New System.Drawing.Point(0, 119)
        Me.ItemForIsNew.Name = "ItemForIsNew"
        Me.ItemForIsNew.Size = New System.Drawing.Size(424, 23)
        Me.ItemForIsNew.Text = "Is New"
        Me.ItemForIsNew.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForIsNew.TextToControlDistance = 0
        Me.ItemForIsNew.TextVisible = False
        '
        'ItemForTag
        '
        Me.ItemForTag.Control = Me.TagTextEdit
        Me.ItemForTag.CustomizationFormText = "Tag"
        Me.ItemForTag.Location = New System.Drawing.Point(0, 142)
        Me.ItemForTag.Name = "ItemForTag"
        Me.ItemForTag.Size = New System.Drawing.Size(424, 24)
        Me.ItemForTag.Text = "Tag"
        Me.ItemForTag.TextSize = New System.Drawing.Size(90, 13)
        '
        'ItemForIsValid
        '
        Me.ItemForIsValid.Control = Me.IsValidCheckEdit
        Me.ItemForIsValid.CustomizationFormText = "Is Valid"
        Me.ItemForIsValid.Location = New System.Drawing.Point(0, 166)
        Me.ItemForIsValid.Name = "ItemForIsValid"
        Me.ItemForIsValid.Size = New System.Drawing.Size(424, 23)
        Me.ItemForIsValid.Text = "Is Valid"
        Me.ItemForIsValid.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForIsValid.TextToControlDistance = 0
        Me.ItemForIsValid.TextVisible = False
        '
        'ItemForError
        '
        Me.ItemForError.Control = Me.ErrorTextEdit
        Me.ItemForError.CustomizationFormText = "Error"
        Me.ItemForError.Location = New System.Drawing.Point(0, 189)
        Me.ItemForError.Name = "ItemForError"
        Me.ItemForError.Size = New System.Drawing.Size(424, 24)
        Me.ItemForError.Text = "Error"
        Me.ItemForError.TextSize = New System.Drawing.Size(90, 13)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 1
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 1
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1)})
        Me.Bar1.Text = "Tools"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(954, 69)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 239)
        Me.barDockControlBottom.Size = New System.Drawing.Size(954, 23)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 69)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 170)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(954, 69)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 170)
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(284, 68)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(400, 200)
        Me.GridControl1.TabIndex = 6
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Glyph = My.Resources.Resources.Mail_New
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(954, 262)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.ComboBoxEdit1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.CanEditTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DelimiterTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DelimitedFixedTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExpectedlengthSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GeneralPartNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MessageLenSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MessageStartSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrimStartCharTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrimEndCharTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMPartNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrientationTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapParent_IDSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsTopLevelCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MessageStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapItem_ParentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReadToEndCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FailOnWrongLengthCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GetBytesTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SErrorTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimaryKeyTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GetMeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsNewCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TagTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsValidCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCanEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDelimiter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDelimitedFixed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForExpectedlength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForGeneralPartName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMessageLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMessageStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTrimStartChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTrimEndChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForNMPartName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForOrientation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMapParent_ID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsTopLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMessageString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMapItem_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForReadToEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFailOnWrongLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForGetBytes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForPrimaryKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForGetMe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsValid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents CanEditTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MapItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DelimiterTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DelimitedFixedTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ExpectedlengthSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GeneralPartNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MessageLenSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents MessageStartSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TrimStartCharTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TrimEndCharTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents NMPartNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents OrientationTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MapParent_IDSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents IsTopLevelCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents MessageStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MapItem_ParentTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ReadToEndCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents FailOnWrongLengthCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GetBytesTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SErrorTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PrimaryKeyTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GetMeTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IsNewCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TagTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IsValidCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ErrorTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForCanEdit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDelimiter As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDelimitedFixed As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForExpectedlength As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForGeneralPartName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMessageLen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMessageStart As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTrimStartChar As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTrimEndChar As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNMPartName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForOrientation As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMapParent_ID As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIsTopLevel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMessageString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForMapItem_Parent As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForReadToEnd As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForFailOnWrongLength As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForGetBytes As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSError As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForPrimaryKey As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForGetMe As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIsNew As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTag As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIsValid As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForError As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem

End Class
