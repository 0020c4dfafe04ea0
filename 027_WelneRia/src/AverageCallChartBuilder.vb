Imports DevExpress.XtraCharts

''' <summary>
''' Average pre-dispatch and dispatch seconds per call grouping, as two bar series.
''' </summary>
Public Class AverageCallChartBuilder
    Inherits ChartBuilder

    ''' <summary>
    ''' No series data is given here; the chart is described by the two fixed series built below.
    ''' </summary>
    Protected Overrides ReadOnly Property GetSeriesData As SeriesData
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Both series take their argument from CallGrouping, so each grouping shows a pre-dispatch bar
    ''' beside a dispatch bar, valued by the row's PreDispatchSeconds and DispatchSeconds.
    ''' </summary>
    Protected Overrides Function GetSeriesSerialisable() As Series()
        Dim s1 As New Series("Pre Dispatch Time", ViewType.Bar)
        s1.ArgumentDataMember = "CallGrouping"
        s1.ValueDataMembersSerializable = "PreDispatchSeconds"
        Dim s2 As New Series("Dispatch Time", ViewType.Bar)
        s2.ArgumentDataMember = "CallGrouping"
        s2.ValueDataMembersSerializable = "DispatchSeconds"
        Return New Series() {s1, s2}
    End Function
End Class
