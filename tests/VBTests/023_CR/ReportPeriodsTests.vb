Imports DevReportSettings
Imports Xunit

''' <summary>
''' A stored report period is handed on as a DateInterval to move the report dates on.
''' </summary>
Public Class ReportPeriodsTests
    <Fact>
    Public Sub AdvanceDatesByPeriod_MovesOneStoredPeriod()
        Dim se As IStartEndTimes = New NMApp.Reports.StartEndTimes(#3/1/2024 06:00#, #3/8/2024 06:00#)
        se.AdvanceDatesByPeriod(ReportPeriods.Weekly)
        Assert.Equal(#3/8/2024 06:00#, se.ReportStart)
        Assert.Equal(#3/15/2024 06:00#, se.ReportEnd)

        se.AdvanceDatesByPeriod(ReportPeriods.Monthly)
        Assert.Equal(#4/8/2024 06:00#, se.ReportStart)
        se.AdvanceDatesByPeriod(ReportPeriods.Annually)
        Assert.Equal(#4/8/2025 06:00#, se.ReportStart)
        se.AdvanceDatesByPeriod(ReportPeriods.Hourly)
        Assert.Equal(#4/8/2025 07:00#, se.ReportStart)
    End Sub
End Class
