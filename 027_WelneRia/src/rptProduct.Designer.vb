<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptProduct
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'XtraReport overrides dispose to clean up the component list. 
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer 
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SideBySideStackedBarSeriesView1 As DevExpress.XtraCharts.SideBySideStackedBarSeriesView = New DevExpress.XtraCharts.SideBySideStackedBarSeriesView()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.xrTierfilter = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrdaysZonesFilter = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrDates = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrChart2 = New DevExpress.XtraReports.UI.XRChart()
        Me.CallProductBindingSource = New System.Windows.Forms.BindingSource()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        CType(Me.XrChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideStackedBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CallProductBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.HeightF = 0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 3.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 19.62496!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTierfilter, Me.xrdaysZonesFilter, Me.xrDates, Me.XrTitle, Me.XrChart2})
        Me.ReportHeader.HeightF = 526.0417!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrTierfilter
        '
        Me.xrTierfilter.Font = New DevExpress.Drawing.DXFont("Tahoma", 9.75!, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0, Byte))})
        Me.xrTierfilter.LocationFloat = New DevExpress.Utils.PointFloat(0!, 83.95834!)
        Me.xrTierfilter.Name = "xrTierfilter"
        Me.xrTierfilter.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTierfilter.SizeF = New System.Drawing.SizeF(824.0!, 22.91666!)
        Me.xrTierfilter.StylePriority.UseFont = False
        Me.xrTierfilter.StylePriority.UseTextAlignment = False
        Me.xrTierfilter.Text = "TierFilter"
        Me.xrTierfilter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrdaysZonesFilter
        '
        Me.xrdaysZonesFilter.Font = New DevExpress.Drawing.DXFont("Tahoma", 9.75!, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0, Byte))})
        Me.xrdaysZonesFilter.LocationFloat = New DevExpress.Utils.PointFloat(0!, 66.25001!)
        Me.xrdaysZonesFilter.Name = "xrdaysZonesFilter"
        Me.xrdaysZonesFilter.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrdaysZonesFilter.SizeF = New System.Drawing.SizeF(824.0!, 17.70832!)
        Me.xrdaysZonesFilter.StylePriority.UseFont = False
        Me.xrdaysZonesFilter.StylePriority.UseTextAlignment = False
        Me.xrdaysZonesFilter.Text = "ZoneDayFilter"
        Me.xrdaysZonesFilter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrDates
        '
        Me.xrDates.Font = New DevExpress.Drawing.DXFont("Tahoma", 12.0!, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0, Byte))})
        Me.xrDates.LocationFloat = New DevExpress.Utils.PointFloat(0!, 38.12501!)
        Me.xrDates.Name = "xrDates"
        Me.xrDates.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrDates.SizeF = New System.Drawing.SizeF(824.0!, 28.12499!)
        Me.xrDates.StylePriority.UseFont = False
        Me.xrDates.StylePriority.UseTextAlignment = False
        Me.xrDates.Text = "Dates"
        Me.xrDates.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTitle
        '
        Me.XrTitle.Font = New DevExpress.Drawing.DXFont("Tahoma", 14.25!, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0, Byte))})
        Me.XrTitle.LocationFloat = New DevExpress.Utils.PointFloat(130.2083!, 10.00001!)
        Me.XrTitle.Name = "XrTitle"
        Me.XrTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTitle.SizeF = New System.Drawing.SizeF(585.4167!, 28.125!)
        Me.XrTitle.StylePriority.UseFont = False
        Me.XrTitle.StylePriority.UseTextAlignment = False
        Me.XrTitle.Text = "Product Report"
        Me.XrTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrChart2
        '
        Me.XrChart2.BorderColor = System.Drawing.Color.Black
        Me.XrChart2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrChart2.DataSource = Me.CallProductBindingSource
        XyDiagram1.AxisX.Range.AlwaysShowZeroLevel = True
        XyDiagram1.AxisX.Range.SideMarginsEnabled = True
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Range.AlwaysShowZeroLevel = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        Me.XrChart2.Diagram = XyDiagram1
        Me.XrChart2.LocationFloat = New DevExpress.Utils.PointFloat(0!, 117.7083!)
        Me.XrChart2.Name = "XrChart2"
        Me.XrChart2.PaletteName = "Mixed"
        Me.XrChart2.SeriesDataMember = "Product"
        Me.XrChart2.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.XrChart2.SeriesTemplate.ArgumentDataMember = "MemberName"
        Me.XrChart2.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Qualitative
        Me.XrChart2.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[True]
        Me.XrChart2.SeriesTemplate.SummaryFunction = "SUM([CallCount])"
        Me.XrChart2.SeriesTemplate.View = SideBySideStackedBarSeriesView1
        Me.XrChart2.SizeF = New System.Drawing.SizeF(824.0001!, 405.2083!)
        '
        'CallProductBindingSource
        '
        Me.CallProductBindingSource.DataSource = GetType(WelneRia.DataSourceObjects.CallProducts)
        '
        'PageHeader
        '
        Me.PageHeader.HeightF = 23.95833!
        Me.PageHeader.Name = "PageHeader"
        '
        'rptProduct
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportHeader, Me.PageHeader})
        Me.DataSource = Me.CallProductBindingSource
        Me.Margins = New DevExpress.Drawing.DXMargins(14.0!, 12.0!, 3.0!, 20.0!)
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.Version = "13.1"
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideStackedBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CallProductBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents CallProductBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents XrChart2 As DevExpress.XtraReports.UI.XRChart
    Friend WithEvents xrdaysZonesFilter As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrDates As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTitle As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrTierfilter As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
End Class
