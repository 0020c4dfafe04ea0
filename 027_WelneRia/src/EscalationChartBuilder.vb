Imports DevExpress.XtraCharts

Public Class EscalationChartBuilder
    Inherits ChartBuilder

    Private SideBySideStackedBarSeriesView1 As DevExpress.XtraCharts.SideBySideStackedBarSeriesView
    Sub New()

    End Sub
    ''' <summary>
    ''' The view is created here because this hook runs before GetSeriesData is read. Otherwise
    ''' SeriesData.view would be Nothing and the template's default view would be used.
    ''' </summary>
    Protected Overrides Sub BuildotherOptions(chart As ChartControl)
        SideBySideStackedBarSeriesView1 = New DevExpress.XtraCharts.SideBySideStackedBarSeriesView()
        chart.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
    End Sub
    ''' <summary>
    ''' One series per top escalation level (Series), with a bar per call grouping (Argument) valued
    ''' by its count (value). Bound items must expose these property names.
    ''' </summary>
    Protected Overrides ReadOnly Property GetSeriesData As SeriesData
        Get
            Dim sd = New SeriesData()
            sd.SeriesDataMember = "Series"
            sd.ArgumentDataMember = "Argument"
            sd.ValueDataMembersSerializable = "value"
            sd.view = SideBySideStackedBarSeriesView1
            Return sd
        End Get
    End Property

End Class
