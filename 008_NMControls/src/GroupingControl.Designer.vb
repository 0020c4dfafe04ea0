<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupingControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.egbOtherGrouping = New MiveRix.EnumGroupBox()
        Me.egbProductgrouping = New MiveRix.EnumCheckGroupWithDrag()
        Me.SuspendLayout()
        '
        'egbOtherGrouping
        '
        Me.egbOtherGrouping.BackColor = System.Drawing.Color.Transparent
        Me.egbOtherGrouping.ColumnCount = 2
        Me.egbOtherGrouping.Dock = System.Windows.Forms.DockStyle.Left
        Me.egbOtherGrouping.EditValue = CType(0, MiveRix.EnumGroupBox.TestValues)
        Me.egbOtherGrouping.GroupName = "Grouping"
        Me.egbOtherGrouping.Location = New System.Drawing.Point(0, 0)
        Me.egbOtherGrouping.Name = "egbOtherGrouping"
        Me.egbOtherGrouping.Size = New System.Drawing.Size(234, 376)
        Me.egbOtherGrouping.TabIndex = 28
        Me.egbOtherGrouping.WasInitialised = False
        '
        'egbProductgrouping
        '
        Me.egbProductgrouping.BackColor = System.Drawing.Color.Transparent
        Me.egbProductgrouping.ColumnCount = 1
        Me.egbProductgrouping.EditValue = "0,1,2,3,4,5"
        Me.egbProductgrouping.GroupName = "Grouping"
        Me.egbProductgrouping.Location = New System.Drawing.Point(234, 0)
        Me.egbProductgrouping.Name = "egbProductgrouping"
        Me.egbProductgrouping.Size = New System.Drawing.Size(204, 247)
        Me.egbProductgrouping.TabIndex = 46
        '
        'GroupingControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.egbProductgrouping)
        Me.Controls.Add(Me.egbOtherGrouping)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "GroupingControl"
        Me.Size = New System.Drawing.Size(443, 376)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents egbOtherGrouping As MiveRix.EnumGroupBox
    Friend WithEvents egbProductgrouping As MiveRix.EnumCheckGroupWithDrag
End Class
