<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClientSettings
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
        Me.barEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.LogOffPemissionLevelLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ClientSettingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RequiresLoginGeneralCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.RequireLogOffAuthorisationCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.RequiresLoginUserAddEditCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.AutoClientScreenCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForLogOffPemissionLevel = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRequiresLoginUserAddEdit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRequireLogOffAuthorisation = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForAutoClientScreen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForRequiresLoginGeneral = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AllowTransfersLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.ItemForAllowTransfers = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.LogOffPemissionLevelLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientSettingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RequiresLoginGeneralCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RequireLogOffAuthorisationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RequiresLoginUserAddEditCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoClientScreenCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLogOffPemissionLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRequiresLoginUserAddEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRequireLogOffAuthorisation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAutoClientScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForRequiresLoginGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AllowTransfersLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForAllowTransfers, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarAdd, Me.barDelete, Me.BarExit, Me.barEdit})
        Me.BarManager1.MaxItemId = 4
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barEdit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarExit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barEdit
        '
        Me.barEdit.Caption = "Save"
        Me.barEdit.Id = 3
        Me.barEdit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._32_Save
        Me.barEdit.Name = "barEdit"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._32_Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(833, 40)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 619)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(833, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 40)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 579)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(833, 40)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 579)
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Notification"
        Me.BarAdd.Id = 0
        Me.BarAdd.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources.Plus
        Me.BarAdd.Name = "BarAdd"
        '
        'barDelete
        '
        Me.barDelete.Caption = "Delete Notification"
        Me.barDelete.Id = 1
        Me.barDelete.ImageOptions.Image = Global.SelbeNor.My.Resources.Resources._32_Delete_Red
        Me.barDelete.Name = "barDelete"
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.LogOffPemissionLevelLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RequiresLoginGeneralCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RequireLogOffAuthorisationCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.RequiresLoginUserAddEditCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AutoClientScreenCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.AllowTransfersLookUpEdit)
        Me.DataLayoutControl1.DataSource = Me.ClientSettingBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(54, 76)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(643, 326)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'LogOffPemissionLevelLookUpEdit
        '
        Me.LogOffPemissionLevelLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientSettingBindingSource, "LogOffPemissionLevel", True))
        Me.LogOffPemissionLevelLookUpEdit.Location = New System.Drawing.Point(180, 25)
        Me.LogOffPemissionLevelLookUpEdit.MenuManager = Me.BarManager1
        Me.LogOffPemissionLevelLookUpEdit.Name = "LogOffPemissionLevelLookUpEdit"
        Me.LogOffPemissionLevelLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.LogOffPemissionLevelLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LogOffPemissionLevelLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LogOffPemissionLevelLookUpEdit.Properties.NullText = ""
        Me.LogOffPemissionLevelLookUpEdit.Properties.PopupSizeable = False
        Me.LogOffPemissionLevelLookUpEdit.Size = New System.Drawing.Size(438, 20)
        Me.LogOffPemissionLevelLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.LogOffPemissionLevelLookUpEdit.TabIndex = 4
        '
        'ClientSettingBindingSource
        '
        Me.ClientSettingBindingSource.DataSource = GetType(DAL.OBJ.ClientSetting)
        '
        'RequiresLoginGeneralCheckEdit
        '
        Me.RequiresLoginGeneralCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientSettingBindingSource, "RequiresLoginGeneral", True))
        Me.RequiresLoginGeneralCheckEdit.Location = New System.Drawing.Point(180, 125)
        Me.RequiresLoginGeneralCheckEdit.MenuManager = Me.BarManager1
        Me.RequiresLoginGeneralCheckEdit.Name = "RequiresLoginGeneralCheckEdit"
        Me.RequiresLoginGeneralCheckEdit.Properties.Caption = ""
        Me.RequiresLoginGeneralCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RequiresLoginGeneralCheckEdit.Size = New System.Drawing.Size(438, 20)
        Me.RequiresLoginGeneralCheckEdit.StyleController = Me.DataLayoutControl1
        Me.RequiresLoginGeneralCheckEdit.TabIndex = 5
        '
        'RequireLogOffAuthorisationCheckEdit
        '
        Me.RequireLogOffAuthorisationCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientSettingBindingSource, "RequireLogOffAuthorisation", True))
        Me.RequireLogOffAuthorisationCheckEdit.Location = New System.Drawing.Point(180, 225)
        Me.RequireLogOffAuthorisationCheckEdit.MenuManager = Me.BarManager1
        Me.RequireLogOffAuthorisationCheckEdit.Name = "RequireLogOffAuthorisationCheckEdit"
        Me.RequireLogOffAuthorisationCheckEdit.Properties.Caption = ""
        Me.RequireLogOffAuthorisationCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RequireLogOffAuthorisationCheckEdit.Size = New System.Drawing.Size(438, 20)
        Me.RequireLogOffAuthorisationCheckEdit.StyleController = Me.DataLayoutControl1
        Me.RequireLogOffAuthorisationCheckEdit.TabIndex = 6
        '
        'RequiresLoginUserAddEditCheckEdit
        '
        Me.RequiresLoginUserAddEditCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientSettingBindingSource, "RequiresLoginUserAddEdit", True))
        Me.RequiresLoginUserAddEditCheckEdit.Location = New System.Drawing.Point(180, 175)
        Me.RequiresLoginUserAddEditCheckEdit.MenuManager = Me.BarManager1
        Me.RequiresLoginUserAddEditCheckEdit.Name = "RequiresLoginUserAddEditCheckEdit"
        Me.RequiresLoginUserAddEditCheckEdit.Properties.Caption = ""
        Me.RequiresLoginUserAddEditCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RequiresLoginUserAddEditCheckEdit.Size = New System.Drawing.Size(438, 20)
        Me.RequiresLoginUserAddEditCheckEdit.StyleController = Me.DataLayoutControl1
        Me.RequiresLoginUserAddEditCheckEdit.TabIndex = 7
        '
        'AutoClientScreenCheckEdit
        '
        Me.AutoClientScreenCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientSettingBindingSource, "AutoClientScreen", True))
        Me.AutoClientScreenCheckEdit.Location = New System.Drawing.Point(180, 75)
        Me.AutoClientScreenCheckEdit.MenuManager = Me.BarManager1
        Me.AutoClientScreenCheckEdit.Name = "AutoClientScreenCheckEdit"
        Me.AutoClientScreenCheckEdit.Properties.Caption = ""
        Me.AutoClientScreenCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.AutoClientScreenCheckEdit.Size = New System.Drawing.Size(438, 20)
        Me.AutoClientScreenCheckEdit.StyleController = Me.DataLayoutControl1
        Me.AutoClientScreenCheckEdit.TabIndex = 8
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(643, 326)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForLogOffPemissionLevel, Me.ItemForRequiresLoginUserAddEdit, Me.ItemForRequireLogOffAuthorisation, Me.ItemForAutoClientScreen, Me.ItemForRequiresLoginGeneral, Me.ItemForAllowTransfers})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(623, 306)
        '
        'ItemForLogOffPemissionLevel
        '
        Me.ItemForLogOffPemissionLevel.Control = Me.LogOffPemissionLevelLookUpEdit
        Me.ItemForLogOffPemissionLevel.Location = New System.Drawing.Point(0, 0)
        Me.ItemForLogOffPemissionLevel.Name = "ItemForLogOffPemissionLevel"
        Me.ItemForLogOffPemissionLevel.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForLogOffPemissionLevel.Size = New System.Drawing.Size(623, 50)
        Me.ItemForLogOffPemissionLevel.Text = "Log Off Pemission Level"
        Me.ItemForLogOffPemissionLevel.TextSize = New System.Drawing.Size(143, 13)
        '
        'ItemForRequiresLoginUserAddEdit
        '
        Me.ItemForRequiresLoginUserAddEdit.Control = Me.RequiresLoginUserAddEditCheckEdit
        Me.ItemForRequiresLoginUserAddEdit.Location = New System.Drawing.Point(0, 150)
        Me.ItemForRequiresLoginUserAddEdit.Name = "ItemForRequiresLoginUserAddEdit"
        Me.ItemForRequiresLoginUserAddEdit.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRequiresLoginUserAddEdit.Size = New System.Drawing.Size(623, 50)
        Me.ItemForRequiresLoginUserAddEdit.Text = "Requires Login User Add Edit"
        Me.ItemForRequiresLoginUserAddEdit.TextSize = New System.Drawing.Size(143, 13)
        '
        'ItemForRequireLogOffAuthorisation
        '
        Me.ItemForRequireLogOffAuthorisation.Control = Me.RequireLogOffAuthorisationCheckEdit
        Me.ItemForRequireLogOffAuthorisation.Location = New System.Drawing.Point(0, 200)
        Me.ItemForRequireLogOffAuthorisation.Name = "ItemForRequireLogOffAuthorisation"
        Me.ItemForRequireLogOffAuthorisation.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRequireLogOffAuthorisation.Size = New System.Drawing.Size(623, 50)
        Me.ItemForRequireLogOffAuthorisation.Text = "Require Log Off Authorisation"
        Me.ItemForRequireLogOffAuthorisation.TextSize = New System.Drawing.Size(143, 13)
        '
        'ItemForAutoClientScreen
        '
        Me.ItemForAutoClientScreen.Control = Me.AutoClientScreenCheckEdit
        Me.ItemForAutoClientScreen.Location = New System.Drawing.Point(0, 50)
        Me.ItemForAutoClientScreen.Name = "ItemForAutoClientScreen"
        Me.ItemForAutoClientScreen.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForAutoClientScreen.Size = New System.Drawing.Size(623, 50)
        Me.ItemForAutoClientScreen.Text = "Auto Client Screen"
        Me.ItemForAutoClientScreen.TextSize = New System.Drawing.Size(143, 13)
        '
        'ItemForRequiresLoginGeneral
        '
        Me.ItemForRequiresLoginGeneral.Control = Me.RequiresLoginGeneralCheckEdit
        Me.ItemForRequiresLoginGeneral.Location = New System.Drawing.Point(0, 100)
        Me.ItemForRequiresLoginGeneral.Name = "ItemForRequiresLoginGeneral"
        Me.ItemForRequiresLoginGeneral.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForRequiresLoginGeneral.Size = New System.Drawing.Size(623, 50)
        Me.ItemForRequiresLoginGeneral.Text = "Requires Login General"
        Me.ItemForRequiresLoginGeneral.TextSize = New System.Drawing.Size(143, 13)
        '
        'AllowTransfersLookUpEdit
        '
        Me.AllowTransfersLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ClientSettingBindingSource, "AllowTransfers", True))
        Me.AllowTransfersLookUpEdit.Location = New System.Drawing.Point(180, 275)
        Me.AllowTransfersLookUpEdit.MenuManager = Me.BarManager1
        Me.AllowTransfersLookUpEdit.Name = "AllowTransfersLookUpEdit"
        Me.AllowTransfersLookUpEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.AllowTransfersLookUpEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AllowTransfersLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AllowTransfersLookUpEdit.Properties.NullText = ""
        Me.AllowTransfersLookUpEdit.Properties.PopupSizeable = False
        Me.AllowTransfersLookUpEdit.Size = New System.Drawing.Size(438, 20)
        Me.AllowTransfersLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.AllowTransfersLookUpEdit.TabIndex = 9
        '
        'ItemForAllowTransfers
        '
        Me.ItemForAllowTransfers.Control = Me.AllowTransfersLookUpEdit
        Me.ItemForAllowTransfers.Location = New System.Drawing.Point(0, 250)
        Me.ItemForAllowTransfers.Name = "ItemForAllowTransfers"
        Me.ItemForAllowTransfers.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 15, 15, 15)
        Me.ItemForAllowTransfers.Size = New System.Drawing.Size(623, 56)
        Me.ItemForAllowTransfers.Text = "Allow Transfers"
        Me.ItemForAllowTransfers.TextSize = New System.Drawing.Size(143, 13)
        '
        'frmClientSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(833, 619)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmClientSettings"
        Me.Text = "Client Settings"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.LogOffPemissionLevelLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientSettingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RequiresLoginGeneralCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RequireLogOffAuthorisationCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RequiresLoginUserAddEditCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoClientScreenCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLogOffPemissionLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRequiresLoginUserAddEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRequireLogOffAuthorisation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAutoClientScreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForRequiresLoginGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AllowTransfersLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForAllowTransfers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents ClientSettingBindingSource As BindingSource
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LogOffPemissionLevelLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents RequiresLoginGeneralCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents RequireLogOffAuthorisationCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents RequiresLoginUserAddEditCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents AutoClientScreenCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForLogOffPemissionLevel As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRequiresLoginGeneral As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForAutoClientScreen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRequiresLoginUserAddEdit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForRequireLogOffAuthorisation As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AllowTransfersLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ItemForAllowTransfers As DevExpress.XtraLayout.LayoutControlItem
End Class
