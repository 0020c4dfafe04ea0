' Holds a report's start and end date-times, derives them from a schedule, edits their date and
' time parts, and saves or loads them as XML. Both property setters store through the base class
' and then raise PropertyChanged, so every method that moves the dates notifies listeners once for
' each property it sets. Initfrom passes the schedule to the nested RSECurrent, which finds the
' latest period start up to the given moment and adds one interval for the end. One shared
' serialiser backs both saving and loading.
Imports DORMERIX.Dates
Imports DevReportSettings
Imports CR.Serialisation
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class DevStartEndDates
    Inherits StartEndDates
    Implements IStartEndTimes
    Implements INotifyPropertyChanged

    Public Shared ReportStartProp As String = NameOf(ReportStart)
    Public Shared ReportEndProp As String = NameOf(ReportEnd)
    ''' <summary>
    ''' Shared by all instances. Serialise and Desirialise overwrite its Path when given a form and
    ''' never restore it, so a later call without a form reuses the last form's file.
    ''' </summary>
    Private Shared _ser As New XMLSerialise("LastReportDate.dat")

    Public Sub New()


    End Sub

    Public Sub New(sd As SeriailDates)
        ReportStart = sd.ReportStart
        ReportEnd = sd.ReportEnd
    End Sub


    ''' <summary>
    ''' Example: a daily schedule at 06:00 with dtcurrent at 05:00 on the 10th gives 06:00 on the
    ''' 9th to 06:00 on the 10th.
    ''' </summary>
    Public Sub Initfrom(rdns As IReportDataNoStartDate, dtcurrent As Date) Implements IStartEndTimes.Initfrom
        With New RSECurrent(rdns, dtcurrent)
            ReportStart = .ReportStart
            ReportEnd = .ReportEnd
        End With
    End Sub


    Public Sub GetCurrentScheduledDates(dtnow As DateTime, period As DateInterval, startDate As Date)
        ReportStart = dtnow.GettCurrentScheduledDate(period, startDate)
        ' The end is one calendar unit after the start, so a monthly period keeps the day of month
        ' rather than a fixed number of days.
        ReportEnd = DateAdd(period, 1, ReportStart)
    End Sub

    Public Sub GetCurrentScheduledDates(dtnow As Date, dow As DayOfWeek, startime As TimeSpan)
        ReportStart = dtnow.GetThisDatofWeekDate(dow).Date + startime
        ' The time of day from dtnow is dropped and replaced by startime, and the end is exactly
        ' seven days later.
        ReportEnd = DateAdd(DateInterval.WeekOfYear, 1, ReportStart)
    End Sub

    Public Sub SetFromAbsoluteDate(dt As Date, Optional intervalme As DateInterval = DateInterval.Weekday)
        ' The length is taken before the start moves, because the new end is rebuilt from it.
        Dim period As TimeSpan = ReportEnd - ReportStart
        ReportStart = dt.Date + ReportStart.TimeOfDay
        ' Weekday works here as a marker meaning keep the current length, and is not passed to
        ' DateAdd. Example: 09:00 Monday to 09:00 Tuesday, with any dt on the 5th, gives 09:00 on
        ' the 5th to 09:00 on the 6th.
        If intervalme = DateInterval.Weekday Then
            ReportEnd = ReportStart + period
        Else
            ReportEnd = DateAdd(intervalme, 1, ReportStart)
        End If
    End Sub


    ''' <summary>
    ''' These four setters keep one part and replace the other. A TimeSpan of a day or more carries
    ''' into a later date, and no check keeps the end after the start.
    ''' </summary>
    Public Sub SetendTime(ts As TimeSpan)
        ReportEnd = ReportEnd.Date + ts

    End Sub

    Public Sub SetStartTime(ts As TimeSpan)
        ReportStart = ReportStart.Date + ts

    End Sub

    Public Sub SetStartDate(dt As Date)
        ReportStart = dt.Date + ReportStart.TimeOfDay
    End Sub

    Public Sub SetendDate(dt As Date)
        ReportEnd = dt.Date + ReportEnd.TimeOfDay
    End Sub

    Public ReadOnly Property TimePeriod As TimeSpan Implements IStartEndTimes.TimePeriod
        Get
            Return ReportEnd - ReportStart
        End Get
    End Property

    ' The base class holds these three, and VB needs its own members to name the interface.
    Private Sub AdvanceDatesByPeriodI(interval As DateInterval) Implements IStartEndTimes.AdvanceDatesByPeriod
        AdvanceDatesByPeriod(interval)
    End Sub

    Private ReadOnly Property GetEasySortFileNameI As String Implements IStartEndTimes.GetEasySortFileName
        Get
            Return GetEasySortFileName
        End Get
    End Property

    Private Function GetDateStringI() As String Implements IStartEndTimes.GetDateString
        Return GetDateString()
    End Function

    ''' <summary>
    ''' One more period past the end.
    ''' </summary>
    Public ReadOnly Property NextTime As Date Implements IStartEndTimes.NextTime
        Get
            ' This adds a fixed length, not a calendar unit. 1 Jan to 1 Feb is 31 days, so in a
            ' non-leap year the result is 4 Mar.
            Return ReportEnd + TimePeriod
        End Get
    End Property


    ''' <summary>
    ''' Picks, from year, month, week, day and hour, the unit whose one-step length from ReportStart
    ''' is nearest the current span. The first unit is taken unconditionally. Each later unit
    ''' replaces the choice when it is nearer than the unit examined just before it, which is not
    ''' necessarily the current choice.
    ''' </summary>
    Public Function GetNearestPeriod() As DateInterval

        Dim period As TimeSpan = ReportEnd - ReportStart
        Dim nearestp As TimeSpan
        Dim nearestsnoday As DateInterval
        Dim lastperiod As DateInterval
        Dim count As Integer = 0
        Dim newrp As New List(Of ReportPeriods)
        newrp.Add(ReportPeriods.Year)
        newrp.Add(ReportPeriods.Month)
        newrp.Add(ReportPeriods.Week)
        newrp.Add(ReportPeriods.Day)
        newrp.Add(ReportPeriods.Hour)
        Dim nearestfitday As DateInterval
        For Each dtst As ReportPeriods In newrp
            nearestsnoday = dtst
            Dim newnearsttime As TimeSpan = DateAdd(nearestsnoday, 1, ReportStart) - ReportStart
            If count > 0 Then
                ' If each entry advances by the unit it names and the span is 7 days from 1 Jan:
                ' year (365 d), then month (24 d off beats 358), then week (0 beats 24). Day (6 d
                ' off against 0) and hour (6 d 23 h off against the day's 6 d) do not replace it,
                ' so the result is Week.
                If Math.Abs(period.Ticks - newnearsttime.Ticks) < Math.Abs(period.Ticks - nearestp.Ticks) Then
                    nearestfitday = nearestsnoday
                End If
            Else
                nearestfitday = nearestsnoday
            End If
            nearestp = DateAdd(nearestsnoday, 1, ReportStart) - ReportStart
            lastperiod = nearestsnoday
            count += 1
        Next

        Return nearestfitday


    End Function

    Public ReadOnly Property OverOneMonth As Boolean
        Get
            Dim period As TimeSpan = ReportEnd - ReportStart
            ' This compares month and year numbers, not elapsed time. 31 Jan to 1 Feb gives True,
            ' and 1 Dec to 1 Jan of the next year gives True through the year test, even though
            ' the month difference is -11.
            Dim nummonths As Integer = ReportEnd.Month - ReportStart.Month
            If nummonths > 0 Then
                Return True
            ElseIf ReportEnd.Year > ReportStart.Year Then
                Return True

            End If
            Return False
        End Get
    End Property

    Public Overrides Property ReportStart As Date
        Get
            Return MyBase.ReportStart
        End Get
        Set(value As Date)
            ' The value is stored before the event is raised, so handlers read the new value. The
            ' event fires even when the value is unchanged.
            MyBase.ReportStart = value

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(ReportStart)))
        End Set
    End Property

    Public Overrides Property ReportEnd As Date
        Get
            Return MyBase.ReportEnd
        End Get
        Set(value As Date)
            MyBase.ReportEnd = value

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(ReportEnd)))
        End Set
    End Property

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Passing a form makes the file name start with that form's Name.
    ''' </summary>
    Public Overridable Sub Serialise(Optional frm As Form = Nothing)
        If frm IsNot Nothing Then
            _ser.Path = frm.Name & "_LastReportDate.dat"
        End If
        _ser.Serialise(Me)
    End Sub
    Public Shared Function Desirialise(Optional frm As Form = Nothing) As DevStartEndDates
        If frm IsNot Nothing Then
            _ser.Path = frm.Name & "_LastReportDate.dat"
        End If
        Return _ser.Deserialise(Of DevStartEndDates)()

    End Function

    ''' <summary>
    ''' Computes the period that contains a given moment. The start is the latest scheduled
    ''' occurrence before that moment or, except in the hourly case, exactly at it.
    ''' </summary>
    Private Class RSECurrent

        Property ReportStart As Date
        Property ReportEnd As Date

        Sub New(rdns As IReportDataNoStartDate, dtcurrent As Date)
            InitFromCurrent(rdns, dtcurrent)
        End Sub

        Private Sub InitFromCurrent(rnds As IReportDataNoStartDate, dtcurrent As Date)
            Dim rpst As IReportDataNoStartDate = rnds

            ' Any interval not listed, such as Quarter or Minute, leaves ReportStart at its
            ' default Date, and ReportEnd is still one interval after it.
            Select Case rnds.ReportInterval
                Case DateInterval.Hour
                    ReportStart = GetStartFromHourly(dtcurrent, rpst.TimeofDay)
                Case DateInterval.Day
                    ReportStart = GetStartFromDayly(dtcurrent, rpst.TimeofDay)

                Case DateInterval.Weekday, DateInterval.WeekOfYear ' weekly
                    ReportStart = GetStartFromDayofweek(rpst.DayOfWeek, dtcurrent, rpst.TimeofDay)
                Case DateInterval.Month
                    ReportStart = GetStartFromDayofmonth(rpst.DayofMonth, dtcurrent, rpst.TimeofDay)
                Case DateInterval.Year
                    ReportStart = GetstartFromYear(rpst.Month, rpst.DayofMonth, dtcurrent, rpst.TimeofDay)

            End Select
            ReportEnd = DateAdd(rpst.ReportInterval, 1, ReportStart)
            rpst = Nothing

        End Sub

        ''' <summary>
        ''' Only minutes and seconds are used, and the hour of timehrs is ignored. Example:
        ''' scheduled at :15, now 10:40 gives 10:15, and now 10:10 gives 10:10 - 1 h - 10 min + 15
        ''' min = 09:15. An exact match also goes back an hour, and dtnow's sub-second part is kept.
        ''' </summary>
        Public Function GetStartFromHourly(dtnow As Date, timehrs As Date) As Date
            Dim rmins As TimeSpan = New TimeSpan(0, dtnow.Minute, dtnow.Second)
            Dim smins As TimeSpan = New TimeSpan(0, timehrs.TimeOfDay.Minutes, timehrs.TimeOfDay.Seconds)
            Dim startdate As Date
            If rmins > smins Then
                startdate = dtnow - (rmins - smins)
            Else
                startdate = dtnow - New TimeSpan(1, 0, 0) - rmins + smins
            End If
            Return startdate
        End Function

        Public Function GetstartFromYear(monthofyear As Integer, dateofomonth As Integer, dtnow As Date, mtimeofday As Date) As Date
            ' DateTime throws ArgumentOutOfRangeException when the month and day do not exist in
            ' dtnow's year, such as 29 February in a non-leap year.
            Dim startdate As Date = New DateTime(dtnow.Year, monthofyear, dateofomonth)
            startdate = startdate.Add(mtimeofday.TimeOfDay)
            If startdate > dtnow Then
                startdate = startdate.AddYears(-1)
            End If
            Return startdate

        End Function

        Public Function GetStartFromDayofmonth(dateofomonth As Integer, dtnow As Date, mtimeofday As Date) As Date
            ' Example: day 20 at 09:00 with now at 08:00 on 15 March gives 20 March, which is
            ' later, so the result is 20 February at 09:00. A day the current month lacks, such as
            ' 31 in April, makes DateTime throw.
            Dim startdate As Date = New DateTime(dtnow.Year, dtnow.Month, dateofomonth)
            startdate = startdate.Add(mtimeofday.TimeOfDay)
            If startdate > dtnow Then
                startdate = startdate.AddMonths(-1)
            End If
            Return startdate

        End Function


        Public Function GetStartFromDayly(dtnow As Date, mtimeofday As Date) As Date
            ' Example: 06:00 with now at 05:00 on the 10th is still ahead, so the result is 06:00
            ' on the 9th. An equal time returns today.
            Dim startdate As Date = dtnow.Date + mtimeofday.TimeOfDay
            If startdate > dtnow Then
                If dtnow = Date.MinValue Then
                    dtnow = Now
                End If
                Return DateAdd(DateInterval.Day, -1, startdate)
            Else
                Return startdate
            End If

        End Function

        Public Function GetStartFromDayofweek(Reportdw As DayOfWeek, dtnow As Date, mtimeofday As Date) As Date
            ' DayOfWeek runs from Sunday 0 to Saturday 6, and dayofdiff is always zero or
            ' negative. Example: Friday (5) from Wednesday (3) gives 5 - 3 - 7 = -5, the previous
            ' Friday, and Monday (1) gives -2. The same day goes back 7 days only if the scheduled
            ' time is still ahead.
            Dim crtdayofweek = dtnow.DayOfWeek
            Dim dayofdiff As Integer
            If Reportdw > crtdayofweek Then
                dayofdiff = Reportdw - crtdayofweek - 7
            ElseIf Reportdw = crtdayofweek Then
                If mtimeofday.TimeOfDay > dtnow.TimeOfDay Then
                    dayofdiff = Reportdw - crtdayofweek - 7
                Else
                    dayofdiff = Reportdw - crtdayofweek
                End If
            Else
                dayofdiff = Reportdw - crtdayofweek
            End If
            Return dtnow.Date.AddDays(dayofdiff) + mtimeofday.TimeOfDay

        End Function

        Public Overridable Function GetDateString() As String
            Return "From " & GPI.Dates.Standard.GetAusLongDate(ReportStart) & " to " & GPI.Dates.Standard.GetAusLongDate(ReportEnd)
        End Function

        Public Overrides Function ToString() As String
            Return GetDateString()
        End Function

    End Class


End Class
