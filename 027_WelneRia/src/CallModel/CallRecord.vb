' Builds a read-only view of one call from a MessageDataDirect row, copying its timestamps, names
' and ids and deriving durations, escalation facts and an outcome from them. FromMessageData is
' the only way to create one. It turns the row's comma-separated escalation ids into a sorted list
' of EscalationStep objects using a caller-supplied lookup. The private constructor then copies
' the fields and asks a CallOutcomeClassifier for the outcome. Derived properties compare
' timestamps against EMPTYDATE to tell whether a stage happened, and the same data is also exposed
' under the MessageDataDirect property names and as a CSV line.
Imports DAL.ArchOld.Objects.SqlDirect
Imports SQLLib
Imports GPI.Dates.Standard

Namespace CallModel
Public Class CallRecord


    Public ReadOnly Property CallId As String
    Public ReadOnly Property TimeReceived As Date
    Public ReadOnly Property TimeNotified As Date
    Public ReadOnly Property TimeDispatched As Date
    Public ReadOnly Property TimeArrived As Date
    Public ReadOnly Property TimeAcknowleged As Date
    Public ReadOnly Property TimeFinalised As Date

    Public ReadOnly Property EventName As String
    Public ReadOnly Property NotifyGroupName As String
    Public ReadOnly Property ZoneName As String
    Public ReadOnly Property VenueName As String
    Public ReadOnly Property SequenceName As String
    Public ReadOnly Property TierName As String

    Public ReadOnly Property AttendantName As String
    Public ReadOnly Property MachineId As String
    Public ReadOnly Property MemberId As String
    Public ReadOnly Property MemberName As String
    Public ReadOnly Property ProductName As String

    Public ReadOnly Property NMUserId As Integer
    Public ReadOnly Property UserTargetId As Integer
    Public ReadOnly Property ZoneId As Integer
    Public ReadOnly Property NotifyEventId As Integer
    Public ReadOnly Property NotifyGroupId As Integer
    Public ReadOnly Property MemberGroupId As Integer
    Public ReadOnly Property ManualRemove As Boolean
    Public ReadOnly Property WasReserveType As Boolean
    Public ReadOnly Property CancelSource As NMApp.Misc.CancelSources

    Public ReadOnly Property EscalationSteps As IReadOnlyList(Of EscalationStep)
    Public ReadOnly Property Outcome As CallOutcome

    ''' <summary>
    ''' Text fields are coalesced to "" so no string property returns Nothing. The classifier call
    ''' must stay last: it receives this instance after every other field is assigned, though
    ''' Outcome itself still holds its default value during that call.
    ''' </summary>
    Private Sub New(md As MessageDataDirect,
                    chain As List(Of EscalationStep),
                    classifier As CallOutcomeClassifier)
        _CallId = ReadCallId(md)
        _TimeReceived = md.Time_Received
        _TimeNotified = md.Time_Notified
        _TimeDispatched = md.TimeDispatched
        _TimeArrived = md.TimeArrived
        _TimeAcknowleged = md.TimeAcknowleged
        _TimeFinalised = md.TimeFinalised
        _EventName = If(md.Notification_TypeString, "")
        _NotifyGroupName = If(md.NotifygroupString, "")
        _ZoneName = If(md.ZoneString, "")
        _VenueName = If(md.VenueString, "")
        _SequenceName = If(md.SequenceString, "")
        _TierName = If(md.TierString, "")
        _AttendantName = If(md.AttendantString, "")
        _MachineId = If(md.Machine_IDString, "")
        _MemberId = If(md.MemberId, "")
        _MemberName = If(md.MemberName, "")
        _ProductName = If(md.ProductName, "")
        _NMUserId = md.NMUser_ID
        _UserTargetId = md.UserTarget_ID
        _ZoneId = md.ZoneId
        _NotifyEventId = md.NotifyEvent_ID
        _NotifyGroupId = md.NotifyGroupId
        _MemberGroupId = md.MemberGroup_ID
        _ManualRemove = md.ManualRemove
        _WasReserveType = md.WasReserveType
        _CancelSource = md.CancelSource
        ' The list built in FromMessageData is stored as is and exposed only as IReadOnlyList.
        _EscalationSteps = chain
        _Outcome = classifier.GetOutcome(Me)
    End Sub

    ''' <summary>
    ''' md.Escalations is parsed as comma-separated ids. For example, "4, x,9" keeps 4 and 9 if both
    ''' are keys of escDict. Non-numeric parts and ids missing from escDict are dropped silently,
    ''' duplicates are kept, and a null or empty string yields no steps. When no classifier is
    ''' passed, a new CallOutcomeClassifier(Nothing) is used.
    ''' </summary>
    Public Shared Function FromMessageData(md As MessageDataDirect,
                                            escDict As Dictionary(Of Integer, DAL.OBJ.Escalation),
                                            Optional classifier As CallOutcomeClassifier = Nothing) As CallRecord
        Dim chainRows As New List(Of DAL.OBJ.Escalation)
        For Each part In If(md.Escalations, "").Split(","c)
            Dim id As Integer
            If Integer.TryParse(part.Trim(), id) AndAlso escDict.ContainsKey(id) Then
                chainRows.Add(escDict(id))
            End If
        Next
        ' Sorting uses the default comparer of DAL.OBJ.Escalation, so that type decides the step
        ' order, not the order of ids in the string.
        chainRows.Sort()
        Dim chain As New List(Of EscalationStep)
        For Each e In chainRows
            chain.Add(New EscalationStep(e, ResolveAnchor(e.StartTimeType, md)))
        Next
        Return New CallRecord(md, chain, If(classifier, New CallOutcomeClassifier(Nothing)))
    End Function


    ''' <summary>
    ''' Returns the call timestamp named by the step's start type for the five listed types; any
    ''' other value yields EMPTYDATE rather than throwing.
    ''' </summary>
    Private Shared Function ResolveAnchor(startType As NMApp.EscalationStartTime, md As MessageDataDirect) As Date
        Select Case startType
            Case NMApp.EscalationStartTime.TimeReceived : Return md.Time_Received
            Case NMApp.EscalationStartTime.TimeNotified : Return md.Time_Notified
            Case NMApp.EscalationStartTime.TimeDispatched : Return md.TimeDispatched
            Case NMApp.EscalationStartTime.TimeArrived : Return md.TimeArrived
            Case NMApp.EscalationStartTime.TimeAcknowleged : Return md.TimeAcknowleged
            Case Else : Return ALTEVIA.Dates.Standard.EMPTYDATE
        End Select
    End Function

    ''' <summary>
    ''' Any failure, including md not being a SQlDirectObject, a missing MessageData_ID column or a
    ''' DBNull value, gives "?", so building a record never fails on the id.
    ''' </summary>
    Private Shared Function ReadCallId(md As MessageDataDirect) As String

        Try
            Dim row = DirectCast(md, SQlDirectObject).dr

            If row IsNot Nothing AndAlso row.Table IsNot Nothing _
           AndAlso row.Table.Columns.Contains("MessageData_ID") Then

                Dim v = row("MessageData_ID")

                If v IsNot Nothing AndAlso Not IsDBNull(v) Then
                    Return v.ToString()
                End If
            End If
        Catch
        End Try
        Return "?"
    End Function

    ''' <summary>
    ''' Uses .NET DayOfWeek numbering of TimeReceived, Sunday 0 through Saturday 6.
    ''' </summary>
    Public ReadOnly Property DayOfWeekNumber As Integer
        Get
            Return CInt(Me.TimeReceived.DayOfWeek)
        End Get
    End Property

    ''' <summary>
    ''' Gives the enum member name such as "Monday", not a culture-formatted name.
    ''' </summary>
    Public ReadOnly Property DayOfWeekName As String
        Get
            Return Me.TimeReceived.DayOfWeek.ToString()
        End Get
    End Property


    ''' <summary>
    ''' EMPTYDATE marks an unset timestamp; WasNotified and WasFinalised gate the durations below.
    ''' </summary>
    Public ReadOnly Property WasNotified As Boolean
        Get
            Return Me.TimeNotified <> ALTEVIA.Dates.Standard.EMPTYDATE
        End Get
    End Property

    Public ReadOnly Property WasFinalised As Boolean
        Get
            Return Me.TimeFinalised <> ALTEVIA.Dates.Standard.EMPTYDATE
        End Get
    End Property

    ''' <summary>
    ''' Nothing without a notification; otherwise received 09:00:00 and notified 09:01:30 give 1 min
    ''' 30 s.
    ''' </summary>
    Public ReadOnly Property InitialWait As TimeSpan?
        Get
            If Not WasNotified Then Return Nothing
            Return Me.TimeNotified - Me.TimeReceived
        End Get
    End Property

    ''' <summary>
    ''' Nothing until finalised; received 10:00:00 and finalised 10:03:25 give 3 min 25 s.
    ''' </summary>
    Public ReadOnly Property CustomerTime As TimeSpan?
        Get
            If Not WasFinalised Then Return Nothing
            Return Me.TimeFinalised - Me.TimeReceived
        End Get
    End Property


    ''' <summary>
    ''' Nothing for any outcome other than Served, and also for a served call with no finalised
    ''' time.
    ''' </summary>
    Public ReadOnly Property ServedResponseTime As TimeSpan?
        Get
            If Outcome <> CallOutcome.Served Then Return Nothing
            Return CustomerTime
        End Get
    End Property


    ''' <summary>
    ''' Unlike ServedResponseTime, returns CustomerTime whatever the outcome.
    ''' </summary>
    Public ReadOnly Property WaitingTime As TimeSpan?
        Get
            Return CustomerTime
        End Get
    End Property

    ''' <summary>
    ''' Highest step Level, or 0 when there are no steps or no level exceeds 0.
    ''' </summary>
    Public ReadOnly Property TopEscalationLevel As Integer
        Get
            Dim maxLevel As Integer = 0
            For Each s In EscalationSteps
                If s.Level > maxLevel Then maxLevel = s.Level
            Next
            Return maxLevel
        End Get
    End Property


    ''' <summary>
    ''' True when the cancel source is escalation or when any step is an auto-cancel.
    ''' </summary>
    Public ReadOnly Property CancelledByEscalation As Boolean
        Get
            If Me.CancelSource = NMApp.Misc.CancelSources.SourceEscalation Then Return True
            For Each s In EscalationSteps
                If s.IsAutoCancel Then Return True
            Next
            Return False
        End Get
    End Property


    ''' <summary>
    ''' False for an empty chain; true as soon as one step counts as a real escalation.
    ''' </summary>
    Public ReadOnly Property ReachedRealEscalation As Boolean
        Get
            For Each s In EscalationSteps
                If s.IsRealEscalation Then Return True
            Next
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Only real escalation steps with a deadline count, each measured from TimeReceived, and the
    ''' smallest offset is kept. For example, deadlines at +5 and +2 minutes give 2 minutes. Returns
    ''' Nothing when no step qualifies.
    ''' </summary>
    Public ReadOnly Property EarliestRealEscalationOffset As TimeSpan?
        Get
            Dim earliest As TimeSpan? = Nothing
            For Each s In EscalationSteps
                If s.IsRealEscalation AndAlso s.HasDeadline Then
                    Dim offset = s.Deadline - Me.TimeReceived
                    If earliest Is Nothing OrElse offset < earliest.Value Then earliest = offset
                End If
            Next
            Return earliest
        End Get
    End Property


    ''' <summary>
    ''' IsServed, IsMissed and IsUnassigned compare against Outcome, which is fixed at construction.
    ''' </summary>
    Public ReadOnly Property IsServed As Boolean
        Get
            Return Me.Outcome = CallOutcome.Served
        End Get
    End Property


    Public ReadOnly Property IsMissed As Boolean
        Get
            Return Me.Outcome = CallOutcome.Missed
        End Get
    End Property


    Public ReadOnly Property IsUnassigned As Boolean
        Get
            Return Me.Outcome = CallOutcome.Unassigned
        End Get
    End Property



    ''' <summary>
    ''' These repeat values under the property names MessageDataDirect uses, so code written against
    ''' those names can read a CallRecord; strings come back as "" rather than Nothing.
    ''' </summary>
    Public ReadOnly Property Time_Received As Date
        Get
            Return TimeReceived
        End Get
    End Property
    Public ReadOnly Property Time_Notified As Date
        Get
            Return TimeNotified
        End Get
    End Property
    Public ReadOnly Property AttendantString As String
        Get
            Return AttendantName
        End Get
    End Property

    Public ReadOnly Property Notification_TypeString As String
        Get
            Return EventName
        End Get
    End Property
    Public ReadOnly Property ZoneString As String
        Get
            Return ZoneName
        End Get
    End Property
    Public ReadOnly Property SequenceString As String
        Get
            Return SequenceName
        End Get
    End Property
    Public ReadOnly Property Machine_IDString As String
        Get
            Return MachineId
        End Get
    End Property
    Public ReadOnly Property NotifygroupString As String
        Get
            Return NotifyGroupName
        End Get
    End Property

    ''' <summary>
    ''' Minutes are total minutes truncated, not wrapped at hours, padded to two digits: 75 min 30 s
    ''' gives "75:30" and 3 min 5 s gives "03:05". Empty when not finalised.
    ''' </summary>
    Public ReadOnly Property CustomerTimeMinutesString As String
        Get
            If Not WasFinalised Then Return ""
            Dim ts = Me.TimeFinalised - Me.TimeReceived
            Return Format(Math.Truncate(ts.TotalMinutes), "00") & ":" & Format(ts.Seconds, "00")
        End Get
    End Property
    ''' <summary>
    ''' Twelve fields, each followed by a comma, so the line ends with a trailing comma. Only the
    ''' text fields pass through CsvEscape, and unset times are still passed to GetAusLongDate.
    ''' </summary>
    Public ReadOnly Property CSV As String
        Get
            Dim s As String = ""

            s &= GetAusLongDate(Me.TimeReceived) & ","
            s &= GetAusLongDate(Me.TimeNotified) & ","
            s &= GetAusLongDate(Me.TimeFinalised) & ","
            s &= Me.CustomerTimeMinutesString & ","
            s &= CallFieldRegistry.CsvEscape(Me.MemberName) & ","
            s &= CallFieldRegistry.CsvEscape(Me.AttendantName) & ","
            s &= CallFieldRegistry.CsvEscape(Me.EventName) & ","
            s &= CallFieldRegistry.CsvEscape(Me.ZoneName) & ","
            s &= CallFieldRegistry.CsvEscape(Me.SequenceName) & ","
            s &= CallFieldRegistry.CsvEscape(Me.MachineId) & ","
            s &= CallFieldRegistry.CsvEscape(Me.MemberId) & ","
            s &= CallFieldRegistry.CsvEscape(Me.NotifyGroupName) & ","


            Return s
        End Get

    End Property

End Class

End Namespace
