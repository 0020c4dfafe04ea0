<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerEdit))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarAdmin = New DevExpress.XtraBars.BarButtonItem()
        Me.CustomerBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.MemberIdTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.FirstNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LastNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.FullNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DateofBirthDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.MemberGroup_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForMemberId = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFirstName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLastName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFullName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDateofBirth = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForMemberGroup_Parent = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.MemberIdTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FullNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateofBirthDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateofBirthDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemberGroup_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMemberId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFullName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDateofBirth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForMemberGroup_Parent, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.barDockControlTop.Size = New System.Drawing.Size(673, 39)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 450)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(673, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 39)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 411)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(673, 39)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 411)
        '
        'BarAdmin
        '
        Me.BarAdmin.Caption = "Admin"
        Me.BarAdmin.Id = 2
        Me.BarAdmin.ImageOptions.Image = My.Resources.Resources.Manager_Edit
        Me.BarAdmin.Name = "BarAdmin"
        '
        'CustomerBindingSource
        '
        Me.CustomerBindingSource.DataSource = GetType(DAL.OBJ.Customer)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.MemberIdTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FirstNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LastNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FullNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DateofBirthDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.MemberGroup_ParentLookUpEdit)
        Me.DataLayoutControl1.DataSource = Me.CustomerBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(63, 84)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(525, 284)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'MemberIdTextEdit
        '
        Me.MemberIdTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CustomerBindingSource, "MemberId", True))
        Me.MemberIdTextEdit.Location = New System.Drawing.Point(115, 20)
        Me.MemberIdTextEdit.MenuManager = Me.BarManager1
        Me.MemberIdTextEdit.Name = "MemberIdTextEdit"
        Me.MemberIdTextEdit.Size = New System.Drawing.Size(390, 20)
        Me.MemberIdTextEdit.StyleController = Me.DataLayoutControl1
        Me.MemberIdTextEdit.TabIndex = 4
        '
        'FirstNameTextEdit
        '
        Me.FirstNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CustomerBindingSource, "FirstNameDec", True))
        Me.FirstNameTextEdit.Location = New System.Drawing.Point(115, 60)
        Me.FirstNameTextEdit.MenuManager = Me.BarManager1
        Me.FirstNameTextEdit.Name = "FirstNameTextEdit"
        Me.FirstNameTextEdit.Size = New System.Drawing.Size(390, 20)
        Me.FirstNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.FirstNameTextEdit.TabIndex = 5
        '
        'LastNameTextEdit
        '
        Me.LastNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CustomerBindingSource, "LastNameDec", True))
        Me.LastNameTextEdit.Location = New System.Drawing.Point(115, 100)
        Me.LastNameTextEdit.MenuManager = Me.BarManager1
        Me.LastNameTextEdit.Name = "LastNameTextEdit"
        Me.LastNameTextEdit.Size = New System.Drawing.Size(390, 20)
        Me.LastNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.LastNameTextEdit.TabIndex = 6
        '
        'FullNameTextEdit
        '
        Me.FullNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CustomerBindingSource, "FullNameDec", True))
        Me.FullNameTextEdit.Location = New System.Drawing.Point(115, 140)
        Me.FullNameTextEdit.MenuManager = Me.BarManager1
        Me.FullNameTextEdit.Name = "FullNameTextEdit"
        Me.FullNameTextEdit.Size = New System.Drawing.Size(390, 20)
        Me.FullNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.FullNameTextEdit.TabIndex = 7
        '
        'DateofBirthDateEdit
        '
        Me.DateofBirthDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CustomerBindingSource, "DateofBirth", True))
        Me.DateofBirthDateEdit.EditValue = Nothing
        Me.DateofBirthDateEdit.Location = New System.Drawing.Point(115, 180)
        Me.DateofBirthDateEdit.MenuManager = Me.BarManager1
        Me.DateofBirthDateEdit.Name = "DateofBirthDateEdit"
        Me.DateofBirthDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateofBirthDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateofBirthDateEdit.Properties.HighlightTodayCell = DevExpress.Utils.DefaultBoolean.[True]
        Me.DateofBirthDateEdit.Properties.ShowYearNavigationButtons = DevExpress.Utils.DefaultBoolean.[True]
        Me.DateofBirthDateEdit.Size = New System.Drawing.Size(390, 20)
        Me.DateofBirthDateEdit.StyleController = Me.DataLayoutControl1
        Me.DateofBirthDateEdit.TabIndex = 8
        '
        'MemberGroup_ParentLookUpEdit
        '
        Me.MemberGroup_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.CustomerBindingSource, "MemberGroup_Parent", True))
        Me.MemberGroup_ParentLookUpEdit.Location = New System.Drawing.Point(115, 220)
        Me.MemberGroup_ParentLookUpEdit.MenuManager = Me.BarManager1
        Me.MemberGroup_ParentLookUpEdit.Name = "MemberGroup_ParentLookUpEdit"
        Me.MemberGroup_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MemberGroup_ParentLookUpEdit.Properties.NullText = ""
        Me.MemberGroup_ParentLookUpEdit.Size = New System.Drawing.Size(390, 20)
        Me.MemberGroup_ParentLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.MemberGroup_ParentLookUpEdit.TabIndex = 9
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 25
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(525, 284)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForMemberId, Me.ItemForFirstName, Me.ItemForLastName, Me.ItemForFullName, Me.ItemForDateofBirth, Me.ItemForMemberGroup_Parent})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(505, 264)
        '
        'ItemForMemberId
        '
        Me.ItemForMemberId.Control = Me.MemberIdTextEdit
        Me.ItemForMemberId.Location = New System.Drawing.Point(0, 0)
        Me.ItemForMemberId.Name = "ItemForMemberId"
        Me.ItemForMemberId.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMemberId.Size = New System.Drawing.Size(505, 40)
        Me.ItemForMemberId.Text = "Member Id"
        Me.ItemForMemberId.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForFirstName
        '
        Me.ItemForFirstName.Control = Me.FirstNameTextEdit
        Me.ItemForFirstName.Location = New System.Drawing.Point(0, 40)
        Me.ItemForFirstName.Name = "ItemForFirstName"
        Me.ItemForFirstName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForFirstName.Size = New System.Drawing.Size(505, 40)
        Me.ItemForFirstName.Text = "First Name"
        Me.ItemForFirstName.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForLastName
        '
        Me.ItemForLastName.Control = Me.LastNameTextEdit
        Me.ItemForLastName.Location = New System.Drawing.Point(0, 80)
        Me.ItemForLastName.Name = "ItemForLastName"
        Me.ItemForLastName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForLastName.Size = New System.Drawing.Size(505, 40)
        Me.ItemForLastName.Text = "Last Name"
        Me.ItemForLastName.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForFullName
        '
        Me.ItemForFullName.Control = Me.FullNameTextEdit
        Me.ItemForFullName.Location = New System.Drawing.Point(0, 120)
        Me.ItemForFullName.Name = "ItemForFullName"
        Me.ItemForFullName.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForFullName.Size = New System.Drawing.Size(505, 40)
        Me.ItemForFullName.Text = "Full Name"
        Me.ItemForFullName.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForDateofBirth
        '
        Me.ItemForDateofBirth.Control = Me.DateofBirthDateEdit
        Me.ItemForDateofBirth.Location = New System.Drawing.Point(0, 160)
        Me.ItemForDateofBirth.Name = "ItemForDateofBirth"
        Me.ItemForDateofBirth.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDateofBirth.Size = New System.Drawing.Size(505, 40)
        Me.ItemForDateofBirth.Text = "Date of Birth"
        Me.ItemForDateofBirth.TextSize = New System.Drawing.Size(70, 13)
        '
        'ItemForMemberGroup_Parent
        '
        Me.ItemForMemberGroup_Parent.Control = Me.MemberGroup_ParentLookUpEdit
        Me.ItemForMemberGroup_Parent.Location = New System.Drawing.Point(0, 200)
        Me.ItemForMemberGroup_Parent.Name = "ItemForMemberGroup_Parent"
        Me.ItemForMemberGroup_Parent.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForMemberGroup_Parent.Size = New System.Drawing.Size(505, 64)
        Me.ItemForMemberGroup_Parent.Text = "Member Group"
        Me.ItemForMemberGroup_Parent.TextSize = New System.Drawing.Size(70, 13)
        '
        'frmCustomerEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(673, 450)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustomerEdit"
        Me.Text = "Edit Member"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.MemberIdTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FullNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateofBirthDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateofBirthDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemberGroup_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMemberId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLastName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFullName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDateofBirth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForMemberGroup_Parent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAdmin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents MemberIdTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CustomerBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FirstNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LastNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents FullNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForMemberId As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForFirstName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLastName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForFullName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DateofBirthDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents ItemForDateofBirth As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MemberGroup_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForMemberGroup_Parent As DevExpress.XtraLayout.LayoutControlItem
End Class
