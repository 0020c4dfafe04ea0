Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the sensor report: a chart of the sensor levels over time, then one line per reading.
''' </summary>
Public Class rptSensors
    Inherits XtraReport
    Friend XrChart2 As XRChart
    Friend PageHeader As PageHeaderBand
    Friend Detail As DetailBand
    Friend SensorDataDirectBindingSource As New BindingSource

    Public Sub New()
        XrChart2 = Chart("XrChart2")
        XrChart2.SeriesDataMember = "SensorName"
        XrChart2.SeriesTemplate.ArgumentDataMember = "Time_Received"
        XrChart2.SeriesTemplate.ValueDataMembersSerializable = "CurrentLevel"
        PageHeader = NewBand(Of PageHeaderBand)("PageHeader", Label("xrlColumns"))
        Detail = NewBand(Of DetailBand)("Detail", Label("xrlRow", "CSVString"))
        Bands.AddRange({NewBand(Of ReportHeaderBand)("ReportHeader", XrChart2), PageHeader, Detail})
        DataSource = SensorDataDirectBindingSource
    End Sub
End Class
