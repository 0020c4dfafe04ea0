' Holds one stored message record from the MessageDatas table and turns it into the values that
' reports group and total by. BuildFromCurrentMessage copies a live CurrentMessage into a new
' record. The Set... methods then attach looked-up objects by matching the stored IDs against
' dictionaries the caller supplies. Those objects are the zone sequence, machine, scheduled event,
' user, notify event, member group and escalations. The ...String, zone and escalation properties
' read only those attached objects and the stored times, and return empty text, 0, -1 or Nothing
' when a link was never attached, so the Set... calls must run before a report reads them.
Imports System.Drawing
Imports DAL.Interfaces
Imports DAL.Serv
Imports GPI
Imports SQLLib
Imports SQLLib.Attributes
Imports NMApp.Misc

Namespace OBJ
Public Class MessageData
    Inherits SqlObject

#Region "Property List"
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            ' Created on the first read of Prop and then reused by every later caller, so all
            ' instances share one XProp.
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' Each field holds the text of the property with the same name, so callers can name a property
    ''' through Prop instead of typing the literal.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public TimeAccepted As String = "TimeAccepted"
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
        Public TimeParked As String = "TimeParked"
        Public ParkReason As String = "ParkReason"
        Public TimeAcknowleged As String = "TimeAcknowleged"
        Public CancelSource As String = "CancelSource"
    End Class

    ''' <summary>
    ''' After the first member, values are implicit, so inserting or reordering a name shifts the
    ''' value of every name after it; as written, DayofWeek is 1, Monthly is 5, Sequence is 12 and
    ''' none is 13.
    ''' </summary>
    Public Enum PropertyGrouping
        ' hours24, weekdays and month (names 008 GroupingControl uses) sit beside their values, so
        ' the later names follow Sequence and Mono's ToString still gives HourofDay, DayofWeek and
        ' Monthly, whose ...String properties the reports look up.
        hours24 = 0
        HourofDay = 0
        DayofWeek
        weekdays = DayofWeek
        DayOfMonth
        [Date]
        Weekly
        Monthly
        month = Monthly
        ''' <summary>
        ''' Attendant, Notification_Type, Tier, Zone, Venue and Machine_ID pair with
        ''' AttendantString, Notification_TypeString, TierString, ZoneString, VenueString and
        ''' Machine_IDString further down this class.
        ''' </summary>
        Attendant
        Notification_Type
        Tier
        Zone
        Venue
        Machine_ID
        Sequence
        ' Names the report controls (008 GroupingControl, DateControl) use.
        none
        callingcardno
        areacode
        callingareaname
        calloption
        pricegroup
        description
        time
        MinuteGrouping
        HalfHourGrouping
        HourGrouping
        SixHourGrouping
        NoonGrouping
        ' Names the call report screen (029 frmCallReportsclb) offers for the Escalation Summary.
        Undefined
        Hours
        Days
        Weeks
        Fortnights
        Months
        StartofHour
        StartOfDay
        StartofWeek
        StartOfFortnight
        StartOfMonth
    End Enum
#End Region

#Region " Class Properties "
    Public Property CancelSource As CancelSources = CancelSources.Unknown
    Public Property TimeAcknowleged As Date = #1/1/1900#
    Public Property ParkReason As String = ""
    Public Property TimeParked As Date = GPI.Dates.Standard.EMPTYDATE
    Public Property TimeAccepted As Date = GPI.Dates.Standard.EMPTYDATE

    ''' <summary>
    ''' The backing fields from here to _MemberId are Protected and their properties Overridable, so
    ''' a derived class can replace the accessors or write the fields directly; the time spans below
    ''' read the fields, not the properties.
    ''' </summary>
    Protected _Time_Received As Date
    Public Overridable Property Time_Received As Date
        Get
            Return _Time_Received
        End Get
        Set(ByVal value As Date)
            _Time_Received = value
        End Set
    End Property

    Protected _Time_Notified As Date
    Public Overridable Property Time_Notified As Date
        Get
            Return _Time_Notified
        End Get
        Set(ByVal value As Date)
            _Time_Notified = value
        End Set
    End Property

    Protected _TimeFinalised As Date
    Public Overridable Property TimeFinalised As Date
        Get
            Return _TimeFinalised
        End Get
        Set(ByVal value As Date)
            _TimeFinalised = value
        End Set
    End Property

    ''' <summary>
    ''' Comma-separated escalation IDs; SetEscalations parses this text into the escalation list.
    ''' </summary>
    Protected _Escalations As String
    Public Overridable Property Escalations As String
        Get
            Return _Escalations
        End Get
        Set(ByVal value As String)
            _Escalations = value
        End Set
    End Property

    Protected _ZoneSequence_ID As Integer
    Public Overridable Property ZoneSequence_ID As Integer
        Get
            Return _ZoneSequence_ID
        End Get
        Set(ByVal value As Integer)
            _ZoneSequence_ID = value
        End Set
    End Property

    Protected _MemberName As String
    Public Overridable Property MemberName As String
        Get
            Return _MemberName
        End Get
        Set(ByVal value As String)
            _MemberName = value
        End Set
    End Property

    Protected _NotifyEvent_ID As Integer
    Public Overridable Property NotifyEvent_ID As Integer
        Get
            Return _NotifyEvent_ID
        End Get
        Set(ByVal value As Integer)
            _NotifyEvent_ID = value
        End Set
    End Property

    Protected _MemberGroup_ID As Integer
    Public Overridable Property MemberGroup_ID As Integer
        Get
            Return _MemberGroup_ID
        End Get
        Set(ByVal value As Integer)
            _MemberGroup_ID = value
        End Set
    End Property

    Protected _ProductName As String
    Public Overridable Property ProductName As String
        Get
            Return _ProductName
        End Get
        Set(ByVal value As String)
            _ProductName = value
        End Set
    End Property

    Protected _Machine_ID As Integer
    Public Overridable Property Machine_ID As Integer
        Get
            Return _Machine_ID
        End Get
        Set(ByVal value As Integer)
            _Machine_ID = value
        End Set
    End Property

    Protected _MemberId As String
    Public Overridable Property MemberId As String
        Get
            Return _MemberId
        End Get
        Set(ByVal value As String)
            _MemberId = value
        End Set
    End Property


    ''' <summary>
    ''' Matched by SetNMUser; BuildFromCurrentMessage does not copy it, so it stays 0 unless
    ''' assigned later.
    ''' </summary>
    Private _NMUser_ID As Integer = 0
    Public Property NMUser_ID As Integer
        Get
            Return _NMUser_ID
        End Get
        Set(ByVal value As Integer)
            _NMUser_ID = value
        End Set
    End Property

    Private _NMMachine_ID As Integer
    Public Property NMMachine_ID As Integer
        Get
            Return _NMMachine_ID
        End Get
        Set(ByVal value As Integer)
            _NMMachine_ID = value
        End Set
    End Property

    Private _ManualRemove As Boolean
    Public Property ManualRemove As Boolean
        Get
            Return _ManualRemove
        End Get
        Set(ByVal value As Boolean)
            _ManualRemove = value
        End Set
    End Property

    Private _Definition As String
    Public Property Definition As String
        Get
            Return _Definition
        End Get
        Set(ByVal value As String)
            _Definition = value
        End Set
    End Property

    Private _TimePageFirstSent As Date
    Public Property TimePageFirstSent As Date
        Get
            Return _TimePageFirstSent
        End Get
        Set(ByVal value As Date)
            _TimePageFirstSent = value
        End Set
    End Property

    Private _ScheduledEvent_ID As Integer
    Public Property ScheduledEvent_ID As Integer
        Get
            Return _ScheduledEvent_ID
        End Get
        Set(ByVal value As Integer)
            _ScheduledEvent_ID = value
        End Set
    End Property

    Protected _Machine_IDString As String = ""
    Public Property Machine_IDString As String
        Get
            ' An empty value falls back to the numeric Machine_ID, and so does Nothing, because VB
            ' compares Nothing equal to ""; for example, "" with _Machine_ID 42 reads as "42".
            If _Machine_IDString = "" Then
                Return CStr(_Machine_ID)
            Else
                Return _Machine_IDString
            End If
        End Get
        Set(ByVal value As String)
            _Machine_IDString = value
        End Set
    End Property

    Private _Alert_ID As Integer = 0
    Public Property Alert_ID As Integer
        Get
            Return _Alert_ID
        End Get
        Set(ByVal value As Integer)
            _Alert_ID = value
        End Set
    End Property

    Private _Zone_ID As Integer
    Public Property Zone_ID As Integer
        Get
            Return _Zone_ID
        End Get
        Set(ByVal value As Integer)
            _Zone_ID = value
        End Set
    End Property

    Private _UserTarget_ID As Integer
    Public Property UserTarget_ID As Integer
        Get
            Return _UserTarget_ID
        End Get
        Set(ByVal value As Integer)
            _UserTarget_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Both start at EMPTYDATE, so a record that never receives these values keeps that marker
    ''' rather than the Date default.
    ''' </summary>
    Private _TimeArrived As Date = GPI.Dates.Standard.EMPTYDATE
    Private _TimeDispatched As Date = GPI.Dates.Standard.EMPTYDATE
    Public Property TimeDispatched() As DateTime
        Get
            Return _TimeDispatched
        End Get
        Set(ByVal value As DateTime)
            _TimeDispatched = value
        End Set
    End Property

    Public Property TimeArrived() As DateTime
        Get
            Return _TimeArrived
        End Get
        Set(ByVal value As DateTime)
            _TimeArrived = value
        End Set
    End Property

#End Region

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "MessageDatas"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "MessageData_ID"
        End Get
    End Property

    Public Shared ReadOnly Property DB As MessageDataSv
        Get
            Return MessageDataSv.Inst
        End Get
    End Property


    ''' <summary>
    ''' Builds a new record from a CurrentMessage without saving it. Some values go straight into
    ''' backing fields, which skips any override of the Overridable setters in a derived class, and
    ''' others go through the properties. Time_Notified, TimeFinalised, Escalations, NMUser_ID,
    ''' ManualRemove, Definition, TimePageFirstSent and TimeAcknowleged are not copied and keep
    ''' their initial values.
    ''' </summary>
    Public Shared Function BuildFromCurrentMessage(cm As CurrentMessage) As MessageData
        Dim md As New MessageData
        With md
            ._MemberId = cm.Memberid
            .NotifyEvent_ID = cm.NotifyEventPK
            ._Machine_ID = cm.Machine_ID
            .ZoneSequence_ID = cm.ZoneSequencePK
            ._MemberName = cm.MemberName
            ._MemberGroup_ID = cm.MemberGroup_ParentPK
            ' Assigned through the property; if the source text is empty, the getter falls back to
            ' the Machine_ID copied above.
            .Machine_IDString = cm.Machine_IDString
            If cm.NMMachine_Parent IsNot Nothing Then
                ._NMMachine_ID = cm.NMMachine_Parent.PrimaryKey
            Else
                ._NMMachine_ID = 0
            End If
            If cm.ScheduledEvent_Parent IsNot Nothing Then ._ScheduledEvent_ID = cm.ScheduledEvent_Parent.PrimaryKey

            .ProductName = cm.ProductName
            .Time_Received = cm.Time_Received
            .WasReserveType = cm.WasReserveType
            ._Alert_ID = cm.Alert_ID
            ._Zone_ID = cm.Zone_ID
            .UserTarget_ID = cm.UserTarget_ID

            .TimeDispatched = cm.TimeDispatched
            .TimeArrived = cm.TimeArrived
            .TimeAccepted = cm.TimeAccepted
            .TimeParked = cm.TimeParked
            .ParkReason = cm.ParkReason
            .CancelSource = cm.CancelSource
        End With
        Return md
    End Function
#Region " Sub Properties"
    Public Property WasReserveType() As Boolean
        Get
            Return _WasReserveType
        End Get
        Set(ByVal value As Boolean)
            _WasReserveType = value
        End Set
    End Property

    Private _WasReserveType As Boolean
#End Region

#Region " Related Object Links"

#Region " Really Properties that are lookups"
    Private _ScheduledEvent As ScheduledEvent

#End Region

#Region " ScheuledEvent"
    ''' <summary>
    ''' Attaches the scheduled event whose key equals ScheduledEvent_ID; when the key is absent, the
    ''' current link is left unchanged, which is Nothing on a fresh record. Every Set... method
    ''' below follows this same lookup rule with its own ID.
    ''' </summary>
    Public Sub SetScheduledEvent(dict As Dictionary(Of Integer, ScheduledEvent))
        If dict.ContainsKey(Me._ScheduledEvent_ID) Then _ScheduledEvent = dict(Me._ScheduledEvent_ID)
    End Sub

#End Region

#Region " ZoneSequence"
    Private _ZoneSequence As ZoneSequence
    Public Sub SetZoneSequence(dict As Dictionary(Of Integer, ZoneSequence))
        If dict.ContainsKey(Me._ZoneSequence_ID) Then _ZoneSequence = dict(Me._ZoneSequence_ID)
    End Sub

#End Region

#Region " NMMachine"
    Private _NMMachine As NMMachine
    Public Sub SetNMMachine(dict As Dictionary(Of Integer, NMMachine))
        If dict.ContainsKey(Me._NMMachine_ID) Then _NMMachine = dict(Me._NMMachine_ID)
    End Sub

#End Region

#Region " NMUser"
    Private _NMUser As NMUser
    Public Sub SetNMUser(dict As Dictionary(Of Integer, NMUser))
        If dict.ContainsKey(Me._NMUser_ID) Then _NMUser = dict(Me._NMUser_ID)
    End Sub

#End Region

#Region " NotifyEvent"
    Private _NotifyEvent As NotifyEvent
    Public Sub SetNotifyEvent(dict As Dictionary(Of Integer, NotifyEvent))
        If dict.ContainsKey(Me._NotifyEvent_ID) Then _NotifyEvent = dict(Me._NotifyEvent_ID)
    End Sub

    ''' <summary>
    ''' Nothing when SetNotifyEvent attached no event; NotifyGroupId returns 0 in the same case.
    ''' </summary>
    Public ReadOnly Property NotifyGroup() As NotifyGroup
        Get
            If Me._NotifyEvent IsNot Nothing Then Return Me._NotifyEvent.NotifyGroup_Parent
            Return Nothing
        End Get
    End Property


    Public ReadOnly Property NotifyGroupId() As Integer
        Get
            If Me._NotifyEvent IsNot Nothing Then Return Me._NotifyEvent.NotifyGroupId
            Return 0
        End Get
    End Property
#End Region

#Region " MemberGroup"
    Private _MemberGroup As MemberGroup
    Public Sub SetMemberGroup(dict As Dictionary(Of Integer, MemberGroup))
        If dict.ContainsKey(Me._MemberGroup_ID) Then _MemberGroup = dict(Me._MemberGroup_ID)
    End Sub

#End Region

    ''' <summary>
    ''' Picks the first attached link in the fixed order zone sequence, machine, scheduled event.
    ''' ZoneId, ZoneString and VenueString use the same order, so a record with both a zone sequence
    ''' and a machine reports the zone sequence's values.
    ''' </summary>
    Private ReadOnly Property ZPObject() As IZoneParentOBJ
        Get
            Dim zpp As IZoneParentOBJ
            If Me._ZoneSequence IsNot Nothing Then
                zpp = Me._ZoneSequence
            ElseIf Me._NMMachine IsNot Nothing Then
                zpp = Me._NMMachine
            ElseIf Me._ScheduledEvent IsNot Nothing Then
                zpp = Me._ScheduledEvent
            Else
                Return Nothing
            End If

            Return zpp
        End Get
    End Property

    Public ReadOnly Property ZoneId() As Integer
        Get
            If Me._ZoneSequence IsNot Nothing Then Return Me._ZoneSequence.ZoneId
            If Me._NMMachine IsNot Nothing Then Return Me._NMMachine.ZoneId
            If Me._ScheduledEvent IsNot Nothing Then Return Me._ScheduledEvent.ZoneId
            Return 0
        End Get
    End Property

    Public ReadOnly Property ZoneString() As String
        Get
            If Me._ZoneSequence IsNot Nothing Then Return Me._ZoneSequence.Zone
            If Me._NMMachine IsNot Nothing Then Return Me._NMMachine.Zone
            If Me._ScheduledEvent IsNot Nothing Then Return Me._ScheduledEvent.Zone

            Return ""
        End Get
    End Property


    Public ReadOnly Property VenueString() As String
        Get
            If Me._ZoneSequence IsNot Nothing Then Return Me._ZoneSequence.Venue
            If Me._NMMachine IsNot Nothing Then Return Me._NMMachine.Venue
            If Me._ScheduledEvent IsNot Nothing Then Return Me._ScheduledEvent.Venue
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The member group's display name, or empty when SetMemberGroup found no match;
    ''' AttendantString and Notification_TypeString follow the same rule for the user and the notify
    ''' event.
    ''' </summary>
    Public ReadOnly Property TierString As String
        Get
            If Me._MemberGroup IsNot Nothing Then Return Me._MemberGroup.DisplayName

            Return ""
        End Get
    End Property

    Public ReadOnly Property AttendantString As String
        Get
            If Me._NMUser IsNot Nothing Then Return Me._NMUser.Name
            Return ""
        End Get
    End Property

    Public ReadOnly Property Notification_TypeString As String
        Get
            If Me._NotifyEvent IsNot Nothing Then Return Me._NotifyEvent.DisplayName
            Return ""
        End Get
    End Property

#End Region

#Region " Properties to set by setting the report object "

    ''' <summary>
    ''' Set by the report before WeeklyString is read; if left unset, it keeps the Date default of 1
    ''' January of year 1, and weeks are counted from that date.
    ''' </summary>
    Public ReportStartDate As Date


    ''' <summary>
    ''' The three spans split one interval: CustomerTime equals InitialWaitTime plus DispatchTime,
    ''' because received-to-notified plus notified-to-finalised is received-to-finalised. A
    ''' finalised time earlier than the received time gives a negative span.
    ''' </summary>
    Public ReadOnly Property CustomerTime() As TimeSpan
        Get
            Return Me._TimeFinalised - Me._Time_Received
        End Get
    End Property

    Public ReadOnly Property DispatchTime() As TimeSpan
        Get
            Return Me._TimeFinalised - Me._Time_Notified
        End Get
    End Property

    Public ReadOnly Property InitialWaitTime() As TimeSpan
        Get
            Return Me._Time_Notified - Me.Time_Received
        End Get
    End Property


    ''' <summary>
    ''' Whole minutes come from truncating TotalMinutes and seconds from the Seconds component, so 2
    ''' min 5 s gives "2 min 5 sec", and a span of 1 h 3 min 4 s gives "63 min 4 sec".
    ''' </summary>
    Public ReadOnly Property CustomerTimeMinutesString() As String
        Get
            Dim t = Me._TimeFinalised - Me._Time_Received

            Return Math.Truncate(t.TotalMinutes) & " min " & t.Seconds & " sec"
        End Get
    End Property

    ''' <summary>
    ''' TotalMinutes is a Double narrowed to Single here and in the two properties below.
    ''' </summary>
    Public ReadOnly Property CustomerTimeMinutes() As Single
        Get
            Return (Me._TimeFinalised - Me._Time_Received).TotalMinutes
        End Get
    End Property
    Public ReadOnly Property InitialWaitTimeMinutes() As Single
        Get
            Return (Me._Time_Notified - Me.Time_Received).TotalMinutes
        End Get
    End Property
    Public ReadOnly Property DispatchTimeMInutes() As Single
        Get
            Return (Me._TimeFinalised - Me._Time_Notified).TotalMinutes
        End Get
    End Property


    ''' <summary>
    ''' Checks that InitialWaitTimeMinutes plus DispatchTimeMInutes matches CustomerTimeMinutes
    ''' within 0.01 minute either way and shows a message box otherwise; for example, 3 + 4.5
    ''' against 7.5 passes silently.
    ''' </summary>
    Public Function Checktimes() As Boolean
        If Me.DispatchTimeMInutes + Me.InitialWaitTimeMinutes > Me.CustomerTimeMinutes + 0.01 Then
            MsgBox("wtf")
        ElseIf Me.DispatchTimeMInutes + Me.InitialWaitTimeMinutes < Me.CustomerTimeMinutes - 0.01 Then
            MsgBox("wtf")
        End If

    End Function

    ''' <summary>
    ''' Time_Received cut back to the start of its hour, so 14:37:12 on a given date becomes
    ''' 14:00:00 on that date.
    ''' </summary>
    Public ReadOnly Property HourofDay() As Date
        Get
            Dim d As New Date(_Time_Received.Year, _Time_Received.Month, Me.Time_Received.Day, Me.Time_Received.Hour, 0, 0)
            Return d
        End Get
    End Property
    ''' <summary>
    ''' Joins gethrst labels for the hour and the next one: hour 9 gives "9AM-10AM", 11 gives
    ''' "11AM-12PM", 23 gives "11PM-0AM" and 0 gives "0AM-1AM".
    ''' </summary>
    Public ReadOnly Property HourofDayString() As String
        Get
            Dim s As String
            Dim i = Me._Time_Received.Hour
            s = gethrst(i) & "-" & gethrst(i + 1)

            Return s
        End Get
    End Property

    ''' <summary>
    ''' Converts an hour from 0 to 24 into a 12-hour label: 12 is "12PM", 24 is reached only as 23 +
    ''' 1 and gives "0AM", 13 to 23 use Mod 12 (15 gives "3PM"), and 0 to 11 get "AM".
    ''' </summary>
    Private Function gethrst(hr As Integer) As String
        If hr = 12 Then Return "12PM"
        If hr = 24 Then Return "0AM"
        If hr > 12 Then
            Return hr Mod 12 & "PM"
        End If
        Return hr & "AM"
    End Function

    Public ReadOnly Property DayofWeekString() As String
        Get
            Return Me._Time_Received.DayOfWeek.ToString
        End Get
    End Property

    ''' <summary>
    ''' Adds an English ordinal suffix from the last digit, except 11 to 13, which take "th": 1
    ''' gives "1st", 22 "22nd", 13 "13th" and 23 "23rd".
    ''' </summary>
    Public ReadOnly Property DayOfMonthString() As String
        Get
            Dim s = Me._Time_Received.Day
            Dim snum As String = s
            Dim ss = snum.Substring(snum.Length - 1)

            If s >= 11 AndAlso s <= 13 Then Return s & "th"

            Select Case ss
                Case "1"
                    Return s & "st"
                Case "2"
                    Return s & "nd"
                Case "3"
                    Return s & "rd"
                Case Else
                    Return s & "th"
            End Select

        End Get
    End Property

    Public ReadOnly Property DateString() As String
        Get
            Return NMApp.Formatting.DateFMT.ShortDate(Me._Time_Received)
        End Get
    End Property

    ''' <summary>
    ''' Passing True to MonthName returns the abbreviated month name.
    ''' </summary>
    Public ReadOnly Property MonthlyString() As String
        Get
            Return MonthName(Me._Time_Received.Month, True)
        End Get
    End Property

    ''' <summary>
    ''' Counts whole weeks since ReportStartDate, starting at Week 1: 10 days after the start gives
    ''' 10/7 = 1.43, truncated to 1, plus 1 = "Week 2". Truncation is toward zero, so a time less
    ''' than 7 days before the start also gives Week 1.
    ''' </summary>
    Public ReadOnly Property WeeklyString() As String
        Get
            Dim t = Me._Time_Received - Me.ReportStartDate
            Dim weekI As Integer = Math.Truncate(t.TotalDays / 7) + 1
            Return "Week " & weekI
        End Get
    End Property

#End Region

#Region " Another subclass of currentmessage stuff"

    ''' <summary>
    ''' Same text as DayofWeekString; Enum ToString gives the English day name regardless of
    ''' culture.
    ''' </summary>
    Public ReadOnly Property DayOfweek() As String
        Get
            Return Time_Received.DayOfWeek.ToString
        End Get
    End Property
    ''' <summary>
    ''' Renumbers the week to run Monday 1 to Sunday 7: Sunday's enum value 0 becomes 7, and every
    ''' other day keeps its value.
    ''' </summary>
    Public ReadOnly Property DayOfweekInt() As Integer
        Get
            Dim i = Time_Received.DayOfWeek
            Select Case i
                Case System.DayOfWeek.Sunday
                    Return CInt(i) + 7
                Case Else
                    Return i
            End Select
        End Get
    End Property

#End Region

#Region " Escalations..."

    ''' <summary>
    ''' Filled by SetEscalations and sorted there, so the last entry is the highest by Escalation's
    ''' own ordering; every member below treats that last entry as the top escalation.
    ''' </summary>
    Private _lstEscalations As List(Of Escalation)

    ''' <summary>
    ''' Each IsinEscGroups overload asks only the top (last) escalation, and a missing or empty list
    ''' answers False.
    ''' </summary>
    Public Function IsinEscGroups(pkints As List(Of Integer)) As Boolean
        If _lstEscalations Is Nothing Then Return False
        If _lstEscalations.Count > 0 Then Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(pkints)
        Return False
    End Function


    Public Function IsinEscGroups(ri As ReportInfo) As Boolean
        If _lstEscalations Is Nothing Then Return False
        If _lstEscalations.Count > 0 Then Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(ri)
        Return False
    End Function

    Public Function IsinEscGroups(lst As List(Of EscalationGroup)) As Boolean
        If _lstEscalations Is Nothing Then Return False
        If _lstEscalations.Count > 0 Then Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(lst)
        Return False
    End Function

    Public ReadOnly Property EscalationGroupName() As String
        Get
            ' The Integer -1 is converted to the text "-1" when there is no escalation.
            If _lstEscalations Is Nothing Then Return -1
            If _lstEscalations.Count > 0 Then Return _lstEscalations(_lstEscalations.Count - 1).GroupName
            Return -1
        End Get
    End Property


    Public ReadOnly Property TopEscalation() As Escalation
        Get
            If _lstEscalations Is Nothing Then Return Nothing
            If _lstEscalations.Count <= 0 Then Return Nothing
            Return _lstEscalations(_lstEscalations.Count - 1)
        End Get
    End Property

    Public ReadOnly Property TopEscalationLevel() As Integer
        Get
            ' -1 means no escalation is attached.
            If _lstEscalations Is Nothing Then Return -1
            If _lstEscalations.Count > 0 Then Return CInt(_lstEscalations(_lstEscalations.Count - 1).EscalationLevel)
            Return -1
        End Get
    End Property

    Public ReadOnly Property TopEscalationNameLevel() As String
        Get
            If _lstEscalations Is Nothing Then Return "No Escalation"
            If _lstEscalations.Count > 0 Then
                Dim e = _lstEscalations(_lstEscalations.Count - 1)
                Return e.GroupName & " Level " & e.EscalationLevel
            End If
            Return "No Escalation"
        End Get
    End Property

    Public ReadOnly Property NotifyColour() As Color
        Get
            If Me._NotifyEvent Is Nothing Then Return Color.Empty
            Return Me._NotifyEvent.Colour
        End Get
    End Property

    ''' <summary>
    ''' Parses _Escalations as comma-separated IDs, skipping parts that are not numeric or not keys
    ''' in dict, then sorts using Escalation's default comparison. For example, "3,x,7" with keys 3
    ''' and 7 adds two entries, and Nothing is read as empty text, giving none. Each call appends to
    ''' the existing list instead of replacing it, so a second call adds the same escalations again.
    ''' </summary>
    Public Sub SetEscalations(dict As Dictionary(Of Integer, Escalation))
        If _lstEscalations Is Nothing Then _lstEscalations = New List(Of Escalation)
        Dim e As Escalation
        Dim i As Integer
        For Each s As String In If(Me._Escalations, "").Split(","c)
            If IsNumeric(s) Then
                i = CInt(s)
                If dict.ContainsKey(i) Then
                    e = dict(i)
                    _lstEscalations.Add(e)
                End If
            End If
        Next
        _lstEscalations.Sort()
    End Sub

#End Region


    ''' <summary>
    ''' Elapsed time from Time_Received to TimeFinalised, or to the current local time while
    ''' TimeFinalised still equals EMPTYDATE, so an open record gives a larger span on each read.
    ''' </summary>
    Public ReadOnly Property CurrentTimespan() As TimeSpan
        Get
            Dim ts As New TimeSpan
            Dim ndate As Date = GPI.Dates.Standard.EMPTYDATE
            If Me.TimeFinalised = GPI.Dates.Standard.EMPTYDATE Then
                ndate = Now
            Else
                ndate = Me.TimeFinalised
            End If

            ts = ndate - Me.Time_Received

            Return ts
        End Get
    End Property

End Class
End Namespace
