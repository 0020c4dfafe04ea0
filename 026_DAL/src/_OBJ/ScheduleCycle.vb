' Decides when recurring scheduled events fall due and stores how far through a cycle a schedule
' has got. DateHelper turns the gap between two dates into fractional months or years, or into
' whole interval counts, and rounds them onto cycle boundaries. ScheduleCycle is a stored row that
' holds either an interval (kept as an offset from EMPTYDATE in EventTime) or a month count, plus
' a limit on how many events fire. It reads its owning ScheduledEvent (sev) to decide whether
' monthly mode applies and how many events fit. IsEventTime passes a cycle window to the nested
' CycleChecker, which counts elapsed periods, compares them with the stored EventIndex and saves
' progress through ScheduledEventSaver, so that saver must be assigned before any firing or reset
' call.
Imports System.ComponentModel.DataAnnotations
Imports DAL.Interfaces
Imports DAL.Serv
Imports GPI.Dates.Standard
Imports NMApp
Imports SQLLib

Namespace OBJ

''' <summary>
''' Shared, stateless date arithmetic for the cycle logic; the month and year helpers treat every
''' month as 31 days when measuring the part below a whole month.
''' </summary>
Public Class DateHelper
    ''' <summary>
    ''' Whole calendar months from the year and month fields, plus the day-and-time offset divided
    ''' by 31; e.g. Jan 15 10:00 to Mar 20 10:00 gives 2 + 5/31 ≈ 2.16. The offset is negative when
    ''' dtnow's day is earlier in its month, so Jan 20 to Mar 15 gives 2 − 5/31 ≈ 1.84.
    ''' </summary>
    Public Shared Function GetTotalMonths(ByVal FirstEvent As Date, ByVal dtnow As Date) As Double
        Dim totalmonths As Double = (dtnow.Year - FirstEvent.Year) * 12 + dtnow.Month - FirstEvent.Month
        Dim tsnow As New TimeSpan(dtnow.Day, dtnow.Hour, dtnow.Minute, dtnow.Second)
        Dim tsStart As New TimeSpan(FirstEvent.Day, FirstEvent.Hour, FirstEvent.Minute, FirstEvent.Second)
        Dim tsDiff As TimeSpan = tsnow - tsStart
        Return totalmonths + tsDiff.TotalDays / 31
    End Function
    ''' <summary>
    ''' Same scheme in years: year difference, month difference over 12, and the day-and-time offset
    ''' over 31 and then over 12; e.g. 2020-03-01 to 2022-09-01 gives 2 + 6/12 = 2.5.
    ''' </summary>
    Public Shared Function GetTotalYears(ByVal FirstEvent As Date, ByVal dtnow As Date) As Double
        Dim totalyrs As Double = dtnow.Year - FirstEvent.Year
        totalyrs += (dtnow.Month - FirstEvent.Month) / 12
        Dim tsnow As New TimeSpan(dtnow.Day, dtnow.Hour, dtnow.Minute, dtnow.Second)
        Dim tsStart As New TimeSpan(FirstEvent.Day, FirstEvent.Hour, FirstEvent.Minute, FirstEvent.Second)
        Dim tsDiff As TimeSpan = tsnow - tsStart
        Return totalyrs + tsDiff.TotalDays / 31 / 12
    End Function

    ''' <summary>
    ''' Rounds the elapsed months up to the next multiple of NumMonthsinCycle and adds that many
    ''' months to FirstEvent. Adding 0.49999999 before CInt makes the rounding work as a ceiling:
    ''' 2.16 months in a 3-month cycle gives 0.72 + 0.5 → 1 → 3 months. An exact multiple is first
    ''' pulled down by CheckSmallDiffIncrease, so 6 months becomes 5.99, stays at 6, and dtnow's own
    ''' boundary is returned rather than the next one.
    ''' </summary>
    Public Shared Function GetNextMonthlyCycleFromDate(ByVal FirstEvent As Date, ByVal dtnow As Date, ByVal NumMonthsinCycle As Integer) As Date
        Dim numMonths = GetTotalMonths(FirstEvent, dtnow)
        numMonths = CheckSmallDiffIncrease(numMonths)
        numMonths = CInt(numMonths / NumMonthsinCycle + 0.49999999) * NumMonthsinCycle
        Dim dtsvNext As Date = DateAdd(DateInterval.Month, numMonths, FirstEvent)
        Return dtsvNext
    End Function
    ''' <summary>
    ''' Yearly form of the same ceiling: 2.5 years in a 2-year cycle gives 1.25 + 0.5 → 2, so the
    ''' result is FirstEvent plus 4 years.
    ''' </summary>
    Public Shared Function GetNextAnnualCycleFromDate(ByVal FirstEvent As Date, ByVal dtnow As Date, ByVal NumYearsInCycle As Integer) As Date
        Dim numYears = GetTotalYears(FirstEvent, dtnow)
        numYears = CheckSmallDiffIncrease(numYears)
        numYears = CInt(numYears / NumYearsInCycle + 0.49999999) * NumYearsInCycle
        Dim dtsvNext As Date = DateAdd(DateInterval.Year, numYears, FirstEvent)
        Return dtsvNext
    End Function


    ''' <summary>
    ''' Counts completed cycles by subtracting 0.49999999 before CInt, which works as a floor for
    ''' positive values: 5.5 years in a 2-year cycle gives 2.75 − 0.5 → 2. On an exact boundary the
    ''' nudge below the integer drops the count by one, so exactly 4 years in a 2-year cycle gives
    ''' 1.
    ''' </summary>
    Public Shared Function GetWholePeriodsinYearlyCycle(ByVal FirstEvent As Date, ByVal dtnow As Date, ByVal NumYearsInCycle As Integer) As Integer
        Dim numYears = GetTotalYears(FirstEvent, dtnow)
        numYears = CheckSmallDiffIncrease(numYears)
        Dim ncount As Integer = CInt(numYears / NumYearsInCycle - 0.49999999)
        Return ncount
    End Function

    ''' <summary>
    ''' Monthly form, used by CycleChecker.GetCurrentIndex: 7.3 months in a 3-month cycle gives 2.43
    ''' − 0.5 → 2, while exactly 6 months becomes 5.99 and counts as 1.
    ''' </summary>
    Public Shared Function GetWholePeriodsinMonthlyCycle(ByVal FirstEvent As Date, ByVal dtnow As Date, ByVal NumMonthsInCycle As Integer) As Integer
        Dim numMonths = GetTotalMonths(FirstEvent, dtnow)
        numMonths = CheckSmallDiffIncrease(numMonths)
        Dim ncount As Integer = CInt(numMonths / NumMonthsInCycle - 0.49999999)
        Return ncount
    End Function

    ''' <summary>
    ''' Number of whole ts intervals between the two dates, truncated toward zero; e.g. 65 minutes
    ''' with a 30-minute ts gives 2. ts must be non-zero, and a dtnow before FirstEvent gives zero
    ''' or a negative count.
    ''' </summary>
    Public Shared Function GetWholeTimspanCount(ByVal FirstEvent As Date, ByVal dtnow As Date, ByVal ts As TimeSpan) As Integer

        Dim ts1 = dtnow - FirstEvent
        Dim ncount As Integer = CInt(Math.Truncate(ts1.Ticks / (ts.Ticks)))

        Return ncount
    End Function

    ''' <summary>
    ''' Moves a value lying within 1e-7 of a whole number 0.01 away from it. A value slightly above
    ''' goes further up, while an exact integer or a value slightly below goes down, so 3.0 becomes
    ''' 2.99. The callers' ceiling and floor steps then treat exact boundaries the same way.
    ''' </summary>
    Private Shared Function CheckSmallDiffIncrease(ByVal val As Double) As Double


        Dim diff = val - CInt(val)
        If Math.Abs(diff) < 0.0000001 Then
            If diff > 0 Then
                val += 0.01
            Else
                val -= 0.01
            End If
        End If
        Return val

    End Function

    ''' <summary>
    ''' Splits a seconds total into days, hours, minutes and seconds; e.g. 90061 gives 1 day, 1
    ''' hour, 1 minute and 1 second. The nested checks leave hours and days at zero when the smaller
    ''' unit is already zero.
    ''' </summary>
    Public Shared Function GetTimeSpanFromSeconds(ByVal totalsecs As Integer) As TimeSpan
        Dim mins As Integer = totalsecs \ 60
        Dim hours As Integer
        Dim days As Integer
        If mins > 0 Then
            hours = mins \ 60
            If hours > 0 Then
                days = hours \ 24
            End If
        End If
        Dim tsSched = New TimeSpan(days, hours Mod 24, mins Mod 60, totalsecs Mod 60)
        Return tsSched
    End Function

End Class
''' <summary>
''' Stored recurrence settings for one ScheduledEvent, plus the run state (LastEvent, EventIndex)
''' that IsEventTime moves forward.
''' </summary>
Public Class ScheduleCycle
    Inherits SqlObject

    ''' <summary>
    ''' Created on first use and shared; its strings name properties in OnValueChanged notices.
    ''' </summary>
    Private Shared _Prop As XProp
    Private _LastEvent As Date

    Private _EventIndex As Integer
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Class XProp
        Inherits PropListBase
        Public EventTime As String = "EventTime"
        Public IsMaximum As String = "IsMaximum"
        Public NumberOfMonths As String = "NumberOfMonths"
        Public NumberOfEvents As String = "NumberOfEvents"
        Public IsMonthly As String = "IsMonthly"
        Public LastEvent As String = "LastEvent"
        Public EventIndex As String = "EventIndex"
    End Class
    ''' <summary>
    ''' Table and key column that the SqlObject base uses for this row.
    ''' </summary>
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "ScheduleCycles"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "ScheduleCycle_ID"
        End Get
    End Property
    ''' <summary>
    ''' Defaults are a zero interval, one month, 25 events and interval mode; IsMaximum is set
    ''' through its field, so the 25 is not recalculated here.
    ''' </summary>
    Public Sub New()
        _LastEvent = EMPTYDATE
        _EventTime = EMPTYDATE
        _IsMaximum = True
        _NumberOfMonths = 1
        _NumberOfEvents = 25
        _IsMonthly = False
    End Sub

    ''' <summary>
    ''' Start of the last period that IsEventTime matched.
    ''' </summary>
    Public Property LastEvent As Date
        Get
            Return _LastEvent
        End Get
        Set(value As Date)
            _LastEvent = value
        End Set
    End Property
    ''' <summary>
    ''' Next period index still due to fire; the checker acts only on periods at or above it.
    ''' </summary>
    Public Property EventIndex As Integer
        Get
            Return _EventIndex
        End Get
        Set(ByVal value As Integer)
            _EventIndex = value
        End Set
    End Property


    Protected _EventTime As Date
    ''' <summary>
    ''' Holds the interval as a date offset from EMPTYDATE; EventTimespan and the NumberOf*
    ''' properties read it and rebuild it.
    ''' </summary>
    Public Overridable Property EventTime() As Date
        Get
            Return _EventTime
        End Get
        Set(ByVal value As Date)
            _EventTime = value
        End Set
    End Property
    Protected _IsMaximum As Boolean
    ''' <summary>
    ''' Turning the limit on recalculates NumberOfEvents from the parent cycle and announces that
    ''' change; turning it off keeps the current count.
    ''' </summary>
    Public Overridable Property IsMaximum As Boolean
        Get
            Return _IsMaximum
        End Get
        Set(ByVal value As Boolean)
            _IsMaximum = value
            If value Then
                _NumberOfEvents = GetMaxEventCount()
                Me.OnValueChanged(Prop.NumberOfEvents)
            End If
        End Set
    End Property
    Protected _NumberOfMonths As Integer
    ''' <summary>
    ''' The change is announced under NumberOfEvents rather than NumberOfMonths.
    ''' </summary>
    Public Overridable Property NumberOfMonths As Integer
        Get
            Return _NumberOfMonths
        End Get
        Set(ByVal value As Integer)
            _NumberOfMonths = value
            Me.OnValueChanged(Prop.NumberOfEvents)
        End Set
    End Property
    Protected _NumberOfEvents As Integer
    Public Overridable Property NumberOfEvents As Integer

        Get
            Return _NumberOfEvents
        End Get
        Set(ByVal value As Integer)
            _NumberOfEvents = value
        End Set
    End Property
    Protected _IsMonthly As Boolean

    ''' <summary>
    ''' With a parent, monthly mode holds only for Monthly cycles and for Yearly cycles with a count
    ''' above two; every other case reads False. Code in this class reads _IsMonthly directly, so
    ''' only GetMaxEventCount goes through this rule.
    ''' </summary>
    Public Overridable Property IsMonthly As Boolean
        Get
            If sev IsNot Nothing Then
                If sev.Cycle = service.EventCycle.Monthly Then Return _IsMonthly
                If sev.Cycle = service.EventCycle.Yearly Then
                    If sev.CycleCount > 2 Then Return _IsMonthly

                End If
                Return False
            Else
                Return _IsMonthly
            End If
        End Get

        Set(ByVal value As Boolean)
            _IsMonthly = value
        End Set
    End Property
    Public Shared ReadOnly Property DB As ScheduleCycleSv
        Get
            Return ScheduleCycleSv.Inst
        End Get
    End Property

    Protected _sev As ScheduledEvent
    Public Overridable Property sev() As ScheduledEvent
        Get
            Return _sev
        End Get

        Set(ByVal value As ScheduledEvent)
            _sev = value
        End Set
    End Property

    ''' <summary>
    ''' Interval between events in interval mode; zero for a new cycle.
    ''' </summary>
    Public ReadOnly Property EventTimespan() As TimeSpan
        Get
            Return _EventTime - EMPTYDATE
        End Get
    End Property

    ''' <summary>
    ''' CheckNumberAtt sits on this property but validates the whole object through the validation
    ''' context.
    ''' </summary>
    <CheckNumberAtt()>
    Public Property NumberOfMinutes() As Integer
        Get
            Return (_EventTime - EMPTYDATE).Minutes
        End Get
        Set(value As Integer)
            ' Rebuilding the TimeSpan drops seconds and carries overflow upward: setting 90
            ' minutes with 0 hours gives 1 hour 30 minutes, and the getter then reads 30.
            Dim ts = _EventTime - EMPTYDATE
            _EventTime = EMPTYDATE + New TimeSpan(ts.Days, ts.Hours, value, 0)
            OnValueChanged(Prop.NumberOfEvents)
        End Set
    End Property
    Public Property NumberOfHours() As Integer
        Get
            Return (_EventTime - EMPTYDATE).Hours
        End Get
        Set(value As Integer)
            Dim ts = _EventTime - EMPTYDATE
            ' Hours of 24 or more roll into days in the same way.
            _EventTime = EMPTYDATE + New TimeSpan(ts.Days, value, ts.Minutes, 0)
            OnValueChanged(Prop.NumberOfEvents)
        End Set
    End Property
    Public Property NumberOfDays() As Integer
        Get
            Return (_EventTime - EMPTYDATE).Days
        End Get
        Set(value As Integer)
            Dim ts = _EventTime - EMPTYDATE
            ' Unlike the hour and minute setters, this one raises no change notice.
            _EventTime = EMPTYDATE + New TimeSpan(value, ts.Hours, ts.Minutes, 0)
        End Set
    End Property


    ''' <summary>
    '''get max event count based on cycle
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Public Function GetMaxEventCount() As Integer
        ' Goes through IsMonthly, so the parent's cycle kind decides the mode. In interval mode it
        ' returns how many intervals fit in the parent's cycle timespan, truncated; e.g. a one-day
        ' span and a 2-hour interval give 12. A zero interval gives 1, and with no parent the
        ' current count is kept.
        If Not IsMonthly Then
            Dim ticks = EventTimespan.Ticks

            Dim maxEvents As Double
            If ticks Then
                If sev IsNot Nothing Then
                    Dim sts = sev.GETCycleTimespan()
                    maxEvents = Math.Truncate(sts.Ticks / ticks)

                Else
                    Return _NumberOfEvents
                End If
            Else
                maxEvents = 1
            End If

            Return maxEvents

        Else
            ' Monthly mode divides the parent's months by NumberOfMonths and truncates, so 12 and
            ' 5 give 2; zero months gives 1, and with no parent the current count is kept.
            If _NumberOfMonths Then
                If sev Is Nothing Then Return _NumberOfEvents
                Return CInt(Math.Truncate(sev.GetMonths() / _NumberOfMonths))
            Else
                Return 1
            End If
        End If
    End Function
    ''' <summary>
    ''' Parent's NotName, or an empty string when there is no parent.
    ''' </summary>
    Public ReadOnly Property NotName() As String
        Get
            If _sev IsNot Nothing Then
                Return _sev.NotName
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Copies the settings and primary key but not the parent, LastEvent, EventIndex or saver, so
    ''' the copy starts with index 0 and an EMPTYDATE last event.
    ''' </summary>
    Public Function CloneMewithoutparent() As ScheduleCycle
        Dim sc As New ScheduleCycle
        CopyMewithoutParent(sc)
        Return sc
    End Function
    Public Sub CopyMewithoutParent(ByVal sctarget As ScheduleCycle)
        With sctarget
            ._EventTime = _EventTime
            ._IsMaximum = _IsMaximum
            ._NumberOfMonths = _NumberOfMonths
            ._NumberOfEvents = _NumberOfEvents
            ._IsMonthly = _IsMonthly
            .PrimaryKey = PrimaryKey
        End With
    End Sub
    ''' <summary>
    ''' Same settings copy with the parent reference shared, so the clone reads the same
    ''' ScheduledEvent object; run state and saver are still not copied.
    ''' </summary>
    Public Function CloneMe() As ScheduleCycle
        Dim sc As New ScheduleCycle
        CopyMe(sc)
        sc.sev = sev
        Return sc
    End Function

    Public Sub CopyMe(ByVal sctarget As ScheduleCycle)
        With sctarget
            ._EventTime = _EventTime
            ._IsMaximum = _IsMaximum
            ._NumberOfMonths = _NumberOfMonths
            ._NumberOfEvents = _NumberOfEvents
            ._IsMonthly = _IsMonthly
            .PrimaryKey = PrimaryKey
            .sev = sev

        End With


    End Sub
    ''' <summary>
    ''' Month phrase for EventsDescription: 3 gives "3 Months", while 1 or less gives "Month".
    ''' </summary>
    Private ReadOnly Property nummonths() As String
        Get
            Dim str As String
            If _NumberOfMonths > 1 Then
                str = _NumberOfMonths & " Months"
            Else
                str = "Month"
            End If
            Return str
        End Get
    End Property
    ''' <summary>
    ''' Returns a phrase that starts with a space, with "and" in front when prevstr is non-empty,
    ''' plural above 1 and empty for 0; e.g. (2, Hour, " 1 Day") gives " and 2 Hours".
    ''' </summary>
    Private Function GetPlural(ByVal ncount As Integer, ByVal str As String, ByVal prevstr As String) As String
        If ncount > 1 Then
            If prevstr = "" Then
                Return " " & ncount & " " & str & "s"
            Else
                Return " and " & ncount & " " & str & "s"
            End If
        ElseIf ncount = 0 Then
            Return ""
        Else
            If prevstr = "" Then
                Return " " & ncount & " " & str
            Else
                Return " and " & ncount & " " & str
            End If
        End If

    End Function

    ''' <summary>
    ''' Joins the non-zero parts in day, hour, minute order: 1 day, 2 hours and 30 minutes give
    ''' "Every 1 Day and 2 Hours and 30 Minutes", and an all-zero interval gives just "Every".
    ''' </summary>
    Private Function GetTimestring() As String
        Dim str As String = ""
        str += GetPlural(NumberOfDays, "Day", str)
        str += GetPlural(NumberOfHours, "Hour", str)
        str += GetPlural(NumberOfMinutes, "Minute", str)


        Return "Every" & str
    End Function


    ' Bound by the hidden items of the back office's cycle editor (frmEventCycle); not stored.
    Public ReadOnly Property PeriodDescription As String
        Get
            Return EventsDescription
        End Get
    End Property
    ''' <summary>
    ''' These auto-properties only hold values; nothing in this class reads them.
    ''' </summary>
    Public Property EventPeriod As Integer
    Public Property NumberofPeriods As Integer
    Public Property Colour As System.Drawing.Color
    Public Property TimeofDay As Date
    Public Property PeriodStart As Integer
    Public Property DayOfWeek As System.DayOfWeek
    Public Property CallDefOnClose As Boolean

    ''' <summary>
    ''' Reads the fields rather than IsMonthly, so interval mode forced by the parent does not show
    ''' here. A 2-hour interval with the limit on gives "Every 2 Hours"; 3 months with 4 events
    ''' gives "Every 3 Months 4 times"; a limited monthly cycle with one event gives "1 time"
    ''' whatever the month count.
    ''' </summary>
    Public ReadOnly Property EventsDescription() As String
        Get
            If Not _IsMonthly Then
                If _IsMaximum Then
                    Return GetTimestring()

                Else
                    Return GetTimestring() & " " & _NumberOfEvents & " times"

                End If
            Else
                If _IsMaximum Then
                    Return "Every " & nummonths

                Else
                    If _NumberOfEvents > 1 Then
                        Return "Every " & nummonths & " " & _NumberOfEvents & " times"
                    Else
                        Return "1 time"
                    End If

                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Aligns the settings with the parent's cycle kind, matching the IsMonthly getter. Weekly and
    ''' Daily cycles, and Yearly cycles with a count below three, switch to interval mode with zero
    ''' months; Monthly cycles are left as they are.
    ''' </summary>
    Public Sub SetNumbersFromParent()
        If sev IsNot Nothing Then
            Select Case sev.Cycle
                Case service.EventCycle.Monthly

                Case service.EventCycle.Weekly
                    _NumberOfMonths = 0
                    _IsMonthly = False
                Case service.EventCycle.Yearly
                    If sev.CycleCount < 3 Then
                        _NumberOfMonths = 0
                        _IsMonthly = False

                    End If
                Case service.EventCycle.Daily
                    If sev.CycleCount < 3 Then
                        ' Short daily cycles lose the day part through the property setter, which
                        ' keeps hours and minutes and zeroes seconds.
                        NumberOfDays = 0
                    End If
                    _NumberOfMonths = 0
                    _IsMonthly = False
            End Select

        End If

    End Sub
    ''' <summary>
    ''' Stores this cycle. ResetIfDone, ResetAndSave and every matched period in IsEventTime call it
    ''' without a null check, so it must be set first.
    ''' </summary>
    Private _ScheduledEventSaver As IScheduledEventSaver
    Public Property ScheduledEventSaver As IScheduledEventSaver
        Get
            Return _ScheduledEventSaver
        End Get
        Set(value As IScheduledEventSaver)
            _ScheduledEventSaver = value
        End Set
    End Property

    ''' <summary>
    ''' Date of the event after index, counted from lastEventCycle: a 2-month cycle with index 0
    ''' gives lastEventCycle plus 2 months, and a 30-minute interval with index 3 gives plus 2
    ''' hours.
    ''' </summary>
    Friend Function GetNextEvent(ByVal lastEventCycle As Date, ByVal index As Integer) As Date
        If _IsMonthly Then
            Dim dt1 = DateAdd(DateInterval.Month, (index + 1) * _NumberOfMonths, lastEventCycle)
            Return dt1
        Else
            Dim dt1 = EventTimespan.Ticks * (index + 1)
            Return lastEventCycle + New TimeSpan(dt1)
        End If
    End Function
    ''' <summary>
    ''' Once the index reaches the last event, e.g. 24 of 25, it goes back to 0 and is saved;
    ''' LastEvent is left unchanged.
    ''' </summary>
    Friend Sub ResetIfDone()
        If _EventIndex >= _NumberOfEvents - 1 Then
            ADebug.DebugBase.Current?.DebugWrite("resetting event index from " & _EventIndex & " to 0 ")
            _EventIndex = 0
            _ScheduledEventSaver.SaveCycle(Me)
        End If
    End Sub

    ''' <summary>
    ''' Marks period i as handled: the next index to fire becomes i + 1 and LastEvent becomes that
    ''' period's start, then the row is saved. The caller does not use the True result.
    ''' </summary>
    Private Function SaveEventInc(ByVal dtbegin As Date, ByVal dtend As Date, ByVal i As Integer)
        _EventIndex = i + 1
        _LastEvent = dtbegin
        _ScheduledEventSaver.SaveCycle(Me)
        ADebug.DebugBase.Current?.DebugWrite("Found event in period from " & NMApp.Formatting.DateFMT.DateandTime(dtbegin) & " to " & NMApp.Formatting.DateFMT.DateandTime(dtend) & " event index " & i)
        Return True
    End Function


    ''' <summary>
    ''' A new checker per call holds the window: lastCycle is where period 0 starts, and
    ''' nexteventcycle closes the window when IsMaximum is on.
    ''' </summary>
    Public Function IsEventTime(ByVal lastCycle As Date, ByVal dtnow As Date, ByVal nexteventcycle As Date) As Boolean
        Dim chkr As New CycleChecker(Me, lastCycle, nexteventcycle)
        Return chkr.IsEventTime(dtnow)
    End Function


    ''' <summary>
    ''' Works out which period of the current window dtnow falls in and whether that period still
    ''' has to fire; it reads and updates the parent's fields directly.
    ''' </summary>
    Private Class CycleChecker
        Dim Parent As ScheduleCycle

        Dim lastCycle As Date
        Dim nexteventcycle As Date
        Public Sub New(ByVal parent As ScheduleCycle, ByVal lasttCycle As Date, ByVal nexteventcycle As Date)
            lastCycle = lasttCycle
            Me.nexteventcycle = nexteventcycle
            Me.Parent = parent
        End Sub

        ''' <summary>
        ''' With IsMaximum the limit is time (dtnow before nexteventcycle); otherwise the period
        ''' index must be below NumberOfEvents.
        ''' </summary>
        Private Function IsunderMax(ByVal dtnow As Date, ByVal index As Integer) As Boolean
            If Parent._IsMaximum Then
                Return dtnow < nexteventcycle
            Else
                If index < Parent._NumberOfEvents Then
                    Return True
                Else
                    Return False
                End If
            End If

        End Function

        ''' <summary>
        ''' Period index of dtnow counted from lastCycle; this parameter hides the field of the same
        ''' name, and IsEventTime passes the field. Monthly mode uses the floor helper, so an exact
        ''' month boundary still counts as the earlier period. Interval mode truncates and needs a
        ''' non-zero EventTimespan.
        ''' </summary>
        Friend Function GetCurrentIndex(ByVal dtnow As Date, ByVal lastCycle As Date) As Integer
            Dim curevnt As Integer
            If Parent._IsMonthly Then
                curevnt = DateHelper.GetWholePeriodsinMonthlyCycle(lastCycle, dtnow, Parent._NumberOfMonths)

            Else
                curevnt = DateHelper.GetWholeTimspanCount(lastCycle, dtnow, Parent.EventTimespan)
            End If
            Return curevnt
        End Function

        ''' <summary>
        ''' Start of period index; GetNextEvent below gives the start of the following period.
        ''' </summary>
        Friend Function GetCurEvent(ByVal index As Integer) As Date
            Dim ts As Date
            If Parent._IsMonthly Then
                ts = DateAdd(DateInterval.Month, index * Parent._NumberOfMonths, lastCycle)
            Else
                ts = lastCycle + New TimeSpan(Parent.EventTimespan.Ticks * index)
            End If
            Return ts

        End Function

        Friend Function GetNextEvent(ByVal index As Integer) As Date
            Dim ts As Date

            If Parent._IsMonthly Then
                ts = DateAdd(DateInterval.Month, (index + 1) * Parent._NumberOfMonths, lastCycle)
            Else
                ts = lastCycle + New TimeSpan(Parent.EventTimespan.Ticks * (index + 1))
            End If
            Return ts
        End Function


        ''' <summary>
        ''' Example with lastCycle 8:00, a 30-minute interval and EventIndex 2: at 9:05 the index is
        ''' 2, so period 2 starting at 9:00 is saved, EventIndex becomes 3 and the call returns
        ''' True. A second poll at 9:07 finds 2 below 3 and returns False.
        ''' </summary>
        Public Function IsEventTime(ByVal dtnow As Date) As Boolean

            'in the first case the ts is not meant to be included because that
            'is how I set it up, in this case it includes the firstevent
            'meaning if the first event does no occur until 8:30 for the first test
            'it does not happen, So, if we arrive by the third test at 8:30
            'the third event is 8:30, so it would occur if the service is reset at 8:20
            Dim ts As Date = lastCycle
            Dim dtnext As Date
            Dim curevnt = GetCurrentIndex(dtnow, lastCycle)
            If IsunderMax(dtnow, curevnt) Then
                If curevnt >= Parent._EventIndex Then
                    dtnext = GetNextEvent(curevnt)
                    ts = GetCurEvent(curevnt)
                    Parent.SaveEventInc(ts, dtnext, curevnt)
                    ' The period is saved before this test, so a poll more than 10 minutes after
                    ' the period start uses it up without firing. A first poll at 9:15 for the
                    ' 9:00 period returns False, and the next chance is 9:30.
                    If dtnow < ts + New TimeSpan(0, 10, 0) Then
                        Return True
                    Else
                        ADebug.DebugBase.Current?.DebugWrite("failed 10 minute test " & CStr(dtnow))

                    End If

                End If

            End If
            Return False
        End Function


    End Class

    ''' <summary>
    ''' Clears run state in memory only; ResetAndSave also stores it.
    ''' </summary>
    Public Sub Reset()
        _EventIndex = 0
        _LastEvent = EMPTYDATE
    End Sub

    Friend Sub ResetAndSave()
        Reset()
        _ScheduledEventSaver.SaveCycle(Me)
    End Sub

    ''' <summary>
    ''' Validates the interval fields of the whole object, whichever property carries the attribute.
    ''' </summary>
    Public Class CheckNumberAtt
        Inherits ValidationAttribute



        Sub New()
            MyBase.New("Number of Months should be geater than 0")


        End Sub
        Public Overrides ReadOnly Property RequiresValidationContext As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Monthly mode needs only a non-zero month count. In interval mode the check follows the
        ''' parent's cycle: daily cycles with a count of two or less ignore days, matching
        ''' SetNumbersFromParent clearing them. Longer daily, weekly, yearly and monthly cycles
        ''' accept any non-zero unit. With no parent or another cycle kind, validation passes.
        ''' </summary>
        Protected Overrides Function IsValid(value As Object, validationContext As ValidationContext) As ValidationResult
            If validationContext Is Nothing Then Return ValidationResult.Success
            Dim obj = CType(validationContext.ObjectInstance, ScheduleCycle)
            ' Reads _IsMonthly, not IsMonthly, so the parent rule does not apply here.
            If obj._IsMonthly Then
                If obj._NumberOfMonths = 0 Then Return New ValidationResult("Number of Months should be geater than 0")
            Else
                If obj._sev IsNot Nothing Then
                    Select Case obj._sev.Cycle
                        Case service.EventCycle.Daily


                            If obj.sev.CycleCount > 2 Then
                                Return Checkhoursdaysminutes(obj)
                            Else
                                Return CheckHoursandMinutes(obj)
                            End If



                        Case service.EventCycle.Weekly, service.EventCycle.Yearly, service.EventCycle.Monthly
                            Return Checkhoursdaysminutes(obj)
                    End Select
                End If


            End If
            Return ValidationResult.Success
        End Function

        Private Function Checkhoursdaysminutes(ByVal obj As ScheduleCycle) As ValidationResult
            If obj.NumberOfDays = 0 Then
                If obj.NumberOfHours = 0 Then
                    If obj.NumberOfMinutes = 0 Then
                        Return New ValidationResult("Please enter days,hours or minutes greater than 0")
                    End If
                End If
            End If
            Return ValidationResult.Success
        End Function
        Private Function CheckHoursandMinutes(ByVal obj As ScheduleCycle) As ValidationResult

            If obj.NumberOfHours = 0 Then
                If obj.NumberOfMinutes = 0 Then
                    Return New ValidationResult("Please enter hours or minutes greater than 0")
                End If
            End If
            Return ValidationResult.Success
        End Function
    End Class

End Class
End Namespace
