<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptCancelledCalls
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the XtraReport Designer
    'It can be modified using the XtraReport Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim SimpleDiagram1 As DevExpress.XtraCharts.SimpleDiagram = New DevExpress.XtraCharts.SimpleDiagram()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PieSeriesLabel1 As DevExpress.XtraCharts.PieSeriesLabel = New DevExpress.XtraCharts.PieSeriesLabel()
        Dim PiePointOptions1 As DevExpress.XtraCharts.PiePointOptions = New DevExpress.XtraCharts.PiePointOptions()
        Dim PiePointOptions2 As DevExpress.XtraCharts.PiePointOptions = New DevExpress.XtraCharts.PiePointOptions()
        Dim PieSeriesView1 As DevExpress.XtraCharts.PieSeriesView = New DevExpress.XtraCharts.PieSeriesView()
        Dim PieSeriesLabel2 As DevExpress.XtraCharts.PieSeriesLabel = New DevExpress.XtraCharts.PieSeriesLabel()
        Dim PiePointOptions3 As DevExpress.XtraCharts.PiePointOptions = New DevExpress.XtraCharts.PiePointOptions()
        Dim PieSeriesView2 As DevExpress.XtraCharts.PieSeriesView = New DevExpress.XtraCharts.PieSeriesView()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrlEvent = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrlCustomer = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrldefinition = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrlTime = New DevExpress.XtraReports.UI.XRLabel()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.xrZones = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrChart1 = New DevExpress.XtraReports.UI.XRChart()
        Me.xrEvents = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrDateTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrReportTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.FormattingRule1 = New DevExpress.XtraReports.UI.FormattingRule()
        Me.MessageDataDirectBindingSource = New System.Windows.Forms.BindingSource()
        Me.CancelledCallsBindingSource = New System.Windows.Forms.BindingSource()
        CType(Me.XrChart1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(SimpleDiagram1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Series1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(PieSeriesLabel1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(PieSeriesView1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(PieSeriesLabel2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(PieSeriesView2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.MessageDataDirectBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CancelledCallsBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel4, Me.xrlEvent, Me.xrlCustomer, Me.xrldefinition, Me.xrlTime})
        Me.Detail.HeightF = 25!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel4
        '
        Me.XrLabel4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "AttendantString")})
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(318.3542!, 0.0!)
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(155.125!, 23.0!)
        Me.XrLabel4.Text = "XrLabel4"
        '
        'xrlEvent
        '
        Me.xrlEvent.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Notification_TypeString")})
        Me.xrlEvent.LocationFloat = New DevExpress.Utils.PointFloat(147.5209!, 0.0!)
        Me.xrlEvent.Name = "xrlEvent"
        Me.xrlEvent.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.xrlEvent.SizeF = New System.Drawing.SizeF(160.4166!, 23.0!)
        Me.xrlEvent.Text = "xrlEvent"
        '
        'xrlCustomer
        '
        Me.xrlCustomer.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CustomerTimeMinutesString")})
        Me.xrlCustomer.LocationFloat = New DevExpress.Utils.PointFloat(473.4792!, 0.0!)
        Me.xrlCustomer.Name = "xrlCustomer"
        Me.xrlCustomer.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.xrlCustomer.SizeF = New System.Drawing.SizeF(124.5833!, 23.0!)
        Me.xrlCustomer.Text = "xrlCustomer"
        '
        'xrldefinition
        '
        Me.xrldefinition.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Definition")})
        Me.xrldefinition.LocationFloat = New DevExpress.Utils.PointFloat(607.4375!, 0.0!)
        Me.xrldefinition.Name = "xrldefinition"
        Me.xrldefinition.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.xrldefinition.SizeF = New System.Drawing.SizeF(185.5624!, 23.0!)
        Me.xrldefinition.Text = "xrldefinition"
        '
        'xrlTime
        '
        Me.xrlTime.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Time_Received", "{0:dd/MM/yyyy HH:mm:ss}")})
        Me.xrlTime.Font = New DevExpress.Drawing.DXFont("Tahoma", 9.75!, CType((DevExpress.Drawing.DXFontStyle.Regular),DevExpress.Drawing.DXFontStyle), DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0,Byte))})
        Me.xrlTime.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.xrlTime.Name = "xrlTime"
        Me.xrlTime.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.xrlTime.SizeF = New System.Drawing.SizeF(147.5209!, 23.0!)
        Me.xrlTime.StylePriority.UseFont = false
        Me.xrlTime.Text = "xrlTime"
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 24.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 30.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrZones, Me.XrChart1, Me.xrEvents, Me.xrDateTitle, Me.xrReportTitle})
        Me.ReportHeader.HeightF = 333.3333!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrZones
        '
        Me.xrZones.Font = New DevExpress.Drawing.DXFont("Microsoft Sans Serif", 11.0!, CType((DevExpress.Drawing.DXFontStyle.Regular),DevExpress.Drawing.DXFontStyle), DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0,Byte))})
        Me.xrZones.LocationFloat = New DevExpress.Utils.PointFloat(6.999874!, 82.125!)
        Me.xrZones.Name = "xrZones"
        Me.xrZones.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.xrZones.SizeF = New System.Drawing.SizeF(786.0001!, 24.25!)
        Me.xrZones.StylePriority.UseFont = false
        Me.xrZones.StylePriority.UseTextAlignment = false
        Me.xrZones.Text = "zones"
        Me.xrZones.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrChart1
        '
        Me.XrChart1.BorderColor = System.Drawing.Color.Black
        Me.XrChart1.Borders = CType(DevExpress.XtraPrinting.BorderSide.None,DevExpress.XtraPrinting.BorderSide)
        Me.XrChart1.DataSource = Me.CancelledCallsBindingSource
        SimpleDiagram1.EqualPieSize = false
        Me.XrChart1.Diagram = SimpleDiagram1
        Me.XrChart1.LocationFloat = New DevExpress.Utils.PointFloat(189.0624!, 117.0834!)
        Me.XrChart1.Name = "XrChart1"
        Series1.ArgumentDataMember = "CallGrouping"
        Series1.DataSource = Me.CancelledCallsBindingSource
        PiePointOptions1.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Percent
        PieSeriesLabel1.PointOptions = PiePointOptions1
        Series1.Label = PieSeriesLabel1
        PiePointOptions2.PointView = DevExpress.XtraCharts.PointView.Argument
        PiePointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Percent
        Series1.LegendPointOptions = PiePointOptions2
        Series1.Name = "Series 1"
        Series1.SynchronizePointOptions = false
        Series1.ValueDataMembersSerializable = "CallCount"
        PieSeriesView1.RuntimeExploding = false
        Series1.View = PieSeriesView1
        Me.XrChart1.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1}
        PiePointOptions3.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.General
        PieSeriesLabel2.PointOptions = PiePointOptions3
        Me.XrChart1.SeriesTemplate.Label = PieSeriesLabel2
        PieSeriesView2.RuntimeExploding = false
        Me.XrChart1.SeriesTemplate.View = PieSeriesView2
        Me.XrChart1.SizeF = New System.Drawing.SizeF(421.875!, 202.0833!)
        '
        'xrEvents
        '
        Me.xrEvents.Font = New DevExpress.Drawing.DXFont("Microsoft Sans Serif", 11.0!, CType((DevExpress.Drawing.DXFontStyle.Regular),DevExpress.Drawing.DXFontStyle), DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0,Byte))})
        Me.xrEvents.LocationFloat = New DevExpress.Utils.PointFloat(6.999747!, 54.75!)
        Me.xrEvents.Name = "xrEvents"
        Me.xrEvents.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.xrEvents.SizeF = New System.Drawing.SizeF(786.0001!, 24.25!)
        Me.xrEvents.StylePriority.UseFont = false
        Me.xrEvents.StylePriority.UseTextAlignment = false
        Me.xrEvents.Text = "events"
        Me.xrEvents.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrDateTitle
        '
        Me.xrDateTitle.Font = New DevExpress.Drawing.DXFont("Microsoft Sans Serif", 12.0!, CType((DevExpress.Drawing.DXFontStyle.Bold),DevExpress.Drawing.DXFontStyle), DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0,Byte))})
        Me.xrDateTitle.LocationFloat = New DevExpress.Utils.PointFloat(6.999874!, 27.375!)
        Me.xrDateTitle.Name = "xrDateTitle"
        Me.xrDateTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.xrDateTitle.SizeF = New System.Drawing.SizeF(786.0!, 24.25!)
        Me.xrDateTitle.StylePriority.UseFont = false
        Me.xrDateTitle.StylePriority.UseTextAlignment = false
        Me.xrDateTitle.Text = "From dd to yy"
        Me.xrDateTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrReportTitle
        '
        Me.xrReportTitle.Font = New DevExpress.Drawing.DXFont("Tahoma", 14.25!, CType((DevExpress.Drawing.DXFontStyle.Regular),DevExpress.Drawing.DXFontStyle), DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0,Byte))})
        Me.xrReportTitle.LocationFloat = New DevExpress.Utils.PointFloat(56.14573!, 0.0!)
        Me.xrReportTitle.Name = "xrReportTitle"
        Me.xrReportTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.xrReportTitle.SizeF = New System.Drawing.SizeF(682.7916!, 27.375!)
        Me.xrReportTitle.StylePriority.UseFont = false
        Me.xrReportTitle.StylePriority.UseTextAlignment = false
        Me.xrReportTitle.Text = "Cancelled Calls"
        Me.xrReportTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel1, Me.XrLabel8, Me.XrLabel6, Me.XrLabel3, Me.XrLabel2})
        Me.PageHeader.Font = New DevExpress.Drawing.DXFont("Tahoma", 11.25!, CType((DevExpress.Drawing.DXFontStyle.Regular),DevExpress.Drawing.DXFontStyle), DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0,Byte))})
        Me.PageHeader.HeightF = 34.375!
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.StylePriority.UseFont = false
        '
        'XrLabel1
        '
        Me.XrLabel1.Borders = CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel1.BorderWidth = 2.0!
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(318.3542!, 0.0!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(108.9583!, 24.375!)
        Me.XrLabel1.StylePriority.UseBorders = false
        Me.XrLabel1.StylePriority.UseBorderWidth = false
        Me.XrLabel1.Text = "Attendant"
        '
        'XrLabel8
        '
        Me.XrLabel8.Borders = CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel8.BorderWidth = 2.0!
        Me.XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(147.5209!, 0.0!)
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel8.SizeF = New System.Drawing.SizeF(88.125!, 24.375!)
        Me.XrLabel8.StylePriority.UseBorders = false
        Me.XrLabel8.StylePriority.UseBorderWidth = false
        Me.XrLabel8.Text = "Event Type"
        '
        'XrLabel6
        '
        Me.XrLabel6.Borders = CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel6.BorderWidth = 2.0!
        Me.XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(473.4792!, 0.0!)
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel6.SizeF = New System.Drawing.SizeF(124.5833!, 24.375!)
        Me.XrLabel6.StylePriority.UseBorders = false
        Me.XrLabel6.StylePriority.UseBorderWidth = false
        Me.XrLabel6.Text = "Completion Time"
        '
        'XrLabel3
        '
        Me.XrLabel3.Borders = CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel3.BorderWidth = 2.0!
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(607.4375!, 0.0!)
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(72.5!, 24.375!)
        Me.XrLabel3.StylePriority.UseBorders = false
        Me.XrLabel3.StylePriority.UseBorderWidth = false
        Me.XrLabel3.Text = "Definition"
        '
        'XrLabel2
        '
        Me.XrLabel2.Borders = CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel2.BorderWidth = 2.0!
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(111.0417!, 24.375!)
        Me.XrLabel2.StylePriority.UseBorders = false
        Me.XrLabel2.StylePriority.UseBorderWidth = false
        Me.XrLabel2.Text = "Time Received"
        '
        'FormattingRule1
        '
        Me.FormattingRule1.DataMember = Nothing
        Me.FormattingRule1.Name = "FormattingRule1"
        '
        'MessageDataDirectBindingSource
        '
        Me.MessageDataDirectBindingSource.DataSource = GetType(DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)
        '
        'CancelledCallsBindingSource
        '
        Me.CancelledCallsBindingSource.DataSource = GetType(WelneRia.DataSourceObjects.CancelledCall)
        '
        'RptCancelledCalls
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportHeader, Me.PageHeader})
        Me.DataSource = Me.MessageDataDirectBindingSource
        Me.Font = New DevExpress.Drawing.DXFont("Tahoma", 9.75!, CType((DevExpress.Drawing.DXFontStyle.Regular),DevExpress.Drawing.DXFontStyle), DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0,Byte))})
        Me.FormattingRuleSheet.AddRange(New DevExpress.XtraReports.UI.FormattingRule() {Me.FormattingRule1})
        Me.Margins = New DevExpress.Drawing.DXMargins(19!, 15!, 24!, 30!)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.SnapGridSize = 6.5!
        Me.SnapToGrid = false
        Me.Version = "13.1"
        CType(SimpleDiagram1,System.ComponentModel.ISupportInitialize).EndInit
        CType(PieSeriesLabel1,System.ComponentModel.ISupportInitialize).EndInit
        CType(PieSeriesView1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Series1,System.ComponentModel.ISupportInitialize).EndInit
        CType(PieSeriesLabel2,System.ComponentModel.ISupportInitialize).EndInit
        CType(PieSeriesView2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.XrChart1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.MessageDataDirectBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CancelledCallsBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit

End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents MessageDataDirectBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents xrReportTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrlTime As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents FormattingRule1 As DevExpress.XtraReports.UI.FormattingRule
    Friend WithEvents xrDateTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrldefinition As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrlCustomer As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrlEvent As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrEvents As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CancelledCallsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents XrChart1 As DevExpress.XtraReports.UI.XRChart
    Friend WithEvents xrZones As DevExpress.XtraReports.UI.XRLabel
End Class
