<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestReportFilter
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
        Me.components = New System.ComponentModel.Container()
        Me.spNotsandNotgroups = New DevExpress.XtraEditors.SidePanel()
        Me.spNots = New DevExpress.XtraEditors.SidePanel()
        Me.clbNotiifyEvent = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.NotifyEventBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.spNotGroups = New DevExpress.XtraEditors.SidePanel()
        Me.clbNotGroups = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.NotifyGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkNG = New DevExpress.XtraEditors.CheckEdit()
        Me.spZonesandDayofweek = New DevExpress.XtraEditors.SidePanel()
        Me.spDaysofWeek = New DevExpress.XtraEditors.SidePanel()
        Me.sipDaysOfWeek = New DevExpress.XtraEditors.SidePanel()
        Me.clbDaysOfWeek = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.DayofWeekEHBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkAllDaysOfWeek = New DevExpress.XtraEditors.CheckEdit()
        Me.spzones = New DevExpress.XtraEditors.SidePanel()
        Me.clbZones = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.ZoneBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkAllZones = New DevExpress.XtraEditors.CheckEdit()
        Me.spEscGroupsandLevels = New DevExpress.XtraEditors.SidePanel()
        Me.spescLevels = New DevExpress.XtraEditors.SidePanel()
        Me.clbEscalationLevels = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.IntHolderBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkAllEscLevels = New DevExpress.XtraEditors.CheckEdit()
        Me.spEscGroups = New DevExpress.XtraEditors.SidePanel()
        Me.clbEscGroups = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.EscalationGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkAllEscGroups = New DevExpress.XtraEditors.CheckEdit()
        Me.spTiersandother = New DevExpress.XtraEditors.SidePanel()
        Me.SidePanel2 = New DevExpress.XtraEditors.SidePanel()
        Me.spTiers = New DevExpress.XtraEditors.SidePanel()
        Me.clbMemberGroups = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.MemberGroupBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chlAllmemberGroups = New DevExpress.XtraEditors.CheckEdit()
        Me.spNotsandNotgroups.SuspendLayout()
        Me.spNots.SuspendLayout()
        CType(Me.clbNotiifyEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spNotGroups.SuspendLayout()
        CType(Me.clbNotGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spZonesandDayofweek.SuspendLayout()
        Me.spDaysofWeek.SuspendLayout()
        Me.sipDaysOfWeek.SuspendLayout()
        CType(Me.clbDaysOfWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayofWeekEHBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllDaysOfWeek.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spzones.SuspendLayout()
        CType(Me.clbZones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllZones.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spEscGroupsandLevels.SuspendLayout()
        Me.spescLevels.SuspendLayout()
        CType(Me.clbEscalationLevels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntHolderBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllEscLevels.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spEscGroups.SuspendLayout()
        CType(Me.clbEscGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EscalationGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllEscGroups.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spTiersandother.SuspendLayout()
        Me.SidePanel2.SuspendLayout()
        Me.spTiers.SuspendLayout()
        CType(Me.clbMemberGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemberGroupBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chlAllmemberGroups.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spNotsandNotgroups
        '
        Me.spNotsandNotgroups.BorderThickness = 0
        Me.spNotsandNotgroups.Controls.Add(Me.spNots)
        Me.spNotsandNotgroups.Controls.Add(Me.spNotGroups)
        Me.spNotsandNotgroups.Dock = System.Windows.Forms.DockStyle.Left
        Me.spNotsandNotgroups.Location = New System.Drawing.Point(0, 0)
        Me.spNotsandNotgroups.Name = "spNotsandNotgroups"
        Me.spNotsandNotgroups.Size = New System.Drawing.Size(335, 791)
        Me.spNotsandNotgroups.TabIndex = 0
        Me.spNotsandNotgroups.Text = "SidePanel1"
        '
        'spNots
        '
        Me.spNots.BorderThickness = 0
        Me.spNots.Controls.Add(Me.clbNotiifyEvent)
        Me.spNots.Controls.Add(Me.LabelControl1)
        Me.spNots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spNots.Location = New System.Drawing.Point(0, 226)
        Me.spNots.Name = "spNots"
        Me.spNots.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.spNots.Size = New System.Drawing.Size(335, 565)
        Me.spNots.TabIndex = 55
        Me.spNots.Text = "SidePanel3"
        '
        'clbNotiifyEvent
        '
        Me.clbNotiifyEvent.CheckMember = "DisplaySelected"
        Me.clbNotiifyEvent.CheckOnClick = True
        Me.clbNotiifyEvent.DataSource = Me.NotifyEventBindingSource
        Me.clbNotiifyEvent.DisplayMember = "NotName"
        Me.clbNotiifyEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbNotiifyEvent.Location = New System.Drawing.Point(0, 19)
        Me.clbNotiifyEvent.Name = "clbNotiifyEvent"
        Me.clbNotiifyEvent.Size = New System.Drawing.Size(325, 546)
        Me.clbNotiifyEvent.TabIndex = 51
        '
        'NotifyEventBindingSource
        '
        Me.NotifyEventBindingSource.DataSource = GetType(DAL.OBJ.NotifyEvent)
        '
        'LabelControl1
        '
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl1.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Padding = New System.Windows.Forms.Padding(3)
        Me.LabelControl1.Size = New System.Drawing.Size(68, 19)
        Me.LabelControl1.TabIndex = 52
        Me.LabelControl1.Text = "Notifications "
        '
        'spNotGroups
        '
        Me.spNotGroups.BorderThickness = 0
        Me.spNotGroups.Controls.Add(Me.clbNotGroups)
        Me.spNotGroups.Controls.Add(Me.chkNG)
        Me.spNotGroups.Dock = System.Windows.Forms.DockStyle.Top
        Me.spNotGroups.Location = New System.Drawing.Point(0, 0)
        Me.spNotGroups.Name = "spNotGroups"
        Me.spNotGroups.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.spNotGroups.Size = New System.Drawing.Size(335, 226)
        Me.spNotGroups.TabIndex = 54
        Me.spNotGroups.Text = "SidePanel2"
        '
        'clbNotGroups
        '
        Me.clbNotGroups.CheckMember = "DisplaySelected"
        Me.clbNotGroups.CheckOnClick = True
        Me.clbNotGroups.DataSource = Me.NotifyGroupBindingSource
        Me.clbNotGroups.DisplayMember = "GroupName"
        Me.clbNotGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbNotGroups.Location = New System.Drawing.Point(0, 20)
        Me.clbNotGroups.Name = "clbNotGroups"
        Me.clbNotGroups.Size = New System.Drawing.Size(325, 206)
        Me.clbNotGroups.TabIndex = 54
        Me.clbNotGroups.ValueMember = "PrimaryKey"
        '
        'NotifyGroupBindingSource
        '
        Me.NotifyGroupBindingSource.DataSource = GetType(DAL.OBJ.NotifyGroup)
        '
        'chkNG
        '
        Me.chkNG.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkNG.Location = New System.Drawing.Point(0, 0)
        Me.chkNG.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.chkNG.Name = "chkNG"
        Me.chkNG.Properties.Caption = "Select All Notification Groups"
        Me.chkNG.Size = New System.Drawing.Size(325, 20)
        Me.chkNG.TabIndex = 53
        '
        'spZonesandDayofweek
        '
        Me.spZonesandDayofweek.BorderThickness = 0
        Me.spZonesandDayofweek.Controls.Add(Me.spDaysofWeek)
        Me.spZonesandDayofweek.Controls.Add(Me.spzones)
        Me.spZonesandDayofweek.Dock = System.Windows.Forms.DockStyle.Left
        Me.spZonesandDayofweek.Location = New System.Drawing.Point(335, 0)
        Me.spZonesandDayofweek.Name = "spZonesandDayofweek"
        Me.spZonesandDayofweek.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.spZonesandDayofweek.Size = New System.Drawing.Size(280, 791)
        Me.spZonesandDayofweek.TabIndex = 1
        Me.spZonesandDayofweek.Text = "SidePanel4"
        '
        'spDaysofWeek
        '
        Me.spDaysofWeek.Controls.Add(Me.sipDaysOfWeek)
        Me.spDaysofWeek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spDaysofWeek.Location = New System.Drawing.Point(0, 305)
        Me.spDaysofWeek.Name = "spDaysofWeek"
        Me.spDaysofWeek.Size = New System.Drawing.Size(270, 486)
        Me.spDaysofWeek.TabIndex = 1
        Me.spDaysofWeek.Text = "SidePanel6"
        '
        'sipDaysOfWeek
        '
        Me.sipDaysOfWeek.BorderThickness = 0
        Me.sipDaysOfWeek.Controls.Add(Me.clbDaysOfWeek)
        Me.sipDaysOfWeek.Controls.Add(Me.chkAllDaysOfWeek)
        Me.sipDaysOfWeek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sipDaysOfWeek.Location = New System.Drawing.Point(0, 0)
        Me.sipDaysOfWeek.Name = "sipDaysOfWeek"
        Me.sipDaysOfWeek.Size = New System.Drawing.Size(270, 486)
        Me.sipDaysOfWeek.TabIndex = 0
        Me.sipDaysOfWeek.Text = "SidePanel10"
        '
        'clbDaysOfWeek
        '
        Me.clbDaysOfWeek.CheckMember = "DisplaySelected"
        Me.clbDaysOfWeek.CheckOnClick = True
        Me.clbDaysOfWeek.DataSource = Me.DayofWeekEHBindingSource
        Me.clbDaysOfWeek.DisplayMember = "DisplayValue"
        Me.clbDaysOfWeek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbDaysOfWeek.Location = New System.Drawing.Point(0, 20)
        Me.clbDaysOfWeek.Name = "clbDaysOfWeek"
        Me.clbDaysOfWeek.Size = New System.Drawing.Size(270, 466)
        Me.clbDaysOfWeek.TabIndex = 56
        Me.clbDaysOfWeek.ValueMember = "ValueMember"
        '
        'DayofWeekEHBindingSource
        '
        Me.DayofWeekEHBindingSource.DataSource = GetType(DORMERIX.Utilities.EnumHolder)
        '
        'chkAllDaysOfWeek
        '
        Me.chkAllDaysOfWeek.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAllDaysOfWeek.Location = New System.Drawing.Point(0, 0)
        Me.chkAllDaysOfWeek.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.chkAllDaysOfWeek.Name = "chkAllDaysOfWeek"
        Me.chkAllDaysOfWeek.Properties.Caption = "Select All Days of Week"
        Me.chkAllDaysOfWeek.Size = New System.Drawing.Size(270, 20)
        Me.chkAllDaysOfWeek.TabIndex = 55
        '
        'spzones
        '
        Me.spzones.BorderThickness = 0
        Me.spzones.Controls.Add(Me.clbZones)
        Me.spzones.Controls.Add(Me.chkAllZones)
        Me.spzones.Dock = System.Windows.Forms.DockStyle.Top
        Me.spzones.Location = New System.Drawing.Point(0, 0)
        Me.spzones.Name = "spzones"
        Me.spzones.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.spzones.Size = New System.Drawing.Size(270, 305)
        Me.spzones.TabIndex = 0
        Me.spzones.Text = "SidePanel5"
        '
        'clbZones
        '
        Me.clbZones.CheckMember = "DisplaySelected"
        Me.clbZones.CheckOnClick = True
        Me.clbZones.DataSource = Me.ZoneBindingSource
        Me.clbZones.DisplayMember = "ZoneName"
        Me.clbZones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbZones.Location = New System.Drawing.Point(0, 20)
        Me.clbZones.Name = "clbZones"
        Me.clbZones.Size = New System.Drawing.Size(270, 275)
        Me.clbZones.TabIndex = 55
        Me.clbZones.ValueMember = "PrimaryKey"
        '
        'ZoneBindingSource
        '
        Me.ZoneBindingSource.DataSource = GetType(DAL.OBJ.Zone)
        '
        'chkAllZones
        '
        Me.chkAllZones.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAllZones.Location = New System.Drawing.Point(0, 0)
        Me.chkAllZones.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.chkAllZones.Name = "chkAllZones"
        Me.chkAllZones.Properties.Caption = "Select All Zones"
        Me.chkAllZones.Size = New System.Drawing.Size(270, 20)
        Me.chkAllZones.TabIndex = 54
        '
        'spEscGroupsandLevels
        '
        Me.spEscGroupsandLevels.BorderThickness = 0
        Me.spEscGroupsandLevels.Controls.Add(Me.spescLevels)
        Me.spEscGroupsandLevels.Controls.Add(Me.spEscGroups)
        Me.spEscGroupsandLevels.Dock = System.Windows.Forms.DockStyle.Left
        Me.spEscGroupsandLevels.Location = New System.Drawing.Point(615, 0)
        Me.spEscGroupsandLevels.Name = "spEscGroupsandLevels"
        Me.spEscGroupsandLevels.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.spEscGroupsandLevels.Size = New System.Drawing.Size(285, 791)
        Me.spEscGroupsandLevels.TabIndex = 2
        Me.spEscGroupsandLevels.Text = "SidePanel7"
        '
        'spescLevels
        '
        Me.spescLevels.BorderThickness = 0
        Me.spescLevels.Controls.Add(Me.clbEscalationLevels)
        Me.spescLevels.Controls.Add(Me.chkAllEscLevels)
        Me.spescLevels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spescLevels.Location = New System.Drawing.Point(0, 305)
        Me.spescLevels.Name = "spescLevels"
        Me.spescLevels.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.spescLevels.Size = New System.Drawing.Size(275, 486)
        Me.spescLevels.TabIndex = 1
        Me.spescLevels.Text = "SidePanel9"
        '
        'clbEscalationLevels
        '
        Me.clbEscalationLevels.CheckMember = "DisplaySelected"
        Me.clbEscalationLevels.CheckOnClick = True
        Me.clbEscalationLevels.DataSource = Me.IntHolderBindingSource
        Me.clbEscalationLevels.DisplayMember = "DisplayName"
        Me.clbEscalationLevels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbEscalationLevels.Location = New System.Drawing.Point(0, 20)
        Me.clbEscalationLevels.Name = "clbEscalationLevels"
        Me.clbEscalationLevels.Size = New System.Drawing.Size(275, 456)
        Me.clbEscalationLevels.TabIndex = 55
        Me.clbEscalationLevels.ValueMember = "PrimaryKey"
        '
        'IntHolderBindingSource
        '
        Me.IntHolderBindingSource.DataSource = GetType(TestReportFilter.IHolder)
        '
        'chkAllEscLevels
        '
        Me.chkAllEscLevels.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAllEscLevels.Location = New System.Drawing.Point(0, 0)
        Me.chkAllEscLevels.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.chkAllEscLevels.Name = "chkAllEscLevels"
        Me.chkAllEscLevels.Properties.Caption = "Select All Escalation Levels"
        Me.chkAllEscLevels.Size = New System.Drawing.Size(275, 20)
        Me.chkAllEscLevels.TabIndex = 54
        '
        'spEscGroups
        '
        Me.spEscGroups.BorderThickness = 0
        Me.spEscGroups.Controls.Add(Me.clbEscGroups)
        Me.spEscGroups.Controls.Add(Me.chkAllEscGroups)
        Me.spEscGroups.Dock = System.Windows.Forms.DockStyle.Top
        Me.spEscGroups.Location = New System.Drawing.Point(0, 0)
        Me.spEscGroups.Name = "spEscGroups"
        Me.spEscGroups.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.spEscGroups.Size = New System.Drawing.Size(275, 305)
        Me.spEscGroups.TabIndex = 0
        Me.spEscGroups.Text = "SidePanel9"
        '
        'clbEscGroups
        '
        Me.clbEscGroups.CheckMember = "DisplaySelected"
        Me.clbEscGroups.CheckOnClick = True
        Me.clbEscGroups.DataSource = Me.EscalationGroupBindingSource
        Me.clbEscGroups.DisplayMember = "GroupName"
        Me.clbEscGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbEscGroups.Location = New System.Drawing.Point(0, 20)
        Me.clbEscGroups.Name = "clbEscGroups"
        Me.clbEscGroups.Size = New System.Drawing.Size(275, 275)
        Me.clbEscGroups.TabIndex = 55
        Me.clbEscGroups.ValueMember = "PrimaryKey"
        '
        'EscalationGroupBindingSource
        '
        Me.EscalationGroupBindingSource.DataSource = GetType(DAL.OBJ.EscalationGroup)
        '
        'chkAllEscGroups
        '
        Me.chkAllEscGroups.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAllEscGroups.Location = New System.Drawing.Point(0, 0)
        Me.chkAllEscGroups.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.chkAllEscGroups.Name = "chkAllEscGroups"
        Me.chkAllEscGroups.Properties.Caption = "Select All Escalation Groups"
        Me.chkAllEscGroups.Size = New System.Drawing.Size(275, 20)
        Me.chkAllEscGroups.TabIndex = 54
        '
        'spTiersandother
        '
        Me.spTiersandother.BorderThickness = 0
        Me.spTiersandother.Controls.Add(Me.SidePanel2)
        Me.spTiersandother.Dock = System.Windows.Forms.DockStyle.Left
        Me.spTiersandother.Location = New System.Drawing.Point(900, 0)
        Me.spTiersandother.Name = "spTiersandother"
        Me.spTiersandother.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.spTiersandother.Size = New System.Drawing.Size(285, 791)
        Me.spTiersandother.TabIndex = 3
        Me.spTiersandother.Text = "SidePanel7"
        '
        'SidePanel2
        '
        Me.SidePanel2.BorderThickness = 0
        Me.SidePanel2.Controls.Add(Me.spTiers)
        Me.SidePanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SidePanel2.Location = New System.Drawing.Point(0, 0)
        Me.SidePanel2.Name = "SidePanel2"
        Me.SidePanel2.Size = New System.Drawing.Size(275, 791)
        Me.SidePanel2.TabIndex = 1
        Me.SidePanel2.Text = "SidePanel8"
        '
        'spTiers
        '
        Me.spTiers.BorderThickness = 0
        Me.spTiers.Controls.Add(Me.clbMemberGroups)
        Me.spTiers.Controls.Add(Me.chlAllmemberGroups)
        Me.spTiers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spTiers.Location = New System.Drawing.Point(0, 0)
        Me.spTiers.Name = "spTiers"
        Me.spTiers.Size = New System.Drawing.Size(275, 791)
        Me.spTiers.TabIndex = 2
        Me.spTiers.Text = "SidePanel8"
        '
        'clbMemberGroups
        '
        Me.clbMemberGroups.CheckMember = "DisplaySelected"
        Me.clbMemberGroups.CheckOnClick = True
        Me.clbMemberGroups.DataSource = Me.MemberGroupBindingSource
        Me.clbMemberGroups.DisplayMember = "GroupName"
        Me.clbMemberGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbMemberGroups.Location = New System.Drawing.Point(0, 20)
        Me.clbMemberGroups.Name = "clbMemberGroups"
        Me.clbMemberGroups.Size = New System.Drawing.Size(275, 771)
        Me.clbMemberGroups.TabIndex = 57
        Me.clbMemberGroups.ValueMember = "PrimaryKey"
        '
        'MemberGroupBindingSource
        '
        Me.MemberGroupBindingSource.DataSource = GetType(DAL.OBJ.MemberGroup)
        '
        'chlAllmemberGroups
        '
        Me.chlAllmemberGroups.Dock = System.Windows.Forms.DockStyle.Top
        Me.chlAllmemberGroups.Location = New System.Drawing.Point(0, 0)
        Me.chlAllmemberGroups.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.chlAllmemberGroups.Name = "chlAllmemberGroups"
        Me.chlAllmemberGroups.Properties.Caption = "Select All Tiers"
        Me.chlAllmemberGroups.Size = New System.Drawing.Size(275, 20)
        Me.chlAllmemberGroups.TabIndex = 56
        '
        'TestReportFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.spTiersandother)
        Me.Controls.Add(Me.spEscGroupsandLevels)
        Me.Controls.Add(Me.spZonesandDayofweek)
        Me.Controls.Add(Me.spNotsandNotgroups)
        Me.Name = "TestReportFilter"
        Me.Size = New System.Drawing.Size(1188, 791)
        Me.spNotsandNotgroups.ResumeLayout(False)
        Me.spNots.ResumeLayout(False)
        Me.spNots.PerformLayout()
        CType(Me.clbNotiifyEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyEventBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spNotGroups.ResumeLayout(False)
        CType(Me.clbNotGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spZonesandDayofweek.ResumeLayout(False)
        Me.spDaysofWeek.ResumeLayout(False)
        Me.sipDaysOfWeek.ResumeLayout(False)
        CType(Me.clbDaysOfWeek, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayofWeekEHBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllDaysOfWeek.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spzones.ResumeLayout(False)
        CType(Me.clbZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoneBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllZones.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spEscGroupsandLevels.ResumeLayout(False)
        Me.spescLevels.ResumeLayout(False)
        CType(Me.clbEscalationLevels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntHolderBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllEscLevels.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spEscGroups.ResumeLayout(False)
        CType(Me.clbEscGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EscalationGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllEscGroups.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spTiersandother.ResumeLayout(False)
        Me.SidePanel2.ResumeLayout(False)
        Me.spTiers.ResumeLayout(False)
        CType(Me.clbMemberGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemberGroupBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chlAllmemberGroups.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NotifyEventBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NotifyGroupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MemberGroupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ZoneBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents spNotsandNotgroups As DevExpress.XtraEditors.SidePanel
    Friend WithEvents clbNotiifyEvent As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents spNotGroups As DevExpress.XtraEditors.SidePanel
    Friend WithEvents clbNotGroups As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkNG As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents spNots As DevExpress.XtraEditors.SidePanel
    Friend WithEvents spZonesandDayofweek As DevExpress.XtraEditors.SidePanel
    Friend WithEvents spDaysofWeek As DevExpress.XtraEditors.SidePanel
    Friend WithEvents spzones As DevExpress.XtraEditors.SidePanel
    Friend WithEvents clbZones As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkAllZones As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents spEscGroupsandLevels As DevExpress.XtraEditors.SidePanel
    Friend WithEvents spEscGroups As DevExpress.XtraEditors.SidePanel
    Friend WithEvents clbEscGroups As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkAllEscGroups As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents EscalationGroupBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DayofWeekEHBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents sipDaysOfWeek As DevExpress.XtraEditors.SidePanel
    Friend WithEvents chkAllDaysOfWeek As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents clbDaysOfWeek As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents spTiersandother As DevExpress.XtraEditors.SidePanel
    Friend WithEvents SidePanel2 As DevExpress.XtraEditors.SidePanel
    Friend WithEvents spTiers As DevExpress.XtraEditors.SidePanel
    Friend WithEvents clbMemberGroups As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chlAllmemberGroups As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents spescLevels As DevExpress.XtraEditors.SidePanel
    Friend WithEvents clbEscalationLevels As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkAllEscLevels As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents IntHolderBindingSource As System.Windows.Forms.BindingSource

End Class
