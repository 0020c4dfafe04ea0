' Report period contracts shared by the report makers (016, 027), the stored report settings
' (026 ReportInfo) and NMApp.Reports.StartEndTimes.
Namespace Global.DevReportSettings

    ''' <summary>
    ''' How often a report runs. Each value is the DateInterval of one period (Year 0, Month 2,
    ''' Day 4, WeekOfYear 5, Hour 7), so a value can be passed to DateAdd as it is. MonthlyInterval
    ''' is a day in a chosen month, once a year: the same as Annually. Periodic has no schedule of
    ''' its own and only needs a value apart from the others.
    ''' </summary>
    Public Enum ReportPeriods As Integer
        Annually = DateInterval.Year
        Monthly = DateInterval.Month
        Daily = DateInterval.Day
        Weekly = DateInterval.WeekOfYear
        Hourly = DateInterval.Hour
        MonthlyInterval = Annually
        Periodic = DateInterval.Minute
        Year = Annually
        Month = Monthly
        Week = Weekly
        Day = Daily
        Hour = Hourly
    End Enum

    ''' <summary>
    ''' The schedule of a stored report, without its start date.
    ''' </summary>
    Public Interface IReportDataNoStartDate
        ReadOnly Property ReportInterval As DateInterval
        ReadOnly Property TimeofDay As DateTime
        ReadOnly Property DayOfWeek As System.DayOfWeek
        ReadOnly Property DayofMonth As Short
        ReadOnly Property Month As Integer
        ReadOnly Property LastReportDate As DateTime
    End Interface

    ''' <summary>
    ''' A report period: start and end, moved on one interval at a time.
    ''' </summary>
    Public Interface IStartEndTimes
        Inherits GPI.ReportDates.IStartEndDT
        Sub Initfrom(rdns As IReportDataNoStartDate, dtCurrent As Date)
        Sub AdvanceDatesByPeriod(interval As DateInterval)
        ReadOnly Property TimePeriod As TimeSpan
        ReadOnly Property NextTime As Date
        ReadOnly Property GetEasySortFileName As String
        Function GetDateString() As String
    End Interface

    ''' <summary>
    ''' Same shape as CR.CSV.ICSVObject: one CSV line and its column headers.
    ''' </summary>
    Public Interface ICSVObject
        ReadOnly Property CSV As String
        ReadOnly Property Columns As String
    End Interface

    ''' <summary>
    ''' A report maker's current period and how it is set from the schedule.
    ''' </summary>
    Public Interface IReportmakerBase
        Property ReportPeriods As IStartEndTimes
        Function SetCurrentScheduledDates(dtnow As Date, reportperiod As DateInterval, startdate As Date) As IStartEndTimes
        Function SetCurrentWeeklyScheduledDates(dtnow As Date, dow As DayOfWeek, StartTime As TimeSpan) As IStartEndTimes
    End Interface

End Namespace
