Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the Walkthroughs report: title, period, then one line per run step.
''' </summary>
Public Class rptWalkthroughRuns
    Inherits XtraReport
    ''' <summary>
    ''' Fields let the nested ReportInfo hand the title and date labels to the maker.
    ''' </summary>
    Friend ReportHeader As ReportHeaderBand
    Friend Detail As DetailBand
    Friend lbHeader As XRLabel
    Friend XRLDates As XRLabel

    ''' <summary>
    ''' The title and date labels are unbound and stay empty until set.
    ''' </summary>
    Public Sub New()
        lbHeader = Label("lbHeader")
        XRLDates = Label("XRLDates")
        ReportHeader = NewBand(Of ReportHeaderBand)("ReportHeader", lbHeader, XRLDates)
        ' Each row prints its run fields beside its step fields. A run with three steps therefore
        ' shows its name, start, attendant and outcome on three lines.
        Detail = NewBand(Of DetailBand)("Detail", Label("xrlRunName", "RunName"), Label("xrlRunStarted", "RunStarted"), Label("xrlAttendant", "Attendant"), Label("xrlRunOutcome", "RunOutcome"), Label("xrlStepName", "StepName"), Label("xrlDuration", "Duration"))
        Bands.AddRange({ReportHeader, Detail})
    End Sub

    ''' <summary>
    ''' The report info the maker builds through: header, date line and the rows as Datasource1.
    ''' </summary>
    Public Class ReportInfo
        Implements DevReports.IReportInfo(Of rptWalkthroughRuns)
        ''' <summary>
        ''' Only InitRpt sets this. Header, DateTimeHeader and Datasource1 read members of it, so
        ''' they throw on Nothing if used before InitRpt.
        ''' </summary>
        Private _Rpt As rptWalkthroughRuns
        Public ReadOnly Property Rpt As rptWalkthroughRuns Implements DevReports.IReportInfo(Of rptWalkthroughRuns).Rpt
            Get
                Return _Rpt
            End Get
        End Property
        Public ReadOnly Property Header As XRLabel Implements DevReports.IReportInfo(Of rptWalkthroughRuns).Header
            Get
                Return _Rpt.lbHeader
            End Get
        End Property
        Public ReadOnly Property DateTimeHeader As XRLabel Implements DevReports.IReportInfo(Of rptWalkthroughRuns).DateTimeHeader
            Get
                Return _Rpt.XRLDates
            End Get
        End Property
        ''' <summary>
        ''' Passes through to the report's DataSource; the list set here is what the detail band
        ''' repeats over.
        ''' </summary>
        Public Property Datasource1 As Object Implements DevReports.IReportInfo(Of rptWalkthroughRuns).Datasource1
            Get
                Return _Rpt.DataSource
            End Get
            Set(value As Object)
                _Rpt.DataSource = value
            End Set
        End Property
        ''' <summary>
        ''' An auto-property with no effect on the report; only Datasource1 is bound.
        ''' </summary>
        Public Property Datasource2 As Object Implements DevReports.IReportInfo(Of rptWalkthroughRuns).Datasource2
        ''' <summary>
        ''' The layout has no column-names table row.
        ''' </summary>
        Public ReadOnly Property ColumnNamesTablerow As XRTableRow Implements DevReports.IReportInfo(Of rptWalkthroughRuns).ColumnNamesTablerow
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Each call replaces the held report with a fresh one.
        ''' </summary>
        Public Function InitRpt() As rptWalkthroughRuns Implements DevReports.IReportInfo(Of rptWalkthroughRuns).InitRpt
            _Rpt = New rptWalkthroughRuns
            Return _Rpt
        End Function
    End Class
End Class
