<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRegistration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SiteNameLabel As System.Windows.Forms.Label
        Dim RegistrationKeyLabel As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Me.lbregegister = New System.Windows.Forms.Label()
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.numberofmonthsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RegkeyResult_resultValuesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GraceperiodTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.IsForeverCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.DateStartDateEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DatStartStrTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ItemForDateStart = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemFornumberofmonths = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForGraceperiod = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIsForever = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForDatStartStr = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SiteNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SiteInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl2 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.DaysToExpiryTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ResultandBuffBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ExpiryDateStrTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SErrorTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ResultStringTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForDaysToExpiry = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForExpiryDateStr = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSError = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForResultString = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RegistrationKeyTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barReregister = New DevExpress.XtraBars.BarButtonItem()
        Me.barexit = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.tbReregister = New DevExpress.XtraEditors.TextEdit()
        Me.lbVersion = New System.Windows.Forms.Label()
        SiteNameLabel = New System.Windows.Forms.Label()
        RegistrationKeyLabel = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.numberofmonthsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegkeyResult_resultValuesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GraceperiodTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsForeverCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateStartDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatStartStrTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDateStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemFornumberofmonths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForGraceperiod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIsForever, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDatStartStr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SiteNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SiteInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl2.SuspendLayout()
        CType(Me.DaysToExpiryTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultandBuffBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExpiryDateStrTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SErrorTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForDaysToExpiry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForExpiryDateStr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForResultString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegistrationKeyTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbReregister.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SiteNameLabel
        '
        SiteNameLabel.AutoSize = True
        SiteNameLabel.BackColor = System.Drawing.Color.Transparent
        SiteNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SiteNameLabel.Location = New System.Drawing.Point(50, 173)
        SiteNameLabel.Name = "SiteNameLabel"
        SiteNameLabel.Size = New System.Drawing.Size(97, 20)
        SiteNameLabel.TabIndex = 1
        SiteNameLabel.Text = "Site Name:"
        '
        'RegistrationKeyLabel
        '
        RegistrationKeyLabel.AutoSize = True
        RegistrationKeyLabel.BackColor = System.Drawing.Color.Transparent
        RegistrationKeyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RegistrationKeyLabel.Location = New System.Drawing.Point(51, 223)
        RegistrationKeyLabel.Name = "RegistrationKeyLabel"
        RegistrationKeyLabel.Size = New System.Drawing.Size(146, 20)
        RegistrationKeyLabel.TabIndex = 4
        RegistrationKeyLabel.Text = "Registration Key:"
        '
        'lbregegister
        '
        Me.lbregegister.AutoSize = True
        Me.lbregegister.BackColor = System.Drawing.Color.Transparent
        Me.lbregegister.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbregegister.Location = New System.Drawing.Point(51, 487)
        Me.lbregegister.Name = "lbregegister"
        Me.lbregegister.Size = New System.Drawing.Size(185, 20)
        Me.lbregegister.TabIndex = 10
        Me.lbregegister.Text = "New Registration Key:"
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl1.Controls.Add(Me.numberofmonthsTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.GraceperiodTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.IsForeverCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DateStartDateEdit)
        Me.DataLayoutControl1.Controls.Add(Me.DatStartStrTextEdit)
        Me.DataLayoutControl1.DataSource = Me.RegkeyResult_resultValuesBindingSource
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDateStart})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(45, 261)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Padding = New System.Windows.Forms.Padding(10)
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(341, 194)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'numberofmonthsTextEdit
        '
        Me.numberofmonthsTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegkeyResult_resultValuesBindingSource, "numberofmonths", True))
        Me.numberofmonthsTextEdit.Location = New System.Drawing.Point(163, 60)
        Me.numberofmonthsTextEdit.Name = "numberofmonthsTextEdit"
        Me.numberofmonthsTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.numberofmonthsTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.numberofmonthsTextEdit.Properties.Mask.EditMask = "N0"
        Me.numberofmonthsTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.numberofmonthsTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.numberofmonthsTextEdit.Properties.ReadOnly = True
        Me.numberofmonthsTextEdit.Size = New System.Drawing.Size(158, 20)
        Me.numberofmonthsTextEdit.StyleController = Me.DataLayoutControl1
        Me.numberofmonthsTextEdit.TabIndex = 4
        '
        'RegkeyResult_resultValuesBindingSource
        '
        Me.RegkeyResult_resultValuesBindingSource.DataSource = GetType(NMLogic.WelleRex.RegkeyResult.resultValues)
        '
        'GraceperiodTextEdit
        '
        Me.GraceperiodTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegkeyResult_resultValuesBindingSource, "Graceperiod", True))
        Me.GraceperiodTextEdit.Location = New System.Drawing.Point(163, 100)
        Me.GraceperiodTextEdit.Name = "GraceperiodTextEdit"
        Me.GraceperiodTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.GraceperiodTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.GraceperiodTextEdit.Properties.Mask.EditMask = "N0"
        Me.GraceperiodTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.GraceperiodTextEdit.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.GraceperiodTextEdit.Properties.ReadOnly = True
        Me.GraceperiodTextEdit.Size = New System.Drawing.Size(158, 20)
        Me.GraceperiodTextEdit.StyleController = Me.DataLayoutControl1
        Me.GraceperiodTextEdit.TabIndex = 5
        '
        'IsForeverCheckEdit
        '
        Me.IsForeverCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegkeyResult_resultValuesBindingSource, "IsForever", True))
        Me.IsForeverCheckEdit.Location = New System.Drawing.Point(163, 140)
        Me.IsForeverCheckEdit.Name = "IsForeverCheckEdit"
        Me.IsForeverCheckEdit.Properties.Caption = ""
        Me.IsForeverCheckEdit.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.IsForeverCheckEdit.Properties.ReadOnly = True
        Me.IsForeverCheckEdit.Size = New System.Drawing.Size(158, 19)
        Me.IsForeverCheckEdit.StyleController = Me.DataLayoutControl1
        Me.IsForeverCheckEdit.TabIndex = 7
        '
        'DateStartDateEdit
        '
        Me.DateStartDateEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegkeyResult_resultValuesBindingSource, "DateStart", True))
        Me.DateStartDateEdit.Location = New System.Drawing.Point(163, 20)
        Me.DateStartDateEdit.Name = "DateStartDateEdit"
        Me.DateStartDateEdit.Properties.DisplayFormat.FormatString = "d"
        Me.DateStartDateEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateStartDateEdit.Properties.EditFormat.FormatString = "d"
        Me.DateStartDateEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateStartDateEdit.Properties.Mask.EditMask = "d"
        Me.DateStartDateEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime
        Me.DateStartDateEdit.Properties.ReadOnly = True
        Me.DateStartDateEdit.Size = New System.Drawing.Size(158, 20)
        Me.DateStartDateEdit.StyleController = Me.DataLayoutControl1
        Me.DateStartDateEdit.TabIndex = 6
        '
        'DatStartStrTextEdit
        '
        Me.DatStartStrTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.RegkeyResult_resultValuesBindingSource, "DatStartStr", True))
        Me.DatStartStrTextEdit.Location = New System.Drawing.Point(163, 20)
        Me.DatStartStrTextEdit.Name = "DatStartStrTextEdit"
        Me.DatStartStrTextEdit.Properties.ReadOnly = True
        Me.DatStartStrTextEdit.Size = New System.Drawing.Size(158, 20)
        Me.DatStartStrTextEdit.StyleController = Me.DataLayoutControl1
        Me.DatStartStrTextEdit.TabIndex = 8
        '
        'ItemForDateStart
        '
        Me.ItemForDateStart.Control = Me.DateStartDateEdit
        Me.ItemForDateStart.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDateStart.Name = "ItemForDateStart"
        Me.ItemForDateStart.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDateStart.Size = New System.Drawing.Size(321, 40)
        Me.ItemForDateStart.Text = "Registration Starting Date"
        Me.ItemForDateStart.TextSize = New System.Drawing.Size(140, 13)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(341, 194)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemFornumberofmonths, Me.ItemForGraceperiod, Me.ItemForIsForever, Me.ItemForDatStartStr})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(321, 174)
        '
        'ItemFornumberofmonths
        '
        Me.ItemFornumberofmonths.Control = Me.numberofmonthsTextEdit
        Me.ItemFornumberofmonths.Location = New System.Drawing.Point(0, 40)
        Me.ItemFornumberofmonths.Name = "ItemFornumberofmonths"
        Me.ItemFornumberofmonths.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemFornumberofmonths.Size = New System.Drawing.Size(321, 40)
        Me.ItemFornumberofmonths.Text = "Registration Period in Months"
        Me.ItemFornumberofmonths.TextSize = New System.Drawing.Size(140, 13)
        '
        'ItemForGraceperiod
        '
        Me.ItemForGraceperiod.Control = Me.GraceperiodTextEdit
        Me.ItemForGraceperiod.CustomizationFormText = "Grace Period in Days"
        Me.ItemForGraceperiod.Location = New System.Drawing.Point(0, 80)
        Me.ItemForGraceperiod.Name = "ItemForGraceperiod"
        Me.ItemForGraceperiod.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForGraceperiod.Size = New System.Drawing.Size(321, 40)
        Me.ItemForGraceperiod.Text = "Grace Period in Days"
        Me.ItemForGraceperiod.TextSize = New System.Drawing.Size(140, 13)
        '
        'ItemForIsForever
        '
        Me.ItemForIsForever.Control = Me.IsForeverCheckEdit
        Me.ItemForIsForever.Location = New System.Drawing.Point(0, 120)
        Me.ItemForIsForever.Name = "ItemForIsForever"
        Me.ItemForIsForever.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForIsForever.Size = New System.Drawing.Size(321, 54)
        Me.ItemForIsForever.Text = "Forever"
        Me.ItemForIsForever.TextSize = New System.Drawing.Size(140, 13)
        '
        'ItemForDatStartStr
        '
        Me.ItemForDatStartStr.Control = Me.DatStartStrTextEdit
        Me.ItemForDatStartStr.Location = New System.Drawing.Point(0, 0)
        Me.ItemForDatStartStr.Name = "ItemForDatStartStr"
        Me.ItemForDatStartStr.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDatStartStr.Size = New System.Drawing.Size(321, 40)
        Me.ItemForDatStartStr.Text = "Registration Starting Date"
        Me.ItemForDatStartStr.TextSize = New System.Drawing.Size(140, 13)
        '
        'SiteNameTextEdit
        '
        Me.SiteNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.SiteInfoBindingSource, "SiteName", True))
        Me.SiteNameTextEdit.Location = New System.Drawing.Point(242, 170)
        Me.SiteNameTextEdit.Name = "SiteNameTextEdit"
        Me.SiteNameTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SiteNameTextEdit.Properties.Appearance.Options.UseFont = True
        Me.SiteNameTextEdit.Properties.ReadOnly = True
        Me.SiteNameTextEdit.Size = New System.Drawing.Size(478, 26)
        Me.SiteNameTextEdit.TabIndex = 2
        '
        'SiteInfoBindingSource
        '
        Me.SiteInfoBindingSource.DataSource = GetType(DAL.OBJ.SiteInfo)
        '
        'DataLayoutControl2
        '
        Me.DataLayoutControl2.BackColor = System.Drawing.Color.Transparent
        Me.DataLayoutControl2.Controls.Add(Me.DaysToExpiryTextEdit)
        Me.DataLayoutControl2.Controls.Add(Me.ExpiryDateStrTextEdit)
        Me.DataLayoutControl2.Controls.Add(Me.SErrorTextEdit)
        Me.DataLayoutControl2.Controls.Add(Me.ResultStringTextEdit)
        Me.DataLayoutControl2.DataSource = Me.ResultandBuffBindingSource
        Me.DataLayoutControl2.Location = New System.Drawing.Point(399, 258)
        Me.DataLayoutControl2.Name = "DataLayoutControl2"
        Me.DataLayoutControl2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl2.Root = Me.LayoutControlGroup3
        Me.DataLayoutControl2.Size = New System.Drawing.Size(341, 197)
        Me.DataLayoutControl2.TabIndex = 3
        Me.DataLayoutControl2.Text = "DataLayoutControl2"
        '
        'DaysToExpiryTextEdit
        '
        Me.DaysToExpiryTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ResultandBuffBindingSource, "DaysToExpiry", True))
        Me.DaysToExpiryTextEdit.Location = New System.Drawing.Point(95, 56)
        Me.DaysToExpiryTextEdit.Name = "DaysToExpiryTextEdit"
        Me.DaysToExpiryTextEdit.Properties.ReadOnly = True
        Me.DaysToExpiryTextEdit.Size = New System.Drawing.Size(226, 20)
        Me.DaysToExpiryTextEdit.StyleController = Me.DataLayoutControl2
        Me.DaysToExpiryTextEdit.TabIndex = 5
        '
        'ResultandBuffBindingSource
        '
        Me.ResultandBuffBindingSource.DataSource = GetType(NMLogic.WelleRex.TecCreate.ResultandBuff)
        '
        'ExpiryDateStrTextEdit
        '
        Me.ExpiryDateStrTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ResultandBuffBindingSource, "ExpiryDateStr", True))
        Me.ExpiryDateStrTextEdit.Location = New System.Drawing.Point(95, 96)
        Me.ExpiryDateStrTextEdit.Name = "ExpiryDateStrTextEdit"
        Me.ExpiryDateStrTextEdit.Properties.ReadOnly = True
        Me.ExpiryDateStrTextEdit.Size = New System.Drawing.Size(226, 20)
        Me.ExpiryDateStrTextEdit.StyleController = Me.DataLayoutControl2
        Me.ExpiryDateStrTextEdit.TabIndex = 6
        '
        'SErrorTextEdit
        '
        Me.SErrorTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ResultandBuffBindingSource, "SError", True))
        Me.SErrorTextEdit.Location = New System.Drawing.Point(95, 136)
        Me.SErrorTextEdit.Name = "SErrorTextEdit"
        Me.SErrorTextEdit.Properties.ReadOnly = True
        Me.SErrorTextEdit.Size = New System.Drawing.Size(226, 20)
        Me.SErrorTextEdit.StyleController = Me.DataLayoutControl2
        Me.SErrorTextEdit.TabIndex = 7
        '
        'ResultStringTextEdit
        '
        Me.ResultStringTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ResultandBuffBindingSource, "ResultString", True))
        Me.ResultStringTextEdit.Location = New System.Drawing.Point(93, 18)
        Me.ResultStringTextEdit.Name = "ResultStringTextEdit"
        Me.ResultStringTextEdit.Properties.ReadOnly = True
        Me.ResultStringTextEdit.Size = New System.Drawing.Size(230, 20)
        Me.ResultStringTextEdit.StyleController = Me.DataLayoutControl2
        Me.ResultStringTextEdit.TabIndex = 8
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup4})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(341, 197)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.AllowDrawBackground = False
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForDaysToExpiry, Me.ItemForExpiryDateStr, Me.ItemForSError, Me.ItemForResultString})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(321, 177)
        '
        'ItemForDaysToExpiry
        '
        Me.ItemForDaysToExpiry.Control = Me.DaysToExpiryTextEdit
        Me.ItemForDaysToExpiry.Location = New System.Drawing.Point(0, 36)
        Me.ItemForDaysToExpiry.Name = "ItemForDaysToExpiry"
        Me.ItemForDaysToExpiry.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForDaysToExpiry.Size = New System.Drawing.Size(321, 40)
        Me.ItemForDaysToExpiry.Text = "Days To Expiry"
        Me.ItemForDaysToExpiry.TextSize = New System.Drawing.Size(72, 13)
        '
        'ItemForExpiryDateStr
        '
        Me.ItemForExpiryDateStr.Control = Me.ExpiryDateStrTextEdit
        Me.ItemForExpiryDateStr.Location = New System.Drawing.Point(0, 76)
        Me.ItemForExpiryDateStr.Name = "ItemForExpiryDateStr"
        Me.ItemForExpiryDateStr.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForExpiryDateStr.Size = New System.Drawing.Size(321, 40)
        Me.ItemForExpiryDateStr.Text = "Expiry Date"
        Me.ItemForExpiryDateStr.TextSize = New System.Drawing.Size(72, 13)
        '
        'ItemForSError
        '
        Me.ItemForSError.Control = Me.SErrorTextEdit
        Me.ItemForSError.Location = New System.Drawing.Point(0, 116)
        Me.ItemForSError.Name = "ItemForSError"
        Me.ItemForSError.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 10, 10)
        Me.ItemForSError.Size = New System.Drawing.Size(321, 61)
        Me.ItemForSError.Text = "Error"
        Me.ItemForSError.TextSize = New System.Drawing.Size(72, 13)
        '
        'ItemForResultString
        '
        Me.ItemForResultString.Control = Me.ResultStringTextEdit
        Me.ItemForResultString.Location = New System.Drawing.Point(0, 0)
        Me.ItemForResultString.Name = "ItemForResultString"
        Me.ItemForResultString.Padding = New DevExpress.XtraLayout.Utils.Padding(8, 8, 8, 8)
        Me.ItemForResultString.Size = New System.Drawing.Size(321, 36)
        Me.ItemForResultString.Text = "Status"
        Me.ItemForResultString.TextSize = New System.Drawing.Size(72, 13)
        '
        'RegistrationKeyTextEdit
        '
        Me.RegistrationKeyTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.ResultandBuffBindingSource, "RegistrationKey", True))
        Me.RegistrationKeyTextEdit.Location = New System.Drawing.Point(242, 220)
        Me.RegistrationKeyTextEdit.Name = "RegistrationKeyTextEdit"
        Me.RegistrationKeyTextEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationKeyTextEdit.Properties.Appearance.Options.UseFont = True
        Me.RegistrationKeyTextEdit.Properties.ReadOnly = True
        Me.RegistrationKeyTextEdit.Size = New System.Drawing.Size(480, 26)
        Me.RegistrationKeyTextEdit.TabIndex = 5
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barReregister, Me.barexit})
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barReregister, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barexit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools"
        '
        'barReregister
        '
        Me.barReregister.Caption = "Re Register"
        Me.barReregister.Id = 0
        Me.barReregister.ImageOptions.Image = My.Resources.Resources.Budget_Edit
        Me.barReregister.Name = "barReregister"
        '
        'barexit
        '
        Me.barexit.Caption = "Exit"
        Me.barexit.Id = 1
        Me.barexit.ImageOptions.Image = My.Resources.Resources._Exit
        Me.barexit.Name = "barexit"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(836, 47)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 555)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(836, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 47)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 508)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(836, 47)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 508)
        '
        'tbReregister
        '
        Me.tbReregister.Location = New System.Drawing.Point(242, 484)
        Me.tbReregister.Name = "tbReregister"
        Me.tbReregister.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbReregister.Properties.Appearance.Options.UseFont = True
        Me.tbReregister.Size = New System.Drawing.Size(478, 26)
        Me.tbReregister.TabIndex = 11
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.Location = New System.Drawing.Point(51, 101)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(75, 20)
        Label1.TabIndex = 16
        Label1.Text = "Version:"
        '
        'lbVersion
        '
        Me.lbVersion.AutoSize = True
        Me.lbVersion.BackColor = System.Drawing.Color.Transparent
        Me.lbVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVersion.Location = New System.Drawing.Point(238, 101)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(69, 20)
        Me.lbVersion.TabIndex = 17
        Me.lbVersion.Text = "1.00.00"
        '
        'frmRegistration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.aaShadedBackground
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(836, 555)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.lbregegister)
        Me.Controls.Add(Me.tbReregister)
        Me.Controls.Add(RegistrationKeyLabel)
        Me.Controls.Add(Me.RegistrationKeyTextEdit)
        Me.Controls.Add(Me.DataLayoutControl2)
        Me.Controls.Add(SiteNameLabel)
        Me.Controls.Add(Me.SiteNameTextEdit)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Registration"
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.numberofmonthsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegkeyResult_resultValuesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GraceperiodTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsForeverCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateStartDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatStartStrTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDateStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemFornumberofmonths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForGraceperiod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIsForever, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDatStartStr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SiteNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SiteInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl2.ResumeLayout(False)
        CType(Me.DaysToExpiryTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultandBuffBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExpiryDateStrTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SErrorTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultStringTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForDaysToExpiry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForExpiryDateStr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForResultString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegistrationKeyTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbReregister.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RegkeyResult_resultValuesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SiteInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents numberofmonthsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GraceperiodTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents IsForeverCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemFornumberofmonths As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForGraceperiod As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDateStart As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIsForever As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SiteNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ResultandBuffBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DataLayoutControl2 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents DaysToExpiryTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ExpiryDateStrTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForDaysToExpiry As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForExpiryDateStr As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SErrorTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForSError As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ResultStringTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForResultString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RegistrationKeyTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DateStartDateEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DatStartStrTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ItemForDatStartStr As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barReregister As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents tbReregister As DevExpress.XtraEditors.TextEdit
    Friend WithEvents barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lbregegister As System.Windows.Forms.Label
    Friend WithEvents lbVersion As Label
End Class
