Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the Cancelled Call Data report: title, period, then one line per cancellation.
''' </summary>
Public Class rptCancellingData
    Inherits XtraReport
    ''' <summary>
    ''' The bands and the two header labels are fields so the nested ReportInfo can hand the labels
    ''' to the maker.
    ''' </summary>
    Friend ReportHeader As ReportHeaderBand
    Friend Detail As DetailBand
    Friend lbHeader As XRLabel
    Friend XRLDates As XRLabel

    ''' <summary>
    ''' The header labels get no field binding and stay empty until the maker sets their text; the
    ''' detail band prints each row's GetCSV member as one line.
    ''' </summary>
    Public Sub New()
        lbHeader = Label("lbHeader")
        XRLDates = Label("XRLDates")
        ReportHeader = NewBand(Of ReportHeaderBand)("ReportHeader", lbHeader, XRLDates)
        Detail = NewBand(Of DetailBand)("Detail", Label("xrlGetCSV", "GetCSV"))
        Bands.AddRange({ReportHeader, Detail})
    End Sub

    ''' <summary>
    ''' The report info the maker builds through: header, date line and the rows as Datasource1.
    ''' </summary>
    Public Class ReportInfo
        Implements DevReports.IReportInfo(Of rptCancellingData)
        ''' <summary>
        ''' Set only by InitRpt. Header, DateTimeHeader and Datasource1 read members of it, so
        ''' InitRpt must run before them or they throw on Nothing.
        ''' </summary>
        Private _Rpt As rptCancellingData
        Public ReadOnly Property Rpt As rptCancellingData Implements DevReports.IReportInfo(Of rptCancellingData).Rpt
            Get
                Return _Rpt
            End Get
        End Property
        Public ReadOnly Property Header As XRLabel Implements DevReports.IReportInfo(Of rptCancellingData).Header
            Get
                Return _Rpt.lbHeader
            End Get
        End Property
        Public ReadOnly Property DateTimeHeader As XRLabel Implements DevReports.IReportInfo(Of rptCancellingData).DateTimeHeader
            Get
                Return _Rpt.XRLDates
            End Get
        End Property
        ''' <summary>
        ''' Passes straight through to the report's own DataSource, so the list set here is what the
        ''' detail band prints.
        ''' </summary>
        Public Property Datasource1 As Object Implements DevReports.IReportInfo(Of rptCancellingData).Datasource1
            Get
                Return _Rpt.DataSource
            End Get
            Set(value As Object)
                _Rpt.DataSource = value
            End Set
        End Property
        ''' <summary>
        ''' A plain auto-property with no link to the report; this layout reads only Datasource1.
        ''' </summary>
        Public Property Datasource2 As Object Implements DevReports.IReportInfo(Of rptCancellingData).Datasource2
        ''' <summary>
        ''' This layout has no column-names table row.
        ''' </summary>
        Public ReadOnly Property ColumnNamesTablerow As XRTableRow Implements DevReports.IReportInfo(Of rptCancellingData).ColumnNamesTablerow
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Each call creates a new report and replaces the one this info held before.
        ''' </summary>
        Public Function InitRpt() As rptCancellingData Implements DevReports.IReportInfo(Of rptCancellingData).InitRpt
            _Rpt = New rptCancellingData
            Return _Rpt
        End Function
    End Class
End Class
