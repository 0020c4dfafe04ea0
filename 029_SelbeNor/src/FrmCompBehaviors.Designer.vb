<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCompBehaviors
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
        Me.UcBehaviours1 = New UCBehaviours()
        Me.UCCompBehaviourTypes1 = New UCCompBehaviourTypes()
        Me.SuspendLayout()
        '
        'UcBehaviours1
        '
        Me.UcBehaviours1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcBehaviours1.Location = New System.Drawing.Point(0, 0)
        Me.UcBehaviours1.Name = "UserControl22"
        Me.UcBehaviours1.Size = New System.Drawing.Size(403, 450)
        Me.UcBehaviours1.TabIndex = 0
        '
        'UCCompBehaviourTypes1
        '
        Me.UCCompBehaviourTypes1.Dock = System.Windows.Forms.DockStyle.Left
        Me.UCCompBehaviourTypes1.Location = New System.Drawing.Point(403, 0)
        Me.UCCompBehaviourTypes1.Name = "UserControl21"
        Me.UCCompBehaviourTypes1.Size = New System.Drawing.Size(397, 450)
        Me.UCCompBehaviourTypes1.TabIndex = 1
        '
        'FrmCompBehaviors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.UcBehaviours1)
        Me.Controls.Add(Me.UCCompBehaviourTypes1)
        Me.Name = "FrmCompBehaviors"
        Me.Text = "FrmCompBehaviors"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UCCompBehaviourTypes1 As UCCompBehaviourTypes
    Friend WithEvents UcBehaviours1 As UCBehaviours
End Class
