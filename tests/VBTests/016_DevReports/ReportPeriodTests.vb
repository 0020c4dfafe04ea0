Imports DevReports
Imports DevReportSettings
Imports Xunit

Namespace DevReportsTests

    ''' <summary>
    ''' The report periods of 016: the schedule rule that gives the period a stored report covers, and
    ''' the period helpers the report forms use.
    ''' </summary>
    Public Class ReportPeriodTests

        Private Class Schedule
            Implements IReportDataNoStartDate
            Public Property ReportInterval As DateInterval Implements IReportDataNoStartDate.ReportInterval
            Public Property TimeofDay As Date Implements IReportDataNoStartDate.TimeofDay
            Public Property DayOfWeek As DayOfWeek Implements IReportDataNoStartDate.DayOfWeek
            Public Property DayofMonth As Short Implements IReportDataNoStartDate.DayofMonth
            Public Property Month As Integer Implements IReportDataNoStartDate.Month
            Public Property LastReportDate As Date Implements IReportDataNoStartDate.LastReportDate
        End Class

        Private Class Maker
            Inherits ReportMakerBase
        End Class

        ''' <summary>
        ''' Now is Wednesday 13 March 2024 10:40. Each interval starts at its latest scheduled time not
        ''' after now and ends one interval later.
        ''' </summary>
        <Theory>
        <InlineData(DateInterval.Hour, "2024-03-13 10:15", "2024-03-13 11:15")>
        <InlineData(DateInterval.Day, "2024-03-12 11:15", "2024-03-13 11:15")>
        <InlineData(DateInterval.WeekOfYear, "2024-03-11 11:15", "2024-03-18 11:15")>
        <InlineData(DateInterval.Month, "2024-02-20 11:15", "2024-03-20 11:15")>
        <InlineData(DateInterval.Year, "2023-07-20 11:15", "2024-07-20 11:15")>
        Public Sub Initfrom_StartsAtTheLatestScheduledTimeForEachInterval(interval As DateInterval, startText As String, endText As String)
            Dim sch As New Schedule With {.ReportInterval = interval, .TimeofDay = New Date(2000, 1, 1, 11, 15, 0),
                .DayOfWeek = DayOfWeek.Monday, .DayofMonth = 20, .Month = 7}
            Dim se As New DevStartEndDates
            se.Initfrom(sch, New Date(2024, 3, 13, 10, 40, 0))
            Assert.Equal(Date.Parse(startText), se.ReportStart)
            Assert.Equal(Date.Parse(endText), se.ReportEnd)
        End Sub

        ''' <summary>
        ''' The service's path: the period holding now, counted in whole periods from the report's
        ''' notional date (here later in the year), then moved back to the last finished period.
        ''' </summary>
        <Fact>
        Public Sub SetCurrentScheduledDates_HoldsNow_AndRetardGivesTheLastFinishedPeriod()
            Dim m As New Maker
            Dim dtnow As New Date(2024, 3, 13, 10, 40, 0)
            m.SetCurrentScheduledDates(dtnow, DateInterval.Month, New Date(2024, 9, 5, 6, 0, 0))
            Assert.Equal(New Date(2024, 3, 5, 6, 0, 0), m.ReportPeriods.ReportStart)
            Assert.Equal(New Date(2024, 4, 5, 6, 0, 0), m.ReportPeriods.ReportEnd)
            m.retardDates(DateInterval.Month)
            Assert.Equal(New Date(2024, 2, 5, 6, 0, 0), m.ReportPeriods.ReportStart)
            Assert.Equal(New Date(2024, 3, 5, 6, 0, 0), m.ReportPeriods.ReportEnd)
        End Sub

        ''' <summary>
        ''' Weekly reports start on the latest matching weekday; on that weekday before the start time the
        ''' period starts later today, which the service moves back twice.
        ''' </summary>
        <Fact>
        Public Sub SetCurrentWeeklyScheduledDates_StartsOnTheLatestMatchingWeekday()
            Dim m As New Maker
            m.SetCurrentWeeklyScheduledDates(New Date(2024, 3, 13, 10, 40, 0), DayOfWeek.Friday, New TimeSpan(6, 0, 0))
            Assert.Equal(New Date(2024, 3, 8, 6, 0, 0), m.ReportPeriods.ReportStart)
            Assert.Equal(New Date(2024, 3, 15, 6, 0, 0), m.ReportPeriods.ReportEnd)
            m.SetCurrentWeeklyScheduledDates(New Date(2024, 3, 13, 10, 40, 0), DayOfWeek.Wednesday, New TimeSpan(12, 0, 0))
            Assert.Equal(New Date(2024, 3, 13, 12, 0, 0), m.ReportPeriods.ReportStart)
        End Sub

        <Fact>
        Public Sub GetNearestPeriod_AndOverOneMonth_FollowTheCalendar()
            Dim se As New DevStartEndDates With {.ReportStart = New Date(2024, 3, 1, 6, 0, 0), .ReportEnd = New Date(2024, 3, 2, 7, 0, 0)}
            Assert.Equal(DateInterval.Day, se.GetNearestPeriod())
            Assert.False(se.OverOneMonth)
            se.ReportEnd = New Date(2024, 3, 7, 6, 0, 0)
            Assert.Equal(DateInterval.WeekOfYear, se.GetNearestPeriod())
            se.ReportStart = New Date(2023, 12, 20)
            se.ReportEnd = New Date(2024, 1, 5)
            Assert.True(se.OverOneMonth)
        End Sub

    End Class

End Namespace
