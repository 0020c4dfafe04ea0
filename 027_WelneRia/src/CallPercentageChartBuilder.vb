Imports DevExpress.XtraCharts

''' <summary>
''' The share of calls per argument, one series per notification event.
''' </summary>
Public Class CallPercentageChartBuilder
    Inherits ChartBuilder

    ''' <summary>
    ''' Notification events by name.
    ''' </summary>
    Protected _dictNe As Dictionary(Of String, DAL.OBJ.NotifyEvent)
    Private _view As SideBySideBarSeriesView

    Public Sub New(dictNe As Dictionary(Of String, DAL.OBJ.NotifyEvent))
        _dictNe = dictNe
    End Sub

    Protected Overrides Sub BuildotherOptions(chart As ChartControl)
        _view = New SideBySideBarSeriesView()
        chart.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
    End Sub

    Protected Overrides ReadOnly Property GetSeriesData As SeriesData
        Get
            Return New SeriesData("Series", "Argument", "CallPerctage") With {.view = _view}
        End Get
    End Property
End Class
