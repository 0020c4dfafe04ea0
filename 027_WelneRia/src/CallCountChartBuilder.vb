Imports DevExpress.XtraCharts

''' <summary>
''' Call counts per argument, stacked by series (the same members as the call-count CSV).
''' </summary>
Public Class CallCountChartBuilder
    Inherits ChartBuilder

    Private _view As SideBySideStackedBarSeriesView

    Protected Overrides Sub BuildotherOptions(chart As ChartControl)
        _view = New SideBySideStackedBarSeriesView()
        chart.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
    End Sub

    Protected Overrides ReadOnly Property GetSeriesData As SeriesData
        Get
            Return New SeriesData("Series", "Argument", "value") With {.view = _view}
        End Get
    End Property
End Class
