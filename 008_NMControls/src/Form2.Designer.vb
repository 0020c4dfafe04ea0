<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.ServiceControl1 = New NMControls.ServiceControl()
        Me.SuspendLayout()
        '
        'ServiceControl1
        '
        Me.ServiceControl1.BackColor = System.Drawing.Color.Transparent
        Me.ServiceControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ServiceControl1.Location = New System.Drawing.Point(110, 164)
        Me.ServiceControl1.Name = "ServiceControl1"
        Me.ServiceControl1.ServiceName = ""
        Me.ServiceControl1.Size = New System.Drawing.Size(450, 136)
        Me.ServiceControl1.TabIndex = 0
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.ServiceControl1)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ServiceControl1 As NMControls.ServiceControl
End Class
