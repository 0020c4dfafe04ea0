<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateControl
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
        Me.StartEndTimesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.StartDateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.EndDateDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.EndTimeTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.StartTimeTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForStartDate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForStartTime = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEndDate = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForEndTime = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.StartEndTimesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.StartDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StartEndTimesBindingSource
        '
        Me.StartEndTimesBindingSource.DataSource = GetType(DevReports.DevStartEndDates)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.Controls.Add(Me.StartDateDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EndDateDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.EndTimeTimeEdit)
        Me.DataLayoutControl1.Controls.Add(Me.StartTimeTimeEdit)
        Me.DataLayoutControl1.DataSource = Me.StartEndTimesBindingSource
        Me.DataLayoutControl1.Location = New System.Drawing.Point(3, 3)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(304, 189)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'StartDateDateEdit
        '
        Me.StartDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportStartProp, True))
        Me.StartDateDateEdit.EditValue = Nothing
        Me.StartDateDateEdit.Location = New System.Drawing.Point(73, 20)
        Me.StartDateDateEdit.Name = "StartDateDateEdit"
        Me.StartDateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateDateEdit.Size = New System.Drawing.Size(211, 20)
        Me.StartDateDateEdit.StyleController = Me.DataLayoutControl1
        Me.StartDateDateEdit.TabIndex = 4
        '
        'EndDateDateEdit
        '
        Me.EndDateDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportEndProp, True))
        Me.EndDateDateEdit.EditValue = Nothing
        Me.EndDateDateEdit.Location = New System.Drawing.Point(73, 100)
        Me.EndDateDateEdit.Name = "EndDateDateEdit"
        Me.EndDateDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndDateDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndDateDateEdit.Size = New System.Drawing.Size(211, 20)
        Me.EndDateDateEdit.StyleController = Me.DataLayoutControl1
        Me.EndDateDateEdit.TabIndex = 6
        '
        'EndTimeTimeEdit
        '
        Me.EndTimeTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportEndProp, True))
        Me.EndTimeTimeEdit.EditValue = Nothing
        Me.EndTimeTimeEdit.Location = New System.Drawing.Point(73, 140)
        Me.EndTimeTimeEdit.Name = "EndTimeTimeEdit"
        Me.EndTimeTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndTimeTimeEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.EndTimeTimeEdit.Size = New System.Drawing.Size(211, 20)
        Me.EndTimeTimeEdit.StyleController = Me.DataLayoutControl1
        Me.EndTimeTimeEdit.TabIndex = 7
        '
        'StartTimeTimeEdit
        '
        Me.StartTimeTimeEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.StartEndTimesBindingSource, DevReports.DevStartEndDates.ReportStartProp, True))
        Me.StartTimeTimeEdit.EditValue = Nothing
        Me.StartTimeTimeEdit.Location = New System.Drawing.Point(73, 60)
        Me.StartTimeTimeEdit.Name = "StartTimeTimeEdit"
        Me.StartTimeTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartTimeTimeEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.StartTimeTimeEdit.Size = New System.Drawing.Size(211, 20)
        Me.StartTimeTimeEdit.StyleController = Me.DataLayoutControl1
        Me.StartTimeTimeEdit.TabIndex = 5
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(304, 189)
        Me.LayoutControlGroup1.Text = "LayoutControlGroup1"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForStartDate, Me.ItemForStartTime, Me.ItemForEndDate, Me.ItemForEndTime})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(284, 169)
        Me.LayoutControlGroup2.Text = "autoGeneratedGroup0"
        '
        'ItemForStartDate
        '
        Me.ItemForStartDate.Control = Me.StartDateDateEdit
        Me.ItemForStartDate.CustomizationFormText = "Start Date"
        Me.ItemForStartDate.Location = New System.Drawing.Point(0, 0)
        Me.ItemForStartDate.Name = "ItemForStartDate"
        Me.ItemForStartDate.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForStartDate.Size = New System.Drawing.Size(284, 40)
        Me.ItemForStartDate.Text = "Start Date"
        Me.ItemForStartDate.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForStartTime
        '
        Me.ItemForStartTime.Control = Me.StartTimeTimeEdit
        Me.ItemForStartTime.CustomizationFormText = "Start Time"
        Me.ItemForStartTime.Location = New System.Drawing.Point(0, 40)
        Me.ItemForStartTime.Name = "ItemForStartTime"
        Me.ItemForStartTime.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForStartTime.Size = New System.Drawing.Size(284, 40)
        Me.ItemForStartTime.Text = "Start Time"
        Me.ItemForStartTime.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForEndDate
        '
        Me.ItemForEndDate.Control = Me.EndDateDateEdit
        Me.ItemForEndDate.CustomizationFormText = "End Date"
        Me.ItemForEndDate.Location = New System.Drawing.Point(0, 80)
        Me.ItemForEndDate.Name = "ItemForEndDate"
        Me.ItemForEndDate.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForEndDate.Size = New System.Drawing.Size(284, 40)
        Me.ItemForEndDate.Text = "End Date"
        Me.ItemForEndDate.TextSize = New System.Drawing.Size(50, 13)
        '
        'ItemForEndTime
        '
        Me.ItemForEndTime.Control = Me.EndTimeTimeEdit
        Me.ItemForEndTime.CustomizationFormText = "End Time"
        Me.ItemForEndTime.Location = New System.Drawing.Point(0, 120)
        Me.ItemForEndTime.Name = "ItemForEndTime"
        Me.ItemForEndTime.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForEndTime.Size = New System.Drawing.Size(284, 49)
        Me.ItemForEndTime.Text = "End Time"
        Me.ItemForEndTime.TextSize = New System.Drawing.Size(50, 13)
        '
        'DateControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Name = "DateControl"
        Me.Size = New System.Drawing.Size(310, 201)
        CType(Me.StartEndTimesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.StartDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTimeTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StartEndTimesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents StartDateDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents EndDateDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForStartDate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForStartTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEndDate As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForEndTime As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EndTimeTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents StartTimeTimeEdit As DevExpress.XtraEditors.TimeEdit
    Public WithEvents BarPeriodTimes As DevExpress.XtraBars.BarSubItem
    Public WithEvents BarStartDay As DevExpress.XtraBars.BarSubItem
    Public WithEvents BarDateFromTo As DevExpress.XtraBars.BarStaticItem

End Class
