' Wraps one message record whose columns are read and written by name through the base class's
' GetValue and SetValue, and builds reporting views on top of it. A record is filled either column
' by column or by BuildFromCurrentMessage. The caller then resolves related objects by passing
' id-keyed dictionaries to the Set methods (SetZoneSequence, SetNMMachine, SetEscalations and the
' rest). Only after those calls do the zone, venue, attendant, notification and escalation strings
' return anything but their defaults. Timing figures and calendar buckets come from Time_Received,
' Time_Notified and TimeFinalised. The table name can be switched at run time through
' ITableNameObject.
Imports System.Drawing
Imports SQLLib
Imports DAL.Serv.DataDirect
Namespace OBJ


    ''' <summary>
    ''' The stored properties keep no fields of their own: each getter and setter passes its column
    ''' name to the base class, and those names match the strings held in lProp.
    ''' </summary>
    Public Class MessageDataDirect
        Inherits SQlDirectObject
        Implements ITableNameObject
        ''' <summary>
        ''' Filled only by SetScheduledEvent. The zone, venue and zone-id lookups consult it last,
        ''' after the zone sequence and the machine.
        ''' </summary>
        Private _ScheduledEvent As ScheduledEvent
        ''' <summary>
        ''' Origin for WeeklyString. If it is never set it stays Date.MinValue, and week numbers
        ''' then count from that value.
        ''' </summary>
        Public ReportStartDate As Date
        ''' <summary>
        ''' Starts as "MessageDatas" in the constructor, is replaced by settablename and restored by
        ''' SetTodefault, and is what GetTableName returns.
        ''' </summary>
        Private _TableName As String
        Private Shared _Prop As lProp
        ''' <summary>
        ''' Copies the identifying, timing and park fields of a CurrentMessage into a new instance.
        ''' Time_Notified, TimeFinalised, Escalations, NMUser_ID, TimeAccepted and the other
        ''' unlisted columns are not assigned here.
        ''' </summary>
        Public Shared Function BuildFromCurrentMessage(ByVal cm As CurrentMessage) As MessageDataDirect
            Dim retmsgdata = New MessageDataDirect
            With retmsgdata
                .MemberId = cm.Memberid
                .NotifyEvent_ID = cm.NotifyEventPK
                .Machine_ID = cm.Machine_ID
                .ZoneSequence_ID = cm.ZoneSequencePK
                .MemberName = cm.MemberName
                .MemberGroup_ID = cm.MemberGroup_ParentPK
                .Machine_IDString = cm.Machine_IDString
                ' With no parent machine the id is written as 0 explicitly, so the column always
                ' receives a value.
                If cm.NMMachine_Parent IsNot Nothing Then
                    .NMMachine_ID = cm.NMMachine_Parent.PrimaryKey
                Else
                    .NMMachine_ID = 0
                End If

                ' With no parent scheduled event, ScheduledEvent_ID is not assigned and keeps
                ' whatever a fresh instance returns for that column.
                If cm.ScheduledEvent_Parent IsNot Nothing Then
                    .ScheduledEvent_ID = cm.ScheduledEvent_Parent.PrimaryKey
                End If

                .ProductName = cm.ProductName
                .Time_Received = cm.Time_Received
                .WasReserveType = cm.WasReserveType

                .Alert_ID = cm.Alert_ID
                .Zone_ID = cm.Zone_ID
                .UserTarget_ID = cm.UserTarget_ID
                .TimeArrived = cm.TimeArrived
                .TimeDispatched = cm.TimeDispatched
                .TimeParked = cm.TimeParked
                .ParkReason = cm.ParkReason

            End With
            Return retmsgdata

        End Function

        ''' <summary>
        ''' ParkReason, TimeParked and TimeAccepted have no entry in lProp and are addressed only by
        ''' the literal names in their own accessors.
        ''' </summary>
        Public Property ParkReason As String
            Get
                Return GetValue(Nothing, "ParkReason")
            End Get
            Set(value As String)
                SetValue(value, "ParkReason")
            End Set
        End Property
        Public Property TimeParked As Date
            Get
                Return GetValue(Nothing, "TimeParked")
            End Get
            Set(value As Date)
                SetValue(value, "TimeParked")
            End Set
        End Property
        Public Property TimeAccepted As Date
            Get
                Return GetValue(Nothing, "TimeAccepted")
            End Get
            Set(value As Date)
                SetValue(value, "TimeAccepted")
            End Set
        End Property
        Public Property TimeDispatched As Date
            Get
                Return GetValue(Nothing, "TimeDispatched")
            End Get
            Set(value As Date)
                SetValue(value, "TimeDispatched")
            End Set
        End Property
        Public Property TimeArrived As Date
            Get
                Return GetValue(Nothing, "TimeArrived")
            End Get
            Set(value As Date)
                SetValue(value, "TimeArrived")
            End Set
        End Property
        Public Property UserTarget_ID As Integer
            Get
                Return GetValue(Nothing, "UserTarget_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "UserTarget_ID")
            End Set
        End Property
        Public Property Zone_ID As Integer
            Get
                Return GetValue(Nothing, "Zone_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "Zone_ID")
            End Set
        End Property

        Public Property Alert_ID As Integer
            Get
                Return GetValue(Nothing, "Alert_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "Alert_ID")
            End Set
        End Property
        Public Property ScheduledEvent_ID As Integer
            Get
                Return GetValue(Nothing, "ScheduledEvent_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "ScheduledEvent_ID")
            End Set
        End Property

        Public Property TimePageFirstSent As Date
            Get
                Return GetValue(Nothing, "TimePageFirstSent")
            End Get
            Set(value As Date)
                SetValue(value, "TimePageFirstSent")
            End Set
        End Property
        Public Property Definition As String
            Get
                Return GetValue(Nothing, "Definition")
            End Get
            Set(value As String)
                SetValue(value, "Definition")
            End Set
        End Property
        Public Property ManualRemove As Boolean
            Get
                Return GetValue(Nothing, "ManualRemove")
            End Get
            Set(value As Boolean)
                SetValue(value, "ManualRemove")
            End Set
        End Property
        Public Property NMMachine_ID As Integer
            Get
                Return GetValue(Nothing, "NMMachine_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "NMMachine_ID")
            End Set
        End Property
        Public Property NMUser_ID As Integer
            Get
                Return GetValue(Nothing, "NMUser_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "NMUser_ID")
            End Set
        End Property
        ''' <summary>
        ''' This property and the ones after it are Overridable, so a subclass can replace how they
        ''' are read or written.
        ''' </summary>
        Public Overridable Property Time_Received As Date
            Get
                Return GetValue(Nothing, "Time_Received")
            End Get
            Set(value As Date)
                SetValue(value, "Time_Received")
            End Set
        End Property
        Public Overridable Property Time_Notified As Date
            Get
                Return GetValue(Nothing, "Time_Notified")
            End Get
            Set(value As Date)
                SetValue(value, "Time_Notified")
            End Set
        End Property
        Public Overridable Property TimeFinalised As Date
            Get
                Return GetValue(Nothing, "TimeFinalised")
            End Get
            Set(value As Date)
                SetValue(value, "TimeFinalised")
            End Set
        End Property
        Public Overridable Property Escalations As String
            Get
                Return GetValue(Nothing, "Escalations")
            End Get
            Set(value As String)
                SetValue(value, "Escalations")
            End Set
        End Property
        Public Overridable Property ZoneSequence_ID As Integer
            Get
                Return GetValue(Nothing, "ZoneSequence_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "ZoneSequence_ID")
            End Set
        End Property
        Public Overridable Property MemberName As String
            Get
                Return GetValue(Nothing, "MemberName")
            End Get
            Set(value As String)
                SetValue(value, "MemberName")
            End Set
        End Property
        Public Overridable Property NotifyEvent_ID As Integer
            Get
                Return GetValue(Nothing, "NotifyEvent_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "NotifyEvent_ID")
            End Set
        End Property
        Public Overridable Property MemberGroup_ID As Integer
            Get
                Return GetValue(Nothing, "MemberGroup_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "MemberGroup_ID")
            End Set
        End Property
        Public Overridable Property ProductName As String
            Get
                Return GetValue(Nothing, "ProductName")
            End Get
            Set(value As String)
                SetValue(value, "ProductName")
            End Set
        End Property
        Public Overridable Property Machine_ID As Integer
            Get
                Return GetValue(Nothing, "Machine_ID")
            End Get
            Set(value As Integer)
                SetValue(value, "Machine_ID")
            End Set
        End Property
        Public Overridable Property MemberId As String
            Get
                Return GetValue(Nothing, "MemberId")
            End Get
            Set(value As String)
                SetValue(value, "MemberId")
            End Set
        End Property
        ''' <summary>
        ''' An empty or missing stored value falls back to the Machine_ID column. If that still
        ''' yields Nothing, the string "0" is returned, so callers
        ''' never get Nothing. VB string equality treats Nothing as equal to "", so both cases reach
        ''' the second read.
        ''' </summary>
        Public Property Machine_IDString As String
            Get
                Dim ms As String = GetValue(Nothing, "Machine_IDString")
                If ms = "" Then
                    ms = GetValue(Nothing, Prop.Machine_ID)
                End If
                If ms Is Nothing Then
                    Return 0.ToString
                Else
                    Return ms
                End If
            End Get
            Set(value As String)
                SetValue(value, "Machine_IDString")
            End Set
        End Property
        Public Property WasReserveType As Boolean
            Get
                Return GetValue(Nothing, "WasReserveType")
            End Get
            Set(value As Boolean)
                SetValue(value, "WasReserveType")
            End Set
        End Property
        Private _NMMachine As NMMachine
        Private _NMUser As NMUser
        Private _NotifyEvent As NotifyEvent
        Private _MemberGroup As MemberGroup
        Private _lstEscalations As List(Of Escalation)
        ''' <summary>
        ''' Looks up the cached scheduled event by ScheduledEvent_ID, so that id must be set before
        ''' the call. On a missing key the previous reference is kept rather than cleared. A Nothing
        ''' dictionary throws.
        ''' </summary>
        Public Sub SetScheduledEvent(ByVal dict As Dictionary(Of Integer, ScheduledEvent))
            If dict.ContainsKey(Me.ScheduledEvent_ID) Then
                _ScheduledEvent = dict(Me.ScheduledEvent_ID)
            End If
        End Sub
        Private _ZoneSequence As ZoneSequence
        ''' <summary>
        ''' Same lookup pattern for the zone sequence, which has first priority in ZoneId,
        ''' ZoneString and VenueString.
        ''' </summary>
        Public Sub SetZoneSequence(ByVal dict As Dictionary(Of Integer, ZoneSequence))
            If dict.ContainsKey(Me.ZoneSequence_ID) Then
                _ZoneSequence = dict(Me.ZoneSequence_ID)
            End If
        End Sub
        ''' <summary>
        ''' Resolves the machine by NMMachine_ID. A record built with no parent machine has id 0 and
        ''' matches only if the dictionary has a key 0.
        ''' </summary>
        Public Sub SetNMMachine(ByVal dict As Dictionary(Of Integer, NMMachine))
            If dict.ContainsKey(Me.NMMachine_ID) Then
                _NMMachine = dict(Me.NMMachine_ID)
            End If
        End Sub
        ''' <summary>
        ''' Resolves the attendant used by AttendantString from NMUser_ID.
        ''' </summary>
        Public Sub SetNMUser(ByVal dict As Dictionary(Of Integer, NMUser))
            If dict.ContainsKey(Me.NMUser_ID) Then
                _NMUser = dict(Me.NMUser_ID)
            End If
        End Sub
        ''' <summary>
        ''' The generic parameter accepts a dictionary of any NotifyEvent subtype; the match is
        ''' stored as the base type.
        ''' </summary>
        Public Sub SetNotifyEvent(Of t As NotifyEvent)(ByVal dict As Dictionary(Of Integer, t))
            If dict.ContainsKey(Me.NotifyEvent_ID) Then
                _NotifyEvent = dict(Me.NotifyEvent_ID)
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing until SetNotifyEvent has found a match.
        ''' </summary>
        Public ReadOnly Property NotifyGroup As NotifyGroup
            Get
                If (_NotifyEvent IsNot Nothing) Then
                    Return _NotifyEvent.NotifyGroup_Parent
                End If
                Return Nothing

            End Get
        End Property
        Public ReadOnly Property NotifyGroupId As Integer
            Get
                If (_NotifyEvent IsNot Nothing) Then
                    Return _NotifyEvent.NotifyGroupId
                End If
                ' Returning Nothing from an Integer property yields 0, so an unresolved notify
                ' event reads as group id 0.
                Return Nothing

            End Get
        End Property
        ''' <summary>
        ''' Resolves the member group whose DisplayName feeds TierString.
        ''' </summary>
        Public Sub SetMemberGroup(ByVal dict As Dictionary(Of Integer, MemberGroup))
            If dict.ContainsKey(Me.MemberGroup_ID) Then
                _MemberGroup = dict(Me.MemberGroup_ID)
            End If
        End Sub
        ''' <summary>
        ''' Picks the zone parent in a fixed priority order: zone sequence, then machine, then
        ''' scheduled event. ZoneId, ZoneString and VenueString repeat the same order.
        ''' </summary>
        Private ReadOnly Property ZPObject As DAL.Interfaces.IZoneParentOBJ
            Get
                If (_ZoneSequence IsNot Nothing) Then
                    Return _ZoneSequence
                ElseIf _NMMachine IsNot Nothing Then
                    Return _NMMachine
                ElseIf _ScheduledEvent IsNot Nothing Then
                    Return _ScheduledEvent
                End If
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' If both a zone sequence and a machine are resolved, the zone sequence's ZoneId wins.
        ''' With none resolved the result is 0.
        ''' </summary>
        Public ReadOnly Property ZoneId As Integer
            Get
                If (_ZoneSequence IsNot Nothing) Then
                    Return _ZoneSequence.ZoneId
                ElseIf _NMMachine IsNot Nothing Then
                    Return _NMMachine.ZoneId
                ElseIf _ScheduledEvent IsNot Nothing Then
                    Return _ScheduledEvent.ZoneId
                End If
                Return 0

            End Get
        End Property
        ''' <summary>
        ''' Falls back to "" when none of the three zone parents has been resolved.
        ''' </summary>
        Public ReadOnly Property ZoneString As String
            Get
                If (_ZoneSequence IsNot Nothing) Then
                    Return _ZoneSequence.Zone
                ElseIf _NMMachine IsNot Nothing Then
                    Return _NMMachine.Zone
                ElseIf _ScheduledEvent IsNot Nothing Then
                    Return _ScheduledEvent.Zone
                End If
                Return ""

            End Get
        End Property
        Public ReadOnly Property VenueString As String
            Get
                If (_ZoneSequence IsNot Nothing) Then
                    Return _ZoneSequence.Venue
                ElseIf _NMMachine IsNot Nothing Then
                    Return _NMMachine.Venue
                ElseIf _ScheduledEvent IsNot Nothing Then
                    Return _ScheduledEvent.Venue
                End If
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' Member group display name, or "" before SetMemberGroup finds a match.
        ''' </summary>
        Public ReadOnly Property TierString As String
            Get
                If _MemberGroup IsNot Nothing Then
                    Return _MemberGroup.DisplayName
                End If
                Return ""
            End Get
        End Property

        Public ReadOnly Property AttendantString As String
            Get
                If _NMUser IsNot Nothing Then
                    Return _NMUser.Name
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property Notification_TypeString As String
            Get
                If _NotifyEvent IsNot Nothing Then
                    Return _NotifyEvent.DisplayName
                End If
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' Turns the comma-separated Escalations column into Escalation objects looked up by id,
        ''' then sorts them. The IsinEscGroups overloads and the Top and Group-name members all read
        ''' the last element as the top escalation.
        ''' </summary>
        Public Sub SetEscalations(ByVal dict As Dictionary(Of Integer, Escalation))
            ' The list is created once and never cleared, so a second call appends the same
            ' escalations again.
            If _lstEscalations Is Nothing Then
                _lstEscalations = New List(Of Escalation)
            End If
            ' Tokens that are not numeric, or ids missing from the dictionary, are skipped. For
            ' "4,x,9" only ids 4 and 9 are looked up. A Nothing Escalations value makes Split
            ' throw.
            For Each s In Me.Escalations.Split(","c)
                If IsNumeric(s) Then
                    Dim id As Integer = s
                    If dict.ContainsKey(id) Then
                        Dim newesc As Escalation = dict(id)
                        _lstEscalations.Add(newesc)
                    End If
                End If
            Next
            ' Sort uses Escalation's own default ordering, which decides which element ends up
            ' last and so counts as the top.
            _lstEscalations.Sort()
        End Sub

        ''' <summary>
        ''' Builds eleven fields, each passed through CsvField, in a fixed column order. A comma
        ''' follows every field, so each row ends with ",".
        ''' </summary>
        Public ReadOnly Property CSV As String
            Get
                Return "" & CsvField(ALTEVIA.Dates.Standard.GetAusLongDate(Time_Received)) & "," & CsvField(ALTEVIA.Dates.Standard.GetAusLongDate(Time_Notified)) & "," & CsvField(CustomerTimeMinutesString) & "," & CsvField(MemberName) & "," & CsvField(AttendantString) & "," & CsvField(Notification_TypeString) & "," & CsvField(ZoneString) & "," & CsvField(SequenceString) & "," & CsvField(Machine_IDString) & "," & CsvField(MemberId) & "," & CsvField(NotifygroupString) & ","
            End Get
        End Property
        ''' <summary>
        ''' Total span from receipt to finalisation. It equals InitialWaitTime plus DispatchTime,
        ''' which Checktimes relies on.
        ''' </summary>
        Public ReadOnly Property CustomerTime As TimeSpan
            Get
                Return TimeFinalised - Time_Received
            End Get
        End Property
        Public ReadOnly Property DispatchTime As TimeSpan
            Get
                Return TimeFinalised - Time_Notified
            End Get
        End Property
        ''' <summary>
        ''' Any exception raised while reading or subtracting the two times yields a zero TimeSpan
        ''' instead of propagating.
        ''' </summary>
        Public ReadOnly Property InitialWaitTime As TimeSpan
            Get
                Try
                    Return Time_Notified - Time_Received
                Catch ex As Exception
                    Return New TimeSpan
                End Try

            End Get
        End Property
        ''' <summary>
        ''' Whole minutes come from TotalMinutes truncated, and seconds from the Seconds component.
        ''' A span of 7 min 5 s gives "07:05", and 125 min 30 s gives "125:30", because minutes are
        ''' not wrapped at 60.
        ''' </summary>
        Public ReadOnly Property CustomerTimeMinutesString As String
            Get
                Dim time As TimeSpan = TimeFinalised - Time_Received
                Return Format(Math.Truncate(time.TotalMinutes), "00") + ":" + Format(time.Seconds, "00")
            End Get
        End Property

        ''' <summary>
        ''' TotalMinutes is a Double and is narrowed to Single here, so the result loses precision.
        ''' </summary>
        Public ReadOnly Property CustomerTimeMinutes As Single
            Get
                Return (TimeFinalised - Time_Received).TotalMinutes
            End Get
        End Property
        Public ReadOnly Property InitialWaitTimeMinutes As Single
            Get
                Return (Time_Notified - Time_Received).TotalMinutes
            End Get
        End Property
        Public ReadOnly Property DispatchTimeMInutes As Single
            Get
                Return (TimeFinalised - Time_Notified).TotalMinutes
            End Get
        End Property
        ''' <summary>
        ''' Checks that initial wait plus dispatch equals customer time within 0.01 minutes. For
        ''' received 10:00, notified 10:02 and finalised 10:07 the parts are 2 + 5 = 7, so no
        ''' message box is shown. The result is False in every case.
        ''' </summary>
        Public Function Checktimes() As Boolean
            If DispatchTimeMInutes + InitialWaitTimeMinutes > CustomerTimeMinutes + 0.01 Then
                MsgBox("wtf")
            ElseIf DispatchTimeMInutes + InitialWaitTimeMinutes < CustomerTimeMinutes - 0.01 Then
                MsgBox("wtf")
            End If
            Return False
        End Function
        ''' <summary>
        ''' Cuts Time_Received down to the start of its hour, for use as an hourly grouping key.
        ''' </summary>
        Public ReadOnly Property HourofDay As Date
            Get
                Return New Date(Time_Received.Year, Time_Received.Month, Time_Received.Day, Time_Received.Hour, 0, 0)
            End Get
        End Property
        ''' <summary>
        ''' Formats an hour number as a 12-hour label. 0 gives "0AM", 12 gives "12PM", 13 to 23 give
        ''' 1PM to 11PM, and 24 gives "0AM". The value 24 only arises from the hr + 1 call below.
        ''' </summary>
        Private Function gethrst(ByVal hr As Integer) As String
            If hr = 12 Then
                Return "12PM"
            ElseIf hr = 24 Then
                Return "0AM"
            ElseIf hr > 12 Then
                Return hr Mod 12 & "PM"
            Else
                Return hr & "AM"
            End If
        End Function
        ''' <summary>
        ''' Builds a one-hour range label. Hour 11 gives "11AM-12PM" and hour 23 gives "11PM-0AM".
        ''' </summary>
        Public ReadOnly Property HourofDayString As String
            Get
                Dim hr As Integer = Time_Received.Hour
                Return gethrst(hr) & "-" & gethrst(hr + 1)
            End Get
        End Property
        Public ReadOnly Property DayofWeekString As String
            Get
                Return Time_Received.DayOfWeek.ToString
            End Get
        End Property
        ''' <summary>
        ''' Adds an English ordinal suffix to the day of the month.
        ''' </summary>
        Public ReadOnly Property DayOfMonthString As String
            Get
                Dim s As String = Time_Received.Day
                ' 11, 12 and 13 are handled first because their last digits would otherwise give
                ' "11st", "12nd" and "13rd". 21, 22 and 23 still take "st", "nd" and "rd" from the
                ' last-digit rule below.
                If s = "11" OrElse s = "12" OrElse s = "13" Then
                    Return s + "th"
                Else
                    Select Case s.Substring(s.Length - 1)
                        Case "1"
                            Return s + "st"
                        Case "2"
                            Return s + "nd"
                        Case "3"
                            Return s + "rd"
                        Case Else
                            Return s + "th"
                    End Select
                End If
            End Get
        End Property

        ''' <summary>
        ''' Reads the NotifyGroup member of the notify event, which is separate from the
        ''' NotifyGroup_Parent used by the NotifyGroup property above.
        ''' </summary>
        Public ReadOnly Property NotifygroupString As String
            Get
                If _NotifyEvent IsNot Nothing Then
                    Return _NotifyEvent.NotifyGroup
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property SequenceString As String
            Get
                If _ZoneSequence IsNot Nothing Then
                    Return _ZoneSequence.DisplayName
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property DateString As String
            Get
                Return NMApp.Formatting.DateFMT.ShortDate(Time_Received)
            End Get
        End Property
        ''' <summary>
        ''' Abbreviated month name of Time_Received, taken from VB's MonthName in the current
        ''' culture.
        ''' </summary>
        Public ReadOnly Property MonthlyString As String
            Get
                Return MonthName(Time_Received.Month, True)
            End Get
        End Property
        ''' <summary>
        ''' Counts 7-day blocks from ReportStartDate, starting at 1. A message received 14 days
        ''' after the start gives 14 / 7 = 2, so "Week 3"; one received 6 days after gives "Week 1".
        ''' Receipts up to 6 days before the start also give "Week 1", because Truncate rounds
        ''' toward zero.
        ''' </summary>
        Public ReadOnly Property WeeklyString As String
            Get
                Dim days As TimeSpan = Time_Received - ReportStartDate
                Dim week As Integer = CInt(Math.Truncate(days.TotalDays / 7) + 1)
                Return "Week " & week
            End Get
        End Property
        Public ReadOnly Property DayOfweek As String
            Get
                Return Time_Received.DayOfWeek.ToString
            End Get
        End Property
        ''' <summary>
        ''' Renumbers the day so Monday to Saturday are 1 to 6 and Sunday becomes 7 instead of 0, so
        ''' sorting puts Sunday last.
        ''' </summary>
        Public ReadOnly Property DayOfweekInt As Integer
            Get
                Dim dow As DayOfWeek = Time_Received.DayOfWeek
                If dow = System.DayOfWeek.Sunday Then
                    Return dow + 7
                End If
                Return dow
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the top (last sorted) escalation. Returns False when SetEscalations was
        ''' never called or matched nothing. The two overloads below follow the same pattern.
        ''' </summary>
        Public Function IsinEscGroups(ByVal pkints As List(Of Integer)) As Boolean
            If _lstEscalations Is Nothing Then
                Return False
            End If
            If _lstEscalations.Count > 0 Then
                Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(pkints)
            End If
            Return False
        End Function
        Public Function IsinEscGroups(ByVal ri As ReportInfo) As Boolean
            If _lstEscalations Is Nothing Then
                Return False
            End If

            If _lstEscalations.Count > 0 Then
                Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(ri)
            End If
            Return False
        End Function
        Public Function IsinEscGroups(ByVal lst As List(Of EscalationGroup)) As Boolean
            If _lstEscalations Is Nothing Then
                Return False
            End If

            If _lstEscalations.Count > 0 Then
                Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(lst)
            End If
            Return False
        End Function
        ''' <summary>
        ''' Returns the top escalation's group name, or "-1" as text when there is no escalation.
        ''' </summary>
        Public ReadOnly Property EscalationGroupName As String
            Get
                If _lstEscalations Is Nothing Then
                    Return CStr(-1)
                End If
                If _lstEscalations.Count > 0 Then
                    Return _lstEscalations(_lstEscalations.Count - 1).GroupName
                End If
                Return CStr(-1)
            End Get
        End Property
        Public ReadOnly Property TopEscalation As Escalation
            Get
                If _lstEscalations Is Nothing Then
                    Return Nothing
                End If
                If _lstEscalations.Count > 0 Then
                    Return _lstEscalations(_lstEscalations.Count - 1)
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' -1 marks "no escalation", separate from any level value a real escalation may carry.
        ''' </summary>
        Public ReadOnly Property TopEscalationLevel As Integer
            Get
                If _lstEscalations Is Nothing Then
                    Return -1
                End If
                If _lstEscalations.Count > 0 Then
                    Return _lstEscalations(_lstEscalations.Count - 1).EscalationLevel
                End If
                Return -1
            End Get
        End Property
        ''' <summary>
        ''' Uses the escalation's own name when it has one, otherwise its level number. Group
        ''' "Floor" with no EscName at level 2 gives "Floor Level 2".
        ''' </summary>
        Public ReadOnly Property TopEscalationNameLevel As String
            Get
                If _lstEscalations Is Nothing Then
                    Return "No Escalation"
                End If
                If _lstEscalations.Count > 0 Then
                    Dim esc = _lstEscalations(_lstEscalations.Count - 1)
                    If esc.EscName <> "" Then
                        Return esc.GroupName & " " & esc.EscName
                    Else
                        Return esc.GroupName & " Level " & CInt(esc.EscalationLevel)
                    End If
                End If
                Return "No Escalation"
            End Get
        End Property
        ''' <summary>
        ''' Returning Nothing from a Color property gives the default structure, which is
        ''' Color.Empty.
        ''' </summary>
        Public ReadOnly Property NotifyColour As Color
            Get
                If _NotifyEvent IsNot Nothing Then
                    Return _NotifyEvent.Colour
                End If
                Return Nothing
            End Get
        End Property

        Public Sub New()
            _TableName = "MessageDatas"
        End Sub
        ''' <summary>
        ''' Points this instance at a different table name. GetTableName returns it until
        ''' SetTodefault is called.
        ''' </summary>
        Public Sub settablename(ByVal tablename As String) Implements ITableNameObject.settablename
            _TableName = tablename
        End Sub
        Public Sub SetTodefault() Implements ITableNameObject.SetTodefault
            _TableName = "MessageDatas"
        End Sub

        ''' <summary>
        ''' The column-name list is created lazily on first access and then shared by every
        ''' instance.
        ''' </summary>
        Public Shared ReadOnly Property Prop() As lProp
            Get
                If (_Prop Is Nothing) Then
                    _Prop = New lProp()
                End If
                Return _Prop
            End Get
        End Property

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return _TableName
            End Get
        End Property
        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "MessageData_ID"
            End Get
        End Property

        ''' <summary>
        ''' Gives ITableNameObject callers the Time_Received column name through Prop rather than a
        ''' literal string.
        ''' </summary>
        Public ReadOnly Property Time_ReceivedName As String Implements ITableNameObject.Time_ReceivedName
            Get
                Return Prop.Time_Received
            End Get
        End Property

        ''' <summary>
        ''' Each field holds the column name of the same-named property, so callers can refer to
        ''' columns through Prop instead of literal strings.
        ''' </summary>
        Public Class lProp
            Inherits PropListBase
            Public Time_Received As String = "Time_Received"
            Public Time_Notified As String = "Time_Notified"
            Public TimeFinalised As String = "TimeFinalised"
            Public Escalations As String = "Escalations"
            Public ZoneSequence_ID As String = "ZoneSequence_ID"
            Public MemberName As String = "MemberName"
            Public NotifyEvent_ID As String = "NotifyEvent_ID"
            Public MemberGroup_ID As String = "MemberGroup_ID"
            Public ProductName As String = "ProductName"
            Public Machine_ID As String = "Machine_ID"
            Public MemberId As String = "MemberId"
            Public NMUser_ID As String = "NMUser_ID"
            Public NMMachine_ID As String = "NMMachine_ID"
            Public WasReserveType As String = "WasReserveType"
            Public ManualRemove As String = "ManualRemove"
            Public Definition As String = "Definition"
            Public TimePageFirstSent As String = "TimePageFirstSent"
            Public ScheduledEvent_ID As String = "ScheduledEvent_ID"
            Public Machine_IDString As String = "Machine_IDString"
            Public Alert_ID As String = "Alert_ID"
            Public Zone_ID As String = "Zone_ID"
            Public UserTarget_ID As String = "UserTarget_ID"
            Public TimeDispatched As String = "TimeDispatched"
            Public TimeArrived As String = "TimeArrived"
        End Class
    End Class
End Namespace
