<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBreak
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
        Dim Break_ParentLabel As System.Windows.Forms.Label
        Me.components = New System.ComponentModel.Container()
        Me.BreakBindingSource = New System.Windows.Forms.BindingSource()
        Me.UserAvailUpdateBindingSource = New System.Windows.Forms.BindingSource()
        Me.Break_ParentLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.BarSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barexit = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSendandCancel = New DevExpress.XtraBars.BarButtonItem()
        Me.barWaitForCall = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.lbAvailStatus = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Break_ParentLabel = New System.Windows.Forms.Label()
        CType(Me.BreakBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserAvailUpdateBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Break_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Break_ParentLabel
        '
        Break_ParentLabel.AutoSize = True
        Break_ParentLabel.BackColor = System.Drawing.Color.Transparent
        Break_ParentLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Break_ParentLabel.Location = New System.Drawing.Point(39, 159)
        Break_ParentLabel.Name = "Break_ParentLabel"
        Break_ParentLabel.Size = New System.Drawing.Size(59, 19)
        Break_ParentLabel.TabIndex = 0
        Break_ParentLabel.Text = "Break :"
        '
        'BreakBindingSource
        '
        Me.BreakBindingSource.DataSource = GetType(DAL.OBJ.Break)
        '
        'UserAvailUpdateBindingSource
        '
        Me.UserAvailUpdateBindingSource.DataSource = GetType(DAL.OBJ.UserAvailUpdate)
        '
        'Break_ParentLookUpEdit
        '
        Me.Break_ParentLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.UserAvailUpdateBindingSource, "Break_Parent", True))
        Me.Break_ParentLookUpEdit.Location = New System.Drawing.Point(176, 156)
        Me.Break_ParentLookUpEdit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Break_ParentLookUpEdit.Name = "Break_ParentLookUpEdit"
        Me.Break_ParentLookUpEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Break_ParentLookUpEdit.Properties.Appearance.Options.UseFont = True
        Me.Break_ParentLookUpEdit.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Break_ParentLookUpEdit.Properties.AppearanceDropDown.Options.UseFont = True
        Me.Break_ParentLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Break_ParentLookUpEdit.Properties.NullText = ""
        Me.Break_ParentLookUpEdit.Size = New System.Drawing.Size(264, 26)
        Me.Break_ParentLookUpEdit.TabIndex = 1
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowKeyTips = False
        Me.RibbonControl1.AllowMdiChildButtons = False
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.AllowTrimPageText = False
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.BarSave, Me.barexit, Me.BarSendandCancel, Me.barWaitForCall})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 5
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Show
        Me.RibbonControl1.Size = New System.Drawing.Size(869, 95)
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'BarSave
        '
        Me.BarSave.Caption = "Send to Break"
        Me.BarSave.Id = 1
        Me.BarSave.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Timer
        Me.BarSave.LargeWidth = 100
        Me.BarSave.Name = "BarSave"
        '
        'barexit
        '
        Me.barexit.Caption = "Exit"
        Me.barexit.Id = 2
        Me.barexit.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources._32_Exit
        Me.barexit.LargeWidth = 100
        Me.barexit.Name = "barexit"
        '
        'BarSendandCancel
        '
        Me.BarSendandCancel.Caption = "Cancel call send to break immediately"
        Me.BarSendandCancel.Id = 3
        Me.BarSendandCancel.ImageOptions.Image = Global.DalnoRo.My.Resources.Resources.Delete_2
        Me.BarSendandCancel.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Delete_2
        Me.BarSendandCancel.LargeWidth = 200
        Me.BarSendandCancel.Name = "BarSendandCancel"
        '
        'barWaitForCall
        '
        Me.barWaitForCall.Caption = "Wait for call completion and send to break"
        Me.barWaitForCall.Id = 4
        Me.barWaitForCall.ImageOptions.LargeImage = Global.DalnoRo.My.Resources.Resources.Flag_Green
        Me.barWaitForCall.LargeWidth = 200
        Me.barWaitForCall.Name = "barWaitForCall"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "RibbonPage1"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarSave)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarSendandCancel)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barWaitForCall)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.barexit)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Tools"
        '
        'lbAvailStatus
        '
        Me.lbAvailStatus.AutoSize = True
        Me.lbAvailStatus.BackColor = System.Drawing.Color.Transparent
        Me.lbAvailStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAvailStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbAvailStatus.Location = New System.Drawing.Point(39, 234)
        Me.lbAvailStatus.Margin = New System.Windows.Forms.Padding(3, 30, 3, 0)
        Me.lbAvailStatus.Name = "lbAvailStatus"
        Me.lbAvailStatus.Size = New System.Drawing.Size(224, 24)
        Me.lbAvailStatus.TabIndex = 2
        Me.lbAvailStatus.Text = "User is currently on a call."
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 700
        '
        'frmBreak
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.DalnoRo.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(869, 440)
        Me.Controls.Add(Me.lbAvailStatus)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Break_ParentLabel)
        Me.Controls.Add(Me.Break_ParentLookUpEdit)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmBreak"
        Me.Text = "Break"
        CType(Me.BreakBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserAvailUpdateBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Break_ParentLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BreakBindingSource As BindingSource
    Friend WithEvents UserAvailUpdateBindingSource As BindingSource
    Friend WithEvents Break_ParentLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents BarSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lbAvailStatus As Label
    Friend WithEvents BarSendandCancel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barWaitForCall As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As Timer
End Class
