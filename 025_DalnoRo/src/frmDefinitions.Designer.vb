<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefinitions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDefinitions))
        Me.ImageCollection32 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtOtherReason = New DevExpress.XtraEditors.TextEdit()
        CType(Me.ImageCollection32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherReason.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageCollection32
        '
        Me.ImageCollection32.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageCollection32.ImageStream = CType(resources.GetObject("ImageCollection32.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection32.Images.SetKeyName(0, "Book_3.png")
        Me.ImageCollection32.Images.SetKeyName(1, "Hat.png")
        Me.ImageCollection32.Images.SetKeyName(2, "File_2.png")
        Me.ImageCollection32.Images.SetKeyName(3, "News_1.png")
        Me.ImageCollection32.Images.SetKeyName(4, "User.png")
        Me.ImageCollection32.Images.SetKeyName(5, "Star.png")
        Me.ImageCollection32.Images.SetKeyName(6, "Hat_1.png")
        Me.ImageCollection32.Images.SetKeyName(7, "ID_CARD_1.png")
        Me.ImageCollection32.Images.SetKeyName(8, "Monitor.png")
        Me.ImageCollection32.Images.SetKeyName(9, "SQUARE(BLUE).png")
        Me.ImageCollection32.Images.SetKeyName(10, "Web.png")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "BALL(YELLOW).png")
        Me.ImageList1.Images.SetKeyName(1, "Chat_1.png")
        Me.ImageList1.Images.SetKeyName(2, "DOCUMENT LIST.png")
        Me.ImageList1.Images.SetKeyName(3, "NEW DOCUMENT.png")
        Me.ImageList1.Images.SetKeyName(4, "ID_CARD_1.png")
        Me.ImageList1.Images.SetKeyName(5, "PROCESSING.png")
        Me.ImageList1.Images.SetKeyName(6, "Report_3.png")
        Me.ImageList1.Images.SetKeyName(7, "Target.png")
        Me.ImageList1.Images.SetKeyName(8, "User.png")
        Me.ImageList1.Images.SetKeyName(9, "User_1.png")
        Me.ImageList1.Images.SetKeyName(10, "Web.png")
        Me.ImageList1.Images.SetKeyName(11, "Workflow.png")
        Me.ImageList1.Images.SetKeyName(12, "Yes.png")
        Me.ImageList1.Images.SetKeyName(13, "Flag.png")
        Me.ImageList1.Images.SetKeyName(14, "House_1.png")
        Me.ImageList1.Images.SetKeyName(15, "Key.png")
        Me.ImageList1.Images.SetKeyName(16, "Add.png")
        Me.ImageList1.Images.SetKeyName(17, "ADDRESS BOOK.png")
        Me.ImageList1.Images.SetKeyName(18, "Balance.png")
        Me.ImageList1.Images.SetKeyName(19, "Book_3.png")
        Me.ImageList1.Images.SetKeyName(20, "Books.png")
        Me.ImageList1.Images.SetKeyName(21, "Computer.png")
        Me.ImageList1.Images.SetKeyName(22, "DATABASES.png")
        Me.ImageList1.Images.SetKeyName(23, "Modem.png")
        Me.ImageList1.Images.SetKeyName(24, "DIAGRAM_4.png")
        Me.ImageList1.Images.SetKeyName(25, "Family.png")
        '
        'txtOtherReason
        '
        Me.txtOtherReason.Location = New System.Drawing.Point(170, 288)
        Me.txtOtherReason.Name = "txtOtherReason"
        Me.txtOtherReason.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherReason.Properties.Appearance.Options.UseFont = True
        Me.txtOtherReason.Properties.Appearance.Options.UseTextOptions = True
        Me.txtOtherReason.Properties.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.txtOtherReason.Properties.AutoHeight = False
        Me.txtOtherReason.Size = New System.Drawing.Size(420, 34)
        Me.txtOtherReason.TabIndex = 12
        '
        'frmDefinitions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(602, 421)
        Me.Controls.Add(Me.txtOtherReason)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmDefinitions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose a reason for Closing Call"
        CType(Me.ImageCollection32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherReason.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageCollection32 As DevExpress.Utils.ImageCollection
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtOtherReason As DevExpress.XtraEditors.TextEdit
End Class
