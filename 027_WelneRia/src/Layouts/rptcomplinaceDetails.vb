Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the older Compliance Incident report: title, photo, the behaviours, then the reporting person and non-member bands.
''' </summary>
Public Class rptcomplinaceDetails
    Inherits XtraReport
    ''' <summary>
    ''' Fields expose the labels, photo, table and sub-bands so the nested ReportInfo and the maker
    ''' can reach them.
    ''' </summary>
    Friend ReportHeader As ReportHeaderBand
    Friend Detail As DetailBand
    Friend lbHeader As XRLabel
    Friend XRLDates As XRLabel
    Friend xrpbPhoto As XRPictureBox
    Friend XrTable1 As XRTable
    Friend XrTableRow1 As XRTableRow
    Friend DetailReportingPerson As SubBand
    Friend DetailNonMember As SubBand

    ''' <summary>
    ''' The table row comes from TwoCellRow with no value field. Its name cell weighs 1 and its
    ''' value cell 2, and both stay empty until their text is set.
    ''' </summary>
    Public Sub New()
        lbHeader = Label("lbHeader")
        XRLDates = Label("XRLDates")
        xrpbPhoto = New XRPictureBox With {.Name = "xrpbPhoto"}
        XrTableRow1 = TwoCellRow("XrTableRow1")
        XrTable1 = New XRTable With {.Name = "XrTable1"}
        XrTable1.Rows.Add(XrTableRow1)
        DetailReportingPerson = NewBand(Of SubBand)("DetailReportingPerson", Label("xrlReportingPerson", "ReportingPerson"))
        DetailNonMember = NewBand(Of SubBand)("DetailNonMember", Label("xrlNonMember", "NonMemberdata"))
        ' The header holds the title, date line and photo but no header table, so these print once
        ' above the rows.
        ReportHeader = NewBand(Of ReportHeaderBand)("ReportHeader", lbHeader, XRLDates, xrpbPhoto)
        ' The behaviour table sits directly in the detail band. The two sub-bands print after it
        ' in the order added: the reporting person, then the non-member.
        Detail = NewBand(Of DetailBand)("Detail", XrTable1)
        Detail.SubBands.AddRange({DetailReportingPerson, DetailNonMember})
        Bands.AddRange({ReportHeader, Detail})
    End Sub

    ''' <summary>
    ''' The report info the maker builds through: header, date line and the rows as Datasource1.
    ''' </summary>
    Public Class ReportInfo
        Implements DevReports.IReportInfo(Of rptcomplinaceDetails)
        ''' <summary>
        ''' Set only by InitRpt. Header, DateTimeHeader and Datasource1 dereference it, so they
        ''' throw on Nothing before InitRpt.
        ''' </summary>
        Private _Rpt As rptcomplinaceDetails
        Public ReadOnly Property Rpt As rptcomplinaceDetails Implements DevReports.IReportInfo(Of rptcomplinaceDetails).Rpt
            Get
                Return _Rpt
            End Get
        End Property
        Public ReadOnly Property Header As XRLabel Implements DevReports.IReportInfo(Of rptcomplinaceDetails).Header
            Get
                Return _Rpt.lbHeader
            End Get
        End Property
        Public ReadOnly Property DateTimeHeader As XRLabel Implements DevReports.IReportInfo(Of rptcomplinaceDetails).DateTimeHeader
            Get
                Return _Rpt.XRLDates
            End Get
        End Property
        ''' <summary>
        ''' Passes straight through to the report's DataSource, which the sub-band labels bind to.
        ''' </summary>
        Public Property Datasource1 As Object Implements DevReports.IReportInfo(Of rptcomplinaceDetails).Datasource1
            Get
                Return _Rpt.DataSource
            End Get
            Set(value As Object)
                _Rpt.DataSource = value
            End Set
        End Property
        ''' <summary>
        ''' An auto-property that the report never reads.
        ''' </summary>
        Public Property Datasource2 As Object Implements DevReports.IReportInfo(Of rptcomplinaceDetails).Datasource2
        ''' <summary>
        ''' The layout has no column-names table row.
        ''' </summary>
        Public ReadOnly Property ColumnNamesTablerow As XRTableRow Implements DevReports.IReportInfo(Of rptcomplinaceDetails).ColumnNamesTablerow
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Every call creates a new report, replacing any held before.
        ''' </summary>
        Public Function InitRpt() As rptcomplinaceDetails Implements DevReports.IReportInfo(Of rptcomplinaceDetails).InitRpt
            _Rpt = New rptcomplinaceDetails
            Return _Rpt
        End Function
    End Class
End Class
