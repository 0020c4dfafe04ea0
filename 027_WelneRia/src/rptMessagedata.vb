' Builds a report and a nested adapter that exposes the report's header label, column-name table
' row and object data source through DevReports.IReportInfo. Callers must call InitRpt first,
' since every getter here that reads _Rpt otherwise dereferences Nothing.
Imports DevReports

Public Class rptMessagedata

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Class ReportInfo
        Implements DevReports.IReportInfo(Of rptMessagedata)

        Public ReadOnly Property Rpt As rptMessagedata Implements DevReports.IReportInfo(Of rptMessagedata).Rpt
            Get
                Return _Rpt
            End Get
        End Property
        ''' <summary>
        ''' Assigned only by InitRpt; each call replaces it, so earlier references from Rpt point to
        ''' a different report.
        ''' </summary>
        Dim _Rpt As rptMessagedata

        Public ReadOnly Property Header As DevExpress.XtraReports.UI.XRLabel Implements DevReports.IReportInfo(Of rptMessagedata).Header
            Get
                Return _Rpt.label1
            End Get
        End Property

        Public ReadOnly Property DateTimeHeader As DevExpress.XtraReports.UI.XRLabel Implements DevReports.IReportInfo(Of rptMessagedata).DateTimeHeader
            Get
            End Get
        End Property

        Public Property Datasource1 As Object Implements DevReports.IReportInfo(Of rptMessagedata).Datasource1
            Get
                ' The two spellings name the same member, because Visual Basic is
                ' case-insensitive.
                Return _Rpt.ObjectDataSource1.DataSource
            End Get
            Set(value As Object)
                _Rpt.objectDataSource1.DataSource = value
            End Set
        End Property

        Public Property Datasource2 As Object Implements DevReports.IReportInfo(Of rptMessagedata).Datasource2
            Get
            End Get
            Set(value As Object)
            End Set
        End Property

        Public ReadOnly Property ColumnNamesTablerow As DevExpress.XtraReports.UI.XRTableRow Implements DevReports.IReportInfo(Of rptMessagedata).ColumnNamesTablerow
            Get
                ' This is the report's table row that holds the column captions.
                Return _Rpt.ColumnstableRow
            End Get
        End Property

        ''' <summary>
        ''' Creates a fresh report on each call and returns the same instance that Rpt then exposes.
        ''' </summary>
        Public Function InitRpt() As rptMessagedata Implements DevReports.IReportInfo(Of rptMessagedata).InitRpt
            _Rpt = New rptMessagedata
            Return _Rpt
        End Function
    End Class

End Class
