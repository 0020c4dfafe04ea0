<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotifyMachineGroups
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
        Me.SidePanel2 = New DevExpress.XtraEditors.SidePanel()
        Me.UcNMGMachines1 = New SelbeNor.ucNMGMachines()
        Me.ucNotifyMachinegroups1 = New SelbeNor.ucNotifyMachinegroups3()
        Me.SidePanel1 = New DevExpress.XtraEditors.SidePanel()
        Me.SidePanel2.SuspendLayout()
        Me.SidePanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SidePanel2
        '
        Me.SidePanel2.Controls.Add(Me.UcNMGMachines1)
        Me.SidePanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SidePanel2.Location = New System.Drawing.Point(1028, 0)
        Me.SidePanel2.Name = "SidePanel2"
        Me.SidePanel2.Size = New System.Drawing.Size(362, 552)
        Me.SidePanel2.TabIndex = 10
        Me.SidePanel2.Text = "SidePanel2"
        '
        'UcNMGMachines1
        '
        Me.UcNMGMachines1.BackColor = System.Drawing.Color.Transparent
        Me.UcNMGMachines1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcNMGMachines1.Location = New System.Drawing.Point(0, 0)
        Me.UcNMGMachines1.Name = "UcNMGMachines1"
        Me.UcNMGMachines1.Size = New System.Drawing.Size(862, 552)
        Me.UcNMGMachines1.TabIndex = 0
        '
        'ucNotifyMachinegroups1
        '
        Me.ucNotifyMachinegroups1.BackColor = System.Drawing.Color.Transparent
        Me.ucNotifyMachinegroups1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucNotifyMachinegroups1.Location = New System.Drawing.Point(0, 0)
        Me.ucNotifyMachinegroups1.Name = "ucNotifyMachinegroups1"
        Me.ucNotifyMachinegroups1.NE = Nothing
        Me.ucNotifyMachinegroups1.Size = New System.Drawing.Size(626, 552)
        Me.ucNotifyMachinegroups1.TabIndex = 0
        '
        'SidePanel1
        '
        Me.SidePanel1.Controls.Add(Me.ucNotifyMachinegroups1)
        Me.SidePanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.SidePanel1.Location = New System.Drawing.Point(0, 0)
        Me.SidePanel1.Name = "SidePanel1"
        Me.SidePanel1.Size = New System.Drawing.Size(1027, 552)
        Me.SidePanel1.TabIndex = 9
        Me.SidePanel1.Text = "SidePanel1"
        '
        'frmNotifyMachineGroups
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.SelbeNor.My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1489, 552)
        Me.Controls.Add(Me.SidePanel2)
        Me.Controls.Add(Me.SidePanel1)
        Me.DoubleBuffered = True
        Me.Name = "frmNotifyMachineGroups"
        Me.Text = "Machine Groups"
        Me.SidePanel2.ResumeLayout(False)
        Me.SidePanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SidePanel2 As DevExpress.XtraEditors.SidePanel
    Friend WithEvents UcNMGMachines1 As ucNMGMachines
    Friend WithEvents ucNotifyMachinegroups1 As ucNotifyMachinegroups3
    Friend WithEvents SidePanel1 As DevExpress.XtraEditors.SidePanel
End Class
