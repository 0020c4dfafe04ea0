<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserPageOptions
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
        Me.barEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarAdd = New DevExpress.XtraBars.BarButtonItem()
        Me.barDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.UserpageOptionsBindingSource = New System.Windows.Forms.BindingSource()
        Me.SendPageOnLogOnCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.SendPageOnLogOffCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForSendPageOnLogOff = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSendPageOnLogOn = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.UserpageOptionsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SendPageOnLogOnCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SendPageOnLogOffCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSendPageOnLogOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSendPageOnLogOn, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.barEdit.CausesValidation = True
        Me.barEdit.Id = 3
        Me.barEdit.ImageOptions.Image = My.Resources.Resources._32_Save
        Me.barEdit.Name = "barEdit"
        '
        'BarExit
        '
        Me.BarExit.Caption = "Exit"
        Me.BarExit.Id = 2
        Me.BarExit.ImageOptions.Image = My.Resources.Resources._32_Exit
        Me.BarExit.Name = "BarExit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(575, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 332)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(575, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 285)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(575, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 285)
        '
        'BarAdd
        '
        Me.BarAdd.Caption = "Add Notification"
        Me.BarAdd.Id = 0
        Me.BarAdd.ImageOptions.Image = My.Resources.Resources.Plus
        Me.BarAdd.Name = "BarAdd"
        '
        'barDelete
        '
        Me.barDelete.Caption = "Delete Notification"
        Me.barDelete.Id = 1
        Me.barDelete.ImageOptions.Image = My.Resources.Resources._32_Delete_Red
        Me.barDelete.Name = "barDelete"
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.SendPageOnLogOnCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SendPageOnLogOffCheckEdit)
        Me.DataLayoutControl1.DataSource = Me.UserpageOptionsBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(54, 76)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(395, 162)
        Me.DataLayoutControl1.TabIndex = 4
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'UserpageOptionsBindingSource
        '
        Me.UserpageOptionsBindingSource.DataSource = GetType(DAL.OBJ.UserPageOption)
        '
        'SendPageOnLogOnCheckEdit
        '
        Me.SendPageOnLogOnCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.UserpageOptionsBindingSource, "SendPageOnLogOn", True))
        Me.SendPageOnLogOnCheckEdit.Location = New System.Drawing.Point(141, 89)
        Me.SendPageOnLogOnCheckEdit.MenuManager = Me.BarManager1
        Me.SendPageOnLogOnCheckEdit.Name = "SendPageOnLogOnCheckEdit"
        Me.SendPageOnLogOnCheckEdit.Properties.Caption = ""
        Me.SendPageOnLogOnCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.SendPageOnLogOnCheckEdit.Size = New System.Drawing.Size(224, 19)
        Me.SendPageOnLogOnCheckEdit.StyleController = Me.DataLayoutControl1
        Me.SendPageOnLogOnCheckEdit.TabIndex = 13
        '
        'SendPageOnLogOffCheckEdit
        '
        Me.SendPageOnLogOffCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.UserpageOptionsBindingSource, "SendPageOnLogOff", True))
        Me.SendPageOnLogOffCheckEdit.Location = New System.Drawing.Point(141, 30)
        Me.SendPageOnLogOffCheckEdit.MenuManager = Me.BarManager1
        Me.SendPageOnLogOffCheckEdit.Name = "SendPageOnLogOffCheckEdit"
        Me.SendPageOnLogOffCheckEdit.Properties.Caption = ""
        Me.SendPageOnLogOffCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.SendPageOnLogOffCheckEdit.Size = New System.Drawing.Size(224, 19)
        Me.SendPageOnLogOffCheckEdit.StyleController = Me.DataLayoutControl1
        Me.SendPageOnLogOffCheckEdit.TabIndex = 14
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(395, 162)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForSendPageOnLogOff, Me.ItemForSendPageOnLogOn})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(375, 142)
        '
        'ItemForSendPageOnLogOff
        '
        Me.ItemForSendPageOnLogOff.Control = Me.SendPageOnLogOffCheckEdit
        Me.ItemForSendPageOnLogOff.Location = New System.Drawing.Point(0, 0)
        Me.ItemForSendPageOnLogOff.Name = "ItemForSendPageOnLogOff"
        Me.ItemForSendPageOnLogOff.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForSendPageOnLogOff.Size = New System.Drawing.Size(375, 59)
        Me.ItemForSendPageOnLogOff.Text = "Send Page On Log Off"
        Me.ItemForSendPageOnLogOff.TextSize = New System.Drawing.Size(108, 13)
        '
        'ItemForSendPageOnLogOn
        '
        Me.ItemForSendPageOnLogOn.Control = Me.SendPageOnLogOnCheckEdit
        Me.ItemForSendPageOnLogOn.Location = New System.Drawing.Point(0, 59)
        Me.ItemForSendPageOnLogOn.Name = "ItemForSendPageOnLogOn"
        Me.ItemForSendPageOnLogOn.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 20, 20)
        Me.ItemForSendPageOnLogOn.Size = New System.Drawing.Size(375, 83)
        Me.ItemForSendPageOnLogOn.Text = "Send Page On Log On"
        Me.ItemForSendPageOnLogOn.TextSize = New System.Drawing.Size(108, 13)
        '
        'frmUserPageOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(575, 332)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmUserPageOptions"
        Me.Text = "User Paging Options"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.UserpageOptionsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SendPageOnLogOnCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SendPageOnLogOffCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSendPageOnLogOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSendPageOnLogOn, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents UserpageOptionsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SendPageOnLogOnCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SendPageOnLogOffCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ItemForSendPageOnLogOff As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSendPageOnLogOn As DevExpress.XtraLayout.LayoutControlItem
End Class
