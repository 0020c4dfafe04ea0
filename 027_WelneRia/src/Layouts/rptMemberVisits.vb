Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the Member Visit Counts report: title, period, filter, then one line per member.
''' </summary>
Public Class rptMemberVisits
    Inherits XtraReport
    ''' <summary>
    ''' The bands and labels are fields so the nested ReportInfo can reach the header and date
    ''' labels.
    ''' </summary>
    Friend ReportHeader As ReportHeaderBand
    Friend Detail As DetailBand
    Friend lbHeader As XRLabel
    Friend XRLDates As XRLabel
    ''' <summary>
    ''' ReportInfo does not return this label, so it is reached only through Rpt.
    ''' </summary>
    Friend xrlFilter As XRLabel

    ''' <summary>
    ''' Header, date and filter labels get no binding and stay empty until set; the detail band
    ''' prints each row's GetCSV member as one line.
    ''' </summary>
    Public Sub New()
        lbHeader = Label("lbHeader")
        XRLDates = Label("XRLDates")
        xrlFilter = Label("xrlFilter")
        ReportHeader = NewBand(Of ReportHeaderBand)("ReportHeader", lbHeader, XRLDates, xrlFilter)
        Detail = NewBand(Of DetailBand)("Detail", Label("xrlGetCSV", "GetCSV"))
        Bands.AddRange({ReportHeader, Detail})
    End Sub

    ''' <summary>
    ''' The report info the maker builds through: header, date line and the rows as Datasource1.
    ''' </summary>
    Public Class ReportInfo
        Implements DevReports.IReportInfo(Of rptMemberVisits)
        ''' <summary>
        ''' Set only by InitRpt. Header, DateTimeHeader and Datasource1 read members of it, so
        ''' calling them before InitRpt throws on Nothing.
        ''' </summary>
        Private _Rpt As rptMemberVisits
        Public ReadOnly Property Rpt As rptMemberVisits Implements DevReports.IReportInfo(Of rptMemberVisits).Rpt
            Get
                Return _Rpt
            End Get
        End Property
        Public ReadOnly Property Header As XRLabel Implements DevReports.IReportInfo(Of rptMemberVisits).Header
            Get
                Return _Rpt.lbHeader
            End Get
        End Property
        Public ReadOnly Property DateTimeHeader As XRLabel Implements DevReports.IReportInfo(Of rptMemberVisits).DateTimeHeader
            Get
                Return _Rpt.XRLDates
            End Get
        End Property
        ''' <summary>
        ''' Reads and writes the report's own DataSource, so the list set here is what the detail
        ''' band prints.
        ''' </summary>
        Public Property Datasource1 As Object Implements DevReports.IReportInfo(Of rptMemberVisits).Datasource1
            Get
                Return _Rpt.DataSource
            End Get
            Set(value As Object)
                _Rpt.DataSource = value
            End Set
        End Property
        ''' <summary>
        ''' An auto-property that is not tied to the report; only Datasource1 reaches it.
        ''' </summary>
        Public Property Datasource2 As Object Implements DevReports.IReportInfo(Of rptMemberVisits).Datasource2
        ''' <summary>
        ''' No column-names row exists in this layout.
        ''' </summary>
        Public ReadOnly Property ColumnNamesTablerow As XRTableRow Implements DevReports.IReportInfo(Of rptMemberVisits).ColumnNamesTablerow
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Every call builds a new report and drops the one held before.
        ''' </summary>
        Public Function InitRpt() As rptMemberVisits Implements DevReports.IReportInfo(Of rptMemberVisits).InitRpt
            _Rpt = New rptMemberVisits
            Return _Rpt
        End Function
    End Class
End Class
