' Holds one scheduled notification as a database row and decides when it should fire. Timing comes
' from the Cycle, CycleCount, FirstEvent, OneOffEvent and NextCycle fields, while the name,
' groups, colour, image and reverse settings are read from and written to the attached
' NotifyEvent, so most of their setters need that parent assigned first. A caller polls
' IsEventTime with the current time. Free-schedule events fire once within ten minutes of
' FirstEvent. Other events work out the next cycle point, store it through the ScheduledEventSaver
' when it moves forward, and then either fire directly as one-off events or ask their
' ScheduleCycle parent. The description properties build the editor text, and XProp supplies the
' column names used for single-property saves.
#Region "Imports"

Imports System.ComponentModel.DataAnnotations
Imports NMApp
Imports NMApp.Misc
Imports NMApp.service
Imports NMApp.Formatting

#End Region


Namespace OBJ

    ''' <summary>
    ''' Stored in ScheduledEvents keyed by ScheduledEvent_ID; the IZoneParentOBJ members return "",
    ''' 0 or Nothing when no zone is attached.
    ''' </summary>
    Public Class ScheduledEvent
        Inherits SQLLib.SqlObject
        Implements DAL.Interfaces.IZoneParentOBJ



        ''' <summary>
        ''' Created on the first read of Prop and then shared by every instance.
        ''' </summary>
        Private Shared _Prop As XProp
        Public Shared ReadOnly Property Prop As XProp
            Get
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property


        Public Overrides ReadOnly Property GetTableName As String
            Get
                Return "ScheduledEvents"
            End Get
        End Property


        Public Overrides ReadOnly Property PrimaryKeyName As String
            Get
                Return "ScheduledEvent_ID"
            End Get
        End Property






        ''' <summary>
        ''' Used on ScheduleCycle_Parent: a recurring event must have a cycle attached, and a
        ''' one-off event needs none.
        ''' </summary>
        Public Class CheckParentValidator
            Inherits ValidationAttribute

            Public Sub New()

                MyBase.New("Please create events for the cycle")

            End Sub

            Public Overrides ReadOnly Property RequiresValidationContext As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' A non-null value reaches End Function and returns Nothing, which equals
            ''' ValidationResult.Success, so it passes.
            ''' </summary>
            Protected Overrides Function IsValid(value As Object, validationContext As ValidationContext) As ValidationResult

                ' Without a context the owning event can't be read, so the check is skipped rather
                ' than failed.
                If validationContext Is Nothing Then Return ValidationResult.Success
                Dim SchedEvent As ScheduledEvent = validationContext.ObjectInstance
                If SchedEvent._OneOffEvent Then Return ValidationResult.Success
                If value Is Nothing Then Return New ValidationResult(ErrorMessage)
            End Function


        End Class

        Public Class EVTimeValidator
            Inherits ValidationAttribute

            Public Sub New()
                MyBase.New("Event time must be set in the Future")
            End Sub

            Public Overrides ReadOnly Property RequiresValidationContext As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Only an uncompleted free-schedule event is checked; recurring and completed events
            ''' always pass.
            ''' </summary>
            Protected Overrides Function IsValid(value As Object, validationContext As ValidationContext) As ValidationResult

                If validationContext Is Nothing Then Return ValidationResult.Success
                Dim pParent As ScheduledEvent = Nothing
                pParent = validationContext.ObjectInstance
                If pParent.Cycle = EventCycle.FreeSchedule Then
                    If Not pParent.IsCompleted Then
                        ' The 15-second margin means that, at 12:00:00, a FirstEvent of 12:00:10
                        ' fails and 12:00:20 passes.
                        If pParent.FirstEvent < Now.AddSeconds(15) Then Return New ValidationResult(ErrorMessage)
                    End If
                End If
                Return ValidationResult.Success
            End Function

        End Class
        ''' <summary>
        ''' Copied into a CurrentMessage by SetMsgmachineId; an empty string means no machine is
        ''' set.
        ''' </summary>
        Public Property SMachineID As String = ""

        Public Property EventType As ScheduledEventType = ScheduledEventType.Standard

        ''' <summary>
        ''' Comma-separated tag numbers, split by GetTagList and rebuilt by Settaglist.
        ''' </summary>
        Public Property NFCTags As String = ""

        Private _IsCompleted As Boolean
        Public Property IsCompleted As Boolean
            Get
                Return _IsCompleted
            End Get
            Set(ByVal value As Boolean)
                _IsCompleted = value
            End Set
        End Property

        ''' <summary>
        ''' Last cycle point stored by IsEventTime; both reset methods set it back to EMPTYDATE.
        ''' </summary>
        Private _NextCycle As Date = GPI.Dates.Standard.EMPTYDATE
        Public Property NextCycle As Date
            Get
                Return _NextCycle
            End Get
            Set(ByVal value As Date)
                _NextCycle = value
            End Set
        End Property


        ''' <summary>
        ''' New events start as one-off, so CheckParentValidator passes until this is cleared.
        ''' </summary>
        Private _OneOffEvent As Boolean = True
        Public Property OneOffEvent As Boolean
            Get
                Return _OneOffEvent
            End Get
            Set(ByVal value As Boolean)
                _OneOffEvent = value

                ' Raised because StartTimestring switches between " at " and " starting from " on
                ' this flag.
                Me.OnValueChanged("CycleDescription")
            End Set
        End Property

        Private _ScheduleCycle_Parent As ScheduleCycle
        <ScheduledEvent.CheckParentValidator()>
        Public Property ScheduleCycle_Parent As ScheduleCycle
            Get
                Return _ScheduleCycle_Parent
            End Get
            Set(ByVal value As ScheduleCycle)
                _ScheduleCycle_Parent = value
                ' Only when the new cycle is non-null and its T converts to True is the cycle's
                ' sev pointed back at this event.
                If CBool(value?.T) Then _ScheduleCycle_Parent.sev = Me
            End Set
        End Property


        Protected _NotifyEvent_Parent As NotifyEvent
        <Required(ErrorMessage:="Please choose an notification event")>
        Public Overridable Property NotifyEvent_Parent As NotifyEvent
            Get
                Return _NotifyEvent_Parent
            End Get
            Set(ByVal value As NotifyEvent)
                _NotifyEvent_Parent = value
            End Set
        End Property


        ''' <summary>
        ''' Starts at 1, which gives the singular wording in ShortCycleDesc and CycleDescription.
        ''' </summary>
        Protected _CycleCount As Short = 1
        Public Property CycleCount As Short
            Get
                Return _CycleCount
            End Get
            Set(ByVal value As Short)
                _CycleCount = value
                Me.OnValueChanged("CycleDescription")
            End Set
        End Property

        Protected _Cycle As EventCycle = EventCycle.Days
        Public Overridable Property Cycle As EventCycle
            Get
                Return _Cycle
            End Get
            Set(ByVal value As EventCycle)
                _Cycle = value


                Me.OnValueChanged("CycleDescription")
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the construction time.
        ''' </summary>
        Protected _FirstEvent As Date = Now
        <ScheduledEvent.EVTimeValidator()>
        Public Overridable Property FirstEvent As Date
            Get
                Return _FirstEvent
            End Get
            Set(ByVal value As Date)
                _FirstEvent = value
                Me.OnValueChanged("LastEventDate")

            End Set
        End Property

        Private _Zone_Parent As OBJ.Zone
        Public Property Zone_Parent As OBJ.Zone Implements DAL.Interfaces.IZoneParentOBJ.Zone_Parent
            Get
                Return _Zone_Parent
            End Get
            Set(ByVal value As OBJ.Zone)
                _Zone_Parent = value
            End Set
        End Property

        Public Shared ReadOnly Property DB() As DAL.Serv.ScheduledEventSv
            Get
                Return DAL.Serv.ScheduledEventSv.Inst
            End Get
        End Property


        ReadOnly Property Venue As String Implements DAL.Interfaces.IZoneParentOBJ.Venue
            Get
                If _Zone_Parent IsNot Nothing Then
                    Return _Zone_Parent.Venue
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' The getter returns the full date and time, and IsEventTime compares against it for
        ''' free-schedule events.
        ''' </summary>
        Public Property FirstEventTime As Date
            Get
                Return _FirstEvent

            End Get
            Set(ByVal value As Date)
                ' The date part is kept and only the time of day is replaced: a first event at
                ' 08:00 on some day, set to a value at 14:30, becomes 14:30 on that same day.
                _FirstEvent -= _FirstEvent.TimeOfDay
                _FirstEvent += value.TimeOfDay
                Me.OnValueChanged("LastEventDate")

            End Set
        End Property

        ' Bound by the hidden items of the back office's scheduled event editor; not stored.
        Public ReadOnly Property PeriodDescription As String
            Get
                Return CycleDescription
            End Get
        End Property
        Public Property EventPeriod As Integer
        Public Property NumberofPeriods As Integer
        Public Property TimeofDay As Date
        Public Property PeriodStart As Integer
        Public Property DayOfWeek As System.DayOfWeek

        ''' <summary>
        ''' Reads return Nothing without a NotifyEvent, but the setter writes through unchecked, so
        ''' a NotifyEvent must be attached before setting it.
        ''' </summary>
        Public Property EventImage As Byte()
            Get


                If _NotifyEvent_Parent IsNot Nothing Then
                    Return _NotifyEvent_Parent.ImageBytes
                Else
                    Return Nothing
                End If

            End Get
            Set(ByVal value As Byte())
                _NotifyEvent_Parent.ImageBytes = value

            End Set
        End Property

        ''' <summary>
        ''' Falls back to 0 when no zone is attached.
        ''' </summary>
        ReadOnly Property ZoneId As Integer Implements DAL.Interfaces.IZoneParentOBJ.ZoneId
            Get
                If _Zone_Parent IsNot Nothing Then
                    Return _Zone_Parent.PrimaryKey
                Else
                    Return 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' Looks up the matching reverse NotifyEvent through the NotifyEvent service and stores it
        ''' on the parent; it does nothing without a parent.
        ''' </summary>
        Public Sub SetReverseIdentifierParent()
            If _NotifyEvent_Parent IsNot Nothing Then _NotifyEvent_Parent.ReverseNotType = NotifyEvent.DB.GetReversNotifyEvent(_NotifyEvent_Parent)
        End Sub

        Public Overridable Property ReverseIdentifier As String
            Get
                If _NotifyEvent_Parent Is Nothing Then Return ""
                Return _NotifyEvent_Parent.ReverseIdentifier
            End Get
            Set(value As String)
                If _NotifyEvent_Parent IsNot Nothing Then _NotifyEvent_Parent.ReverseIdentifier = value
            End Set
        End Property
        Public Property ReverseNotType As NotifyEvent
            Get

                If _NotifyEvent_Parent Is Nothing Then Return Nothing
                Return _NotifyEvent_Parent.ReverseNotType

            End Get
            Set(value As NotifyEvent)
                ' Without a NotifyEvent the value is dropped.
                If _NotifyEvent_Parent Is Nothing Then Exit Property
                _NotifyEvent_Parent.ReverseNotType = value
                ' Raised because ReverseIdentifier is read from the same NotifyEvent.
                Me.OnValueChanged("ReverseIdentifier")


            End Set
        End Property

        ''' <summary>
        ''' With no reverse event the getter ends without a Return and yields 0.
        ''' </summary>
        ReadOnly Property ReverseNotPK() As Integer
            Get

                Dim pv = ReverseNotType
                If pv IsNot Nothing Then Return pv.PrimaryKey

            End Get
        End Property

        ''' <summary>
        ''' The setter needs an attached NotifyEvent; without one the getter returns Nothing.
        ''' </summary>
        Property ImageName As String
            Set(ByVal value As String)
                _NotifyEvent_Parent.ImageName = value


            End Set
            Get

                If _NotifyEvent_Parent IsNot Nothing Then
                    Return _NotifyEvent_Parent.ImageName
                End If
            End Get
        End Property

        <Required(ErrorMessage:="Please enter a name")>
        Public Property NotName As String
            Get

                If _NotifyEvent_Parent IsNot Nothing Then

                    Return _NotifyEvent_Parent.DisplayName
                Else
                    Return ""
                End If
            End Get
            Set(ByVal value As String)
                If _NotifyEvent_Parent IsNot Nothing Then _NotifyEvent_Parent.DisplayName = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other write-through setters below, this one needs NotifyEvent_Parent set before
        ''' it is assigned.
        ''' </summary>
        <Required(ErrorMessage:="Please choose an escalation group")>
        Public Property EscalationGroup_Parent() As EscalationGroup
            Get
                If _NotifyEvent_Parent IsNot Nothing Then

                    Return _NotifyEvent_Parent.EscalationGroup_Parent
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As EscalationGroup)
                _NotifyEvent_Parent.EscalationGroup_Parent = value
            End Set
        End Property


        <Required(ErrorMessage:="Please choose an notification group")>
        Public Property NotifyGroup_Parent() As NotifyGroup
            Get
                If _NotifyEvent_Parent IsNot Nothing Then

                    Return _NotifyEvent_Parent.NotifyGroup_Parent
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As NotifyGroup)
                _NotifyEvent_Parent.NotifyGroup_Parent = value
            End Set
        End Property

        Public Property Colour() As System.Drawing.Color
            Get

                If _NotifyEvent_Parent IsNot Nothing Then

                    Return _NotifyEvent_Parent.Colour
                Else
                    Return System.Drawing.Color.White
                End If
            End Get
            Set(ByVal value As System.Drawing.Color)
                _NotifyEvent_Parent.Colour = value
            End Set
        End Property

        Public Property NEImage_Child() As NEImage
            Get

                If _NotifyEvent_Parent IsNot Nothing Then

                    Return _NotifyEvent_Parent.NEImage_Child
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As NEImage)
                _NotifyEvent_Parent.NEImage_Child = value
            End Set
        End Property

        ''' <summary>
        ''' Reads False when no NotifyEvent is attached.
        ''' </summary>
        Public Property CallDefOnClose() As Boolean
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.CallDefOnClose
            End Get
            Set(ByVal value As Boolean)
                _NotifyEvent_Parent.CallDefOnClose = value

            End Set
        End Property

        ReadOnly Property EscalationGroup As String
            Get

                If _NotifyEvent_Parent IsNot Nothing Then

                    Return _NotifyEvent_Parent.EscalationGroup
                Else
                    Return ""
                End If
            End Get
        End Property

        ReadOnly Property NotifyGroup As String
            Get

                If _NotifyEvent_Parent Is Nothing Then
                    Return ""
                Else
                    Return _NotifyEvent_Parent.NotifyGroup
                End If
            End Get
        End Property


        ReadOnly Property Zone As String
            Get

                If _Zone_Parent Is Nothing Then
                    Return ""
                Else
                    Return _Zone_Parent.DisplayName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Backed by _CustomMessage, which is declared further down with "" as its default.
        ''' </summary>
        Public Property CustomMessage As String
            Get
                Return _CustomMessage
            End Get
            Set(value As String)
                _CustomMessage = value
            End Set
        End Property

        ''' <summary>
        ''' Builds an ordinal: 11, 12 and 13 (and 111 to 113) take "th" before the last-digit rule
        ''' applies, so 12 gives 12th, 22 gives 22nd and 3 gives 3rd.
        ''' </summary>
        Private Function getNumdesec(val As Short) As String
            If val Mod 100 >= 11 AndAlso val Mod 100 <= 13 Then Return val & "th"
            Select Case val Mod 10
                Case 1 : Return val & "st"
                Case 2 : Return val & "nd"
                Case 3 : Return val & "rd"
                Case Else : Return val & "th"
            End Select
        End Function

        ''' <summary>
        ''' Plural unit name; FreeSchedule and any other cycle give "".
        ''' </summary>
        ReadOnly Property cycleName As String
            Get
                Select Case _Cycle

                    Case EventCycle.Days : Return "Days"
                    Case EventCycle.Months : Return "Months"
                    Case EventCycle.Weeks : Return "Weeks"
                    Case EventCycle.Years : Return "Years"
                    Case Else
                        Return ""
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Singular unit, with "s" added when CycleCount is above 1; unlisted cycles return "".
        ''' </summary>
        ReadOnly Property ShortCycleDesc As String
            Get


                Dim s As String
                Select Case _Cycle

                    Case EventCycle.Days : s = "Day"
                    Case EventCycle.Months : s = "Month"
                    Case EventCycle.Weeks : s = "Week"
                    Case EventCycle.Years : s = "Year"
                    Case Else
                        Return ""
                End Select
                If _CycleCount > 1 Then s = s & "s"
                Return s
            End Get
        End Property
        ''' <summary>
        ''' With a count of 3 weeks the text is "Every 3 Weeks starting from " plus the extra-long
        ''' first date; with a count of 1 month and a first event on the 3rd, it is "Every Month on
        ''' the 3rd" followed by the time clause.
        ''' </summary>
        ReadOnly Property CycleDescription As String
            Get
                Dim s As String

                If _CycleCount > 1 Then
                    s = "Every " & _CycleCount & " " & ShortCycleDesc & StartTimestring
                Else
                    s = "Every " & ShortCycleDesc & StartTimestring

                End If

                Return s

            End Get
        End Property

        ReadOnly Property StartTimestring As String
            Get
                Dim s As String = ""
                ' For counts above 1 only the start date is given, because a fixed day of week or
                ' month would not describe every cycle.
                If _CycleCount > 1 Then
                    If _Cycle = EventCycle.Weeks Then

                        Return " starting from " & DateFMT.ExtraLongDate(_FirstEvent)
                    Else
                        Return " starting from " & DateFMT.DateandTime(_FirstEvent)

                    End If

                End If
                ' Days adds no day clause, and FreeSchedule or any other cycle returns "" before
                ' the time is appended.
                Select Case _Cycle
                    Case EventCycle.Days
                    Case EventCycle.Months
                        s &= " on the " & getNumdesec(_FirstEvent.Day)
                    Case EventCycle.Weeks

                        s &= " on " & _FirstEvent.DayOfWeek.ToString
                    Case EventCycle.Years

                        s &= " on the " & getNumdesec(_FirstEvent.Day)
                        s &= " of " & Format(_FirstEvent, "MMMM ")
                    Case Else
                        Return ""
                End Select

                ' One-off events show the time they fire at, while recurring ones show where the
                ' ScheduleCycle sequence starts.
                If _OneOffEvent Then
                    s &= " at "
                Else
                    s &= " starting from "

                End If
                s &= " " & Format(_FirstEvent, DateFMT.GeneralTime)
                Return s
            End Get
        End Property

        ''' <summary>
        ''' -1 marks cycles with no whole-month length, such as days, weeks and free schedule; 2
        ''' years gives 24.
        ''' </summary>
        Public Function GetMonths() As Integer
            If _Cycle = NMApp.service.EventCycle.Years Then
                Return _CycleCount * 12
            ElseIf _Cycle = NMApp.service.EventCycle.Months Then
                Return _CycleCount
            Else


                Return -1
            End If
        End Function


        ''' <summary>
        ''' These are fixed approximations, with 31-day months and 365-day years. For any other
        ''' cycle no case matches and the default zero TimeSpan is returned.
        ''' </summary>
        Public Function GETCycleTimespan() As TimeSpan

            Select Case _Cycle

                Case EventCycle.Days
                    Return New TimeSpan(_CycleCount, 0, 0, 0)
                Case EventCycle.Months
                    Return New TimeSpan(_CycleCount * 31, 0, 0, 0)
                Case EventCycle.Weeks
                    Return New TimeSpan(_CycleCount * 7, 0, 0, 0)
                Case EventCycle.Years
                    Return New TimeSpan(_CycleCount * 365, 0, 0, 0)

            End Select


        End Function
        ''' <summary>
        ''' One-off events read " Once", and recurring ones use the ScheduleCycle text, or ""
        ''' without one.
        ''' </summary>
        ReadOnly Property EventsDescription As String
            Get
                If _OneOffEvent Then
                    Return " Once"
                Else
                    If _ScheduleCycle_Parent IsNot Nothing Then Return _ScheduleCycle_Parent.EventsDescription Else Return ""
                End If
            End Get
        End Property
        Private _CustomMessage As String = ""

        ''' <summary>
        ''' Lets the ScheduleCycle side refresh bound EventsDescription text.
        ''' </summary>
        Public Sub raiseEventChanged()
            Me.OnValueChanged("EventsDescription")
        End Sub


        Private _ScheduledEventSaver As Interfaces.IScheduledEventSaver

        ''' <summary>
        ''' Passed on to the current ScheduleCycle. A cycle attached later does not receive it from
        ''' here.
        ''' </summary>
        Public Property ScheduledEventSaver As Interfaces.IScheduledEventSaver
            Get
                Return _ScheduledEventSaver
            End Get
            Set(ByVal value As Interfaces.IScheduledEventSaver)
                _ScheduledEventSaver = value
                If _ScheduleCycle_Parent IsNot Nothing Then _ScheduleCycle_Parent.ScheduledEventSaver = value
            End Set

        End Property
        ''' <summary>
        ''' Must be polled often enough to land inside the 10-minute windows, because each fire
        ''' happens only on a call made within ten minutes after its due time.
        ''' </summary>
        Public Function IsEventTime(ByVal dtnow As DateTime) As Boolean
            If Cycle = EventCycle.FreeSchedule Then
                If dtnow > FirstEventTime Then
                    If dtnow < FirstEventTime + New TimeSpan(0, 10, 0) Then
                        ' IsCompleted is set and saved at once, so later calls in the same window
                        ' return False and the event fires only once.
                        If Not _IsCompleted Then
                            _IsCompleted = True
                            ' Saves only the IsCompleted column through the ScheduledEvent
                            ' service.
                            DB.SaveObjectOneProperty(Me, Prop.IsCompleted)
                            Return True
                        End If
                    End If
                End If


            Else
                ' Daily example: the first event is at 09:00 on day 1 with a count of 1, and now
                ' is 09:05 on day 3. The next cycle point is then 09:00 on day 4, and the current
                ' anniversary is 09:00 on day 3.
                Dim dtNextCycle As Date = GetNextCycleFromNow(dtnow)
                Dim nextanni As Date = _NextCycle
                Dim CurrentAnniversary As Date = GetCycleFromAnniversary(dtNextCycle, -1)

                ' A later cycle point means a new period has begun. The cycle is reset, NextCycle
                ' is stored and saved, and the one-off check runs only on this advancing call.
                If dtNextCycle > nextanni Then
                    If ScheduleCycle_Parent IsNot Nothing Then

                        ScheduleCycle_Parent.ResetIfDone()
                    End If

                    _NextCycle = dtNextCycle
                    ' ScheduledEventSaver must be assigned before IsEventTime reaches a new
                    ' period.
                    Me._ScheduledEventSaver.SaveEvent(Me)
                    ADebug.DebugBase.Current?.DebugWrite(NotName & " New next cycle date set " & NMApp.Formatting.DateFMT.DateandTime(dtNextCycle) & " at " & NMApp.Formatting.DateFMT.DateandTime(dtnow))

                    If _OneOffEvent Then

                        ' One-off events fire when now falls within ten minutes after the current
                        ' anniversary and is already past FirstEvent; at 09:05 in the daily
                        ' example this returns True.
                        If dtnow > CurrentAnniversary And dtnow < CurrentAnniversary + New TimeSpan(0, 10, 0) Then
                            If dtnow > _FirstEvent Then Return True
                        End If
                    End If
                End If
                If Not _OneOffEvent Then
                    If _ScheduleCycle_Parent IsNot Nothing Then
                        ' Recurring events let the ScheduleCycle decide, using this period's
                        ' anniversary and its next cycle point, and they still never fire before
                        ' FirstEvent.
                        If ScheduleCycle_Parent.IsEventTime(CurrentAnniversary, dtnow, _NextCycle) Then
                            If dtnow > _FirstEvent Then Return True
                        End If
                    Else
                        ADebug.DebugBase.Current?.DebugWrite("Cycle Parent was nothing when not oneoff event")
                    End If


                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Steps CycleCount units in the direction given by dir, which is -1 for one period back.
        ''' DateAdd clamps month ends, so the 31st minus one month in a 30-day month gives the 30th.
        ''' </summary>
        Private Function GetCycleFromAnniversary(ByVal dtSource As DateTime, dir As Integer) As DateTime

            Dim interval As DateInterval


            Select Case _Cycle
                Case EventCycle.Days : interval = DateInterval.Day
                Case EventCycle.Weeks : interval = DateInterval.WeekOfYear
                Case EventCycle.Years : interval = DateInterval.Year
                Case EventCycle.Months : interval = DateInterval.Month
            End Select
            Return DateAdd(interval, _CycleCount * dir, dtSource)
        End Function

        ''' <summary>
        ''' Returns the cycle point nearest at or after dtnow, counted from FirstEvent; years and
        ''' months are worked out by DateHelper.
        ''' </summary>
        Private Function GetNextCycleFromNow(ByVal dtnow As DateTime) As DateTime
            Select Case _Cycle
                Case EventCycle.Days, EventCycle.Weeks
                    Dim tspan As New TimeSpan
                    If _Cycle = EventCycle.Days Then
                        tspan = New TimeSpan(_CycleCount, 0, 0, 0)
                    Else
                        tspan = New TimeSpan(_CycleCount * 7, 0, 0, 0)
                    End If

                    Dim ts As TimeSpan = dtnow - Me._FirstEvent
                    ' The "/" gives a Double, and adding 0.499999 before Integer rounding nearly
                    ' rounds up. For a 2-day cycle 3 days 1 hour after the start, 1.52 becomes
                    ' 2.02 and then 2, so the result is 4 days after FirstEvent. Before FirstEvent
                    ' a small negative ratio rounds to 0, giving FirstEvent itself.
                    Dim nMissCycles As Integer = ts.Ticks / tspan.Ticks + 0.499999
                    Dim datenext As Date = _FirstEvent + New TimeSpan(tspan.Ticks * nMissCycles)

                    Return datenext
                Case EventCycle.Years
                    Dim datenext As Date
                    datenext = DateHelper.GetNextAnnualCycleFromDate(Me._FirstEvent, dtnow, _CycleCount)
                    Return datenext
                Case EventCycle.Months
                    Dim datenext As Date
                    datenext = DateHelper.GetNextMonthlyCycleFromDate(Me._FirstEvent, dtnow, _CycleCount)
                    Return datenext

            End Select
        End Function

        ''' <summary>
        ''' Text for debug logs: the name, next cycle and cycle event index for non-free-schedule
        ''' events, then the given date.
        ''' </summary>
        Public ReadOnly Property DebugValue(dtnow As Date) As String
            Get
                Dim s As String = NotName
                If Not _Cycle = EventCycle.FreeSchedule Then
                    s &= " next cycle " & DateFMT.ExtraLongDate(_NextCycle)
                    If _OneOffEvent Then

                    Else
                        If _ScheduleCycle_Parent IsNot Nothing Then
                            s &= " next envent index " & _ScheduleCycle_Parent.EventIndex

                        End If

                    End If
                End If
                s &= " on " & DateFMT.ExtraLongDate(dtnow)
                Return s
            End Get
        End Property

        ''' <summary>
        ''' Clears the stored cycle point and the cycle's state in memory only; nothing is saved.
        ''' </summary>
        Public Sub ResetNextEvent()
            _NextCycle = GPI.Dates.Standard.EMPTYDATE
            If _ScheduleCycle_Parent IsNot Nothing Then ScheduleCycle_Parent.Reset()
        End Sub

        ''' <summary>
        ''' Also clears IsCompleted and then saves through ScheduledEventSaver, which must be set.
        ''' </summary>
        Public Sub ResetAndSave(ByVal dtnow As DateTime)

            _IsCompleted = False
            _NextCycle = GPI.Dates.Standard.EMPTYDATE
            If _ScheduleCycle_Parent IsNot Nothing Then _ScheduleCycle_Parent.ResetAndSave()
            _ScheduledEventSaver.SaveEvent(Me)
            ADebug.DebugBase.Current?.DebugWrite("reseting " & DebugValue(dtnow))

        End Sub

        ''' <summary>
        ''' NotifyEvent and Zone are shared by reference, while the ScheduleCycle is cloned and
        ''' linked back to the copy so that both events don't drive one cycle.
        ''' </summary>
        Public Sub CopyFromMe(ByVal se As ScheduledEvent)

            se._NotifyEvent_Parent = Me._NotifyEvent_Parent
            se._NextCycle = _NextCycle
            se._OneOffEvent = _OneOffEvent
            se._ScheduleCycle_Parent = _ScheduleCycle_Parent
            If Me._ScheduleCycle_Parent IsNot Nothing Then
                se._ScheduleCycle_Parent = Me._ScheduleCycle_Parent.CloneMewithoutparent
                se._ScheduleCycle_Parent.sev = se
            End If
            se._NotifyEvent_Parent = _NotifyEvent_Parent
            se._CycleCount = _CycleCount
            se._FirstEvent = _FirstEvent
            se._Zone_Parent = _Zone_Parent
            ' Copying the key makes the copy refer to the same database row.
            se.PrimaryKey = Me.PrimaryKey
            se.CustomMessage = Me._CustomMessage

        End Sub

        Public Function CloneMe() As ScheduledEvent
            Dim se As New ScheduledEvent
            CopyFromMe(se)


            Return se
        End Function

        ReadOnly Property Venue_Parent As Venue Implements DAL.Interfaces.IZoneParentOBJ.Venue_Parent
            Get
                If _Zone_Parent IsNot Nothing Then Return _Zone_Parent.Venue_Parent
            End Get
        End Property

        ''' <summary>
        ''' Splitting an empty NFCTags string gives one element, so the list then holds a single tag
        ''' with an empty number.
        ''' </summary>
        Public Function GetTagList() As List(Of NFCTag)
            Dim l As New List(Of NFCTag)
            Dim sa = NFCTags.Split(",")
            For Each s In sa
                l.Add(New NFCTag(s))
            Next

            Return l
        End Function

        ''' <summary>
        ''' Joins the tag numbers with commas, replacing the old value at the first tag. An empty
        ''' list leaves NFCTags unchanged.
        ''' </summary>
        Public Sub Settaglist(taglist As List(Of NFCTag))
            Dim idx As Integer
            For Each t As NFCTag In taglist
                If idx = 0 Then
                    NFCTags = t.TagNumber
                Else
                    NFCTags &= "," & t.TagNumber
                End If
                idx += 1
            Next

        End Sub

        Public Class NFCTag
            Public Property TagNumber As String
            Public Sub New()

            End Sub
            Public Sub New(tag As String)
                TagNumber = tag
            End Sub

            ''' <summary>
            ''' Two tags are equal when their tag numbers match; anything that is not an NFCTag is
            ''' unequal.
            ''' </summary>
            Public Overrides Function Equals(obj As Object) As Boolean
                Dim pOther As NFCTag

                pOther = TryCast(obj, NFCTag)
                If pOther IsNot Nothing Then

                    Return (TagNumber = pOther.TagNumber)
                End If
                Return False

            End Function
        End Class

        ''' <summary>
        ''' Returns False and leaves cm untouched when SMachineID is empty. Otherwise the string is
        ''' always copied, and only a numeric value such as "42" also sets Machine_ID.
        ''' </summary>
        Public Function SetMsgmachineId(cm As CurrentMessage) As Boolean
            Dim ps = SMachineID

            Select Case ps
                Case ""
                    Return False
                Case Else
                    cm.Machine_IDString = ps
                    If IsNumeric(ps) Then
                        cm.Machine_ID = CInt(ps)
                    End If
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Names of the stored properties, used by single-property saves such as IsCompleted in
        ''' IsEventTime.
        ''' </summary>
        Public Class XProp
            Inherits SQLLib.PropListBase

            Public NotifyEvent_Parent As String = "NotifyEvent_Parent"
            Public FirstEvent As String = "FirstEvent"
            Public Cycle As String = "Cycle"
            Public CycleCount As String = "CycleCount"
            Public ScheduleCycle_Parent As String = "ScheduleCycle_Parent"
            Public OneOffEvent As String = "OneOffEvent"
            Public NextCycle As String = "NextCycle"
            Public Zone_Parent As String = "Zone_Parent"
            Public IsCompleted As String = "IsCompleted"
            Public CustomMessage As String = "CustomMessage"

            Public NFCTags As String = "NFCTags"

            Public EventType As String = "EventType"
            Public SMachineID As String = "SMachineID"

        End Class

    End Class
End Namespace
