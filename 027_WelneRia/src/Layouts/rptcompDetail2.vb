Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the Compliance Incident report: title, incident fields, photo, then the behaviours, reporting person and non-member bands.
''' </summary>
Public Class rptcompDetail2
    Inherits XtraReport
    ''' <summary>
    ''' Fields expose the labels, photo, tables and sub-bands so the nested ReportInfo and the maker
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
    Friend xrtHeaderTable As XRTable
    Friend RowHeader1 As XRTableRow
    Friend DetailBehaviour As SubBand

    ''' <summary>
    ''' Both table rows come from TwoCellRow with no value field. That gives a name cell of weight 1
    ''' and a value cell of weight 2, so the value takes two thirds of the width, and both cells
    ''' stay empty until their text is set.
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
        RowHeader1 = TwoCellRow("RowHeader1")
        xrtHeaderTable = New XRTable With {.Name = "xrtHeaderTable"}
        xrtHeaderTable.Rows.Add(RowHeader1)
        ' The behaviour table sits in a sub-band rather than in the detail band itself.
        DetailBehaviour = NewBand(Of SubBand)("DetailBehaviour", XrTable1)
        ' The header holds the title, date line, header table and photo, so these print once above
        ' all rows.
        ReportHeader = NewBand(Of ReportHeaderBand)("ReportHeader", lbHeader, XRLDates, xrtHeaderTable, xrpbPhoto)
        ' The detail band holds no controls of its own; its sub-bands print after it in the order
        ' added: behaviour first, then the reporting person, then the non-member.
        Detail = NewBand(Of DetailBand)("Detail")
        Detail.SubBands.AddRange({DetailBehaviour, DetailReportingPerson, DetailNonMember})
        Bands.AddRange({ReportHeader, Detail})
    End Sub

    ''' <summary>
    ''' The report info the maker builds through: header, date line and the rows as Datasource1.
    ''' </summary>
    Public Class ReportInfo
        Implements DevReports.IReportInfo(Of rptcompDetail2)
        ''' <summary>
        ''' Only InitRpt sets this. Header, DateTimeHeader and Datasource1 dereference it, so they
        ''' throw on Nothing until InitRpt has run.
        ''' </summary>
        Private _Rpt As rptcompDetail2
        Public ReadOnly Property Rpt As rptcompDetail2 Implements DevReports.IReportInfo(Of rptcompDetail2).Rpt
            Get
                Return _Rpt
            End Get
        End Property
        Public ReadOnly Property Header As XRLabel Implements DevReports.IReportInfo(Of rptcompDetail2).Header
            Get
                Return _Rpt.lbHeader
            End Get
        End Property
        Public ReadOnly Property DateTimeHeader As XRLabel Implements DevReports.IReportInfo(Of rptcompDetail2).DateTimeHeader
            Get
                Return _Rpt.XRLDates
            End Get
        End Property
        ''' <summary>
        ''' Reads and writes the report's own DataSource, which every bound label and sub-band draws
        ''' on.
        ''' </summary>
        Public Property Datasource1 As Object Implements DevReports.IReportInfo(Of rptcompDetail2).Datasource1
            Get
                Return _Rpt.DataSource
            End Get
            Set(value As Object)
                _Rpt.DataSource = value
            End Set
        End Property
        ''' <summary>
        ''' An auto-property with no link to the report.
        ''' </summary>
        Public Property Datasource2 As Object Implements DevReports.IReportInfo(Of rptcompDetail2).Datasource2
        ''' <summary>
        ''' No column-names row exists here; the header table is reached through Rpt instead.
        ''' </summary>
        Public ReadOnly Property ColumnNamesTablerow As XRTableRow Implements DevReports.IReportInfo(Of rptcompDetail2).ColumnNamesTablerow
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Each call builds a new report and replaces the one held before.
        ''' </summary>
        Public Function InitRpt() As rptcompDetail2 Implements DevReports.IReportInfo(Of rptcompDetail2).InitRpt
            _Rpt = New rptcompDetail2
            Return _Rpt
        End Function
    End Class
End Class
