' Defines a DevExpress report whose chart is set, just before printing, to put an X-axis grid line
' at every whole unit. It also has a nested ReportInfo adapter that creates the report and exposes
' its header labels and first data source through IReportInfo. InitRpt must run before the label
' and data source members, since they all dereference _Rpt, which is Nothing until then.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraReports.UI
Imports DevReports


Public Class rptAttendantTimes
    Private Sub chartControl1_CustomDrawAxisLabel(ByVal sender As Object, ByVal e As CustomDrawAxisLabelEventArgs) Handles XrChart1.CustomDrawAxisLabel
        Dim axis As AxisBase = e.Item.Axis

        ' Only labels on an X axis, whether 2D, 3D or radar, pass this test; Y-axis labels fall
        ' through.
        If (TypeOf axis Is AxisX) OrElse (TypeOf axis Is AxisX3D) OrElse (TypeOf axis Is RadarAxisX) Then
            Dim pattern As Object = e.Item.AxisValue
        End If
    End Sub


    Private Sub XrChart1_BeforePrint(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles XrChart1.BeforePrint
        ' The cast assumes an XY diagram; a chart using another diagram type would raise
        ' InvalidCastException here.
        Dim scaleOpt As NumericScaleOptions = CType(CType(Me.XrChart1.Diagram, XYDiagram).AxisX, AxisBase).NumericScaleOptions
        Dim intervalOpt As NumericIntervalOptions = scaleOpt.IntervalOptions
        ' AutoGrid must be off for GridSpacing to apply; with spacing 1, a numeric X axis from 0
        ' to 10 gets 11 grid lines.
        scaleOpt.AutoGrid = False
        scaleOpt.GridSpacing = 1


    End Sub
    Public Class ReportInfo
        Implements IReportInfo(Of rptAttendantTimes)

        Private WithEvents _Rpt As rptAttendantTimes

        Public ReadOnly Property Rpt As rptAttendantTimes Implements IReportInfo(Of rptAttendantTimes).Rpt
            Get
                Return _Rpt
            End Get
        End Property

        Public ReadOnly Property Header As DevExpress.XtraReports.UI.XRLabel Implements IReportInfo(Of rptAttendantTimes).Header
            Get
                Return _Rpt.lbHeader
            End Get
        End Property

        Public ReadOnly Property DateTimeHeader As DevExpress.XtraReports.UI.XRLabel Implements IReportInfo(Of rptAttendantTimes).DateTimeHeader
            Get
                Return _Rpt.XRLDates
            End Get
        End Property


        ''' <summary>
        ''' Reads and writes go straight to ObjectDataSource1, so assigning here rebinds the report.
        ''' </summary>
        Public Property Datasource1 As Object Implements IReportInfo(Of rptAttendantTimes).Datasource1
            Get
                Return _Rpt.ObjectDataSource1.DataSource
            End Get
            Set(value As Object)
                _Rpt.ObjectDataSource1.DataSource = value
            End Set
        End Property

        ''' <summary>
        ''' Holds no data: reads give Nothing and assigned values are dropped.
        ''' </summary>
        Public Property Datasource2 As Object Implements IReportInfo(Of rptAttendantTimes).Datasource2
            Get
                Return Nothing
            End Get
            Set(value As Object)

            End Set
        End Property


        Public ReadOnly Property ColumnNamesTablerow As XRTableRow Implements IReportInfo(Of rptAttendantTimes).ColumnNamesTablerow
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Each call builds a new report and replaces the one the other properties read.
        ''' </summary>
        Public Function InitRpt() As rptAttendantTimes Implements IReportInfo(Of rptAttendantTimes).InitRpt
            _Rpt = New rptAttendantTimes

            Return _Rpt
        End Function

    End Class


End Class
