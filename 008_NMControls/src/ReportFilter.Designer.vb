<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportFilter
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
        Me.gbEscNum = New System.Windows.Forms.GroupBox()
        Me.ecgTier = New MiveRix.EnumCheckGroup()
        Me.ecgNots = New MiveRix.EnumCheckGroup()
        Me.ecgNotGroups = New MiveRix.EnumCheckGroup()
        Me.ecgEscGroups = New MiveRix.EnumCheckGroup()
        Me.ecgZones = New MiveRix.EnumCheckGroup()
        Me.ecbDays = New MiveRix.EnumCheckGroup()
        Me.SuspendLayout()
        '
        'gbEscNum
        '
        Me.gbEscNum.Location = New System.Drawing.Point(550, 379)
        Me.gbEscNum.Name = "gbEscNum"
        Me.gbEscNum.Size = New System.Drawing.Size(204, 188)
        Me.gbEscNum.TabIndex = 38
        Me.gbEscNum.TabStop = False
        Me.gbEscNum.Text = "Escalation Levels"
        Me.gbEscNum.Visible = False
        '
        'ecgTier
        '
        Me.ecgTier.BackColor = System.Drawing.Color.Transparent
        Me.ecgTier.ColumnCount = 1
        Me.ecgTier.EditValue = "0,1,2,3,4,5"
        Me.ecgTier.GroupName = "Tier"
        Me.ecgTier.Location = New System.Drawing.Point(770, 3)
        Me.ecgTier.Name = "ecgTier"
        Me.ecgTier.Size = New System.Drawing.Size(204, 370)
        Me.ecgTier.TabIndex = 45
        Me.ecgTier.WasInitialised = False
        '
        'ecgNots
        '
        Me.ecgNots.BackColor = System.Drawing.Color.Transparent
        Me.ecgNots.ColumnCount = 1
        Me.ecgNots.EditValue = "0,1,2,3,4,5"
        Me.ecgNots.GroupName = "Notification Events"
        Me.ecgNots.Location = New System.Drawing.Point(190, 3)
        Me.ecgNots.Name = "ecgNots"
        Me.ecgNots.Size = New System.Drawing.Size(144, 564)
        Me.ecgNots.TabIndex = 43
        Me.ecgNots.Visible = False
        Me.ecgNots.WasInitialised = False
        '
        'ecgNotGroups
        '
        Me.ecgNotGroups.BackColor = System.Drawing.Color.Transparent
        Me.ecgNotGroups.ColumnCount = 1
        Me.ecgNotGroups.EditValue = "0,1,2,3,4,5"
        Me.ecgNotGroups.GroupName = "Notification Event Groups"
        Me.ecgNotGroups.Location = New System.Drawing.Point(12, 0)
        Me.ecgNotGroups.Name = "ecgNotGroups"
        Me.ecgNotGroups.Size = New System.Drawing.Size(172, 259)
        Me.ecgNotGroups.TabIndex = 42
        Me.ecgNotGroups.Visible = False
        Me.ecgNotGroups.WasInitialised = False
        '
        'ecgEscGroups
        '
        Me.ecgEscGroups.BackColor = System.Drawing.Color.Transparent
        Me.ecgEscGroups.ColumnCount = 1
        Me.ecgEscGroups.EditValue = "0,1,2,3,4,5"
        Me.ecgEscGroups.GroupName = "Escalation Groups"
        Me.ecgEscGroups.Location = New System.Drawing.Point(550, 0)
        Me.ecgEscGroups.Name = "ecgEscGroups"
        Me.ecgEscGroups.Size = New System.Drawing.Size(204, 373)
        Me.ecgEscGroups.TabIndex = 41
        Me.ecgEscGroups.Visible = False
        Me.ecgEscGroups.WasInitialised = False
        '
        'ecgZones
        '
        Me.ecgZones.BackColor = System.Drawing.Color.Transparent
        Me.ecgZones.ColumnCount = 1
        Me.ecgZones.EditValue = "0,1,2,3,4,5"
        Me.ecgZones.GroupName = "Zones"
        Me.ecgZones.Location = New System.Drawing.Point(340, 0)
        Me.ecgZones.Margin = New System.Windows.Forms.Padding(0)
        Me.ecgZones.Name = "ecgZones"
        Me.ecgZones.Size = New System.Drawing.Size(204, 373)
        Me.ecgZones.TabIndex = 40
        Me.ecgZones.WasInitialised = False
        '
        'ecbDays
        '
        Me.ecbDays.BackColor = System.Drawing.Color.Transparent
        Me.ecbDays.ColumnCount = 2
        Me.ecbDays.EditValue = "0,1,2,3,4,5"
        Me.ecbDays.GroupName = "Filter by Days of the Week"
        Me.ecbDays.Location = New System.Drawing.Point(340, 376)
        Me.ecbDays.Name = "ecbDays"
        Me.ecbDays.Size = New System.Drawing.Size(204, 191)
        Me.ecbDays.TabIndex = 39
        Me.ecbDays.WasInitialised = False
        '
        'ReportFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.ecgTier)
        Me.Controls.Add(Me.ecgNots)
        Me.Controls.Add(Me.ecgNotGroups)
        Me.Controls.Add(Me.ecgEscGroups)
        Me.Controls.Add(Me.ecgZones)
        Me.Controls.Add(Me.ecbDays)
        Me.Controls.Add(Me.gbEscNum)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ReportFilter"
        Me.Size = New System.Drawing.Size(987, 569)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ecgNots As MiveRix.EnumCheckGroup
    Friend WithEvents ecgNotGroups As MiveRix.EnumCheckGroup
    Friend WithEvents ecgEscGroups As MiveRix.EnumCheckGroup
    Friend WithEvents ecgZones As MiveRix.EnumCheckGroup
    Friend WithEvents ecbDays As MiveRix.EnumCheckGroup
    Friend WithEvents gbEscNum As System.Windows.Forms.GroupBox
    Friend WithEvents ecgTier As MiveRix.EnumCheckGroup

End Class
