' Maps one message row onto typed properties, reading and writing each column through the base
' class's GetPropertyValue and SetValue under the column names held in the shared XProp list. A
' row can also be built from a live OBJ.CurrentMessage with BuildFromCurrentMessage. Related
' objects (zone sequence, machine, scheduled event, user, member group, notify event, escalations)
' are attached afterwards by the Set methods from dictionaries keyed by this row's own ID columns.
' Those methods must therefore run after the IDs are filled and before any display string, CSV
' line or escalation query is read. The remaining members derive report values from the stored
' times: durations, hour, day, week and month labels.
Imports GPI
Imports DAL.OBJ.Extensions
Namespace ArchOld.Objects.SqlDirect
	Public Class MessageDataDirect
		Inherits SQLLib.SQlDirectObject
		Implements Serv.DataDirect.ITableNameObject
		Implements GPI.IPK
		Implements ITimeReceived
		''' <summary>
		''' Table name reported by GetTableName; starts as "MessageDatas" and can be switched per
		''' instance by settablename, then restored by SetTodefault.
		''' </summary>
		Private _TableName As String = "MessageDatas"
		''' <summary>
		''' Start of week 1 for WeeklyString; nothing else reads it, so it must be set before weekly
		''' labels are built, or weeks count from Date's default value.
		''' </summary>
		Public ReportStartDate As Date
		''' <summary>
		''' Redirects only this instance to another table with the same columns; the shared Prop
		''' names are unaffected.
		''' </summary>
		Public Sub settablename(tablename As String) Implements Serv.DataDirect.ITableNameObject.settablename
			_TableName = tablename
		End Sub
		Public Sub SetTodefault() Implements Serv.DataDirect.ITableNameObject.SetTodefault
			_TableName = "MessageDatas"
		End Sub
		''' <summary>
		''' Created on first read and then reused by every instance, so all rows share one set of
		''' column-name strings.
		''' </summary>
		Public Shared ReadOnly Property Prop() As XProp
			Get
				If _Prop Is Nothing Then
					_Prop = New XProp
				End If
				Return _Prop
			End Get
		End Property
		Private Shared _Prop As XProp
		''' <summary>
		''' Each field holds the column name it is named after; properties pass these to
		''' GetPropertyValue and SetValue, so renaming a column means changing the string here.
		''' </summary>
		Public Class XProp
			Inherits SQLLib.PropListBase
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
			Public TimeAcknowleged As String = "TimeAcknowleged"
			Public CancelSource As String = "CancelSource"

		End Class
		''' <summary>
		''' Overrides the base member so the base class sees whichever name settablename or
		''' SetTodefault last stored.
		''' </summary>
		Public Overrides ReadOnly Property GetTableName As String
			Get
				Return _TableName
			End Get
		End Property
		''' <summary>
		''' Fixed key column name; unlike the table name it does not change with settablename.
		''' </summary>
		Public Overrides ReadOnly Property PrimaryKeyName As String
			Get
				Return "MessageData_ID"
			End Get
		End Property
		''' <summary>
		''' Exposes the received-time column name through ITimeReceived so callers can filter or
		''' sort on it without knowing XProp.
		''' </summary>
		Public ReadOnly Property Time_ReceivedName As String Implements Serv.DataDirect.ITableNameObject.Time_ReceivedName
			Get
				Return Prop.Time_Received
			End Get
		End Property

		''' <summary>
		''' Copies the identifying fields, times and park details of a current message into a new
		''' row object; nothing is written anywhere until the caller does so.
		''' </summary>
		Public Shared Function BuildFromCurrentMessage(cm As OBJ.CurrentMessage) As MessageDataDirect
			Dim ok As New MessageDataDirect

			With ok
				.MemberId = cm.Memberid
				.NotifyEvent_ID = cm.NotifyEventPK

				.Machine_ID = cm.Machine_ID
				.ZoneSequence_ID = cm.ZoneSequencePK
				.MemberName = cm.MemberName
				.MemberGroup_ID = cm.MemberGroup_ParentPK
				.Machine_IDString = cm.Machine_IDString

				' A missing machine parent stores 0 explicitly, so SetNMMachine later looks up key
				' 0.
				If cm.NMMachine_Parent IsNot Nothing Then
					.NMMachine_ID = CInt(cm.NMMachine_Parent.PrimaryKey)
				Else
					.NMMachine_ID = 0
				End If

				' With no scheduled-event parent the column is left unset rather than zeroed,
				' unlike NMMachine_ID above.
				If cm.ScheduledEvent_Parent IsNot Nothing Then
					.ScheduledEvent_ID = CInt(cm.ScheduledEvent_Parent.PrimaryKey)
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
			Return ok
		End Function
		''' <summary>
		''' The getter passes CancelSources.Unknown as the first argument to GetPropertyValue and
		''' converts the result with CInt back to the enum.
		''' </summary>
		Public Property CancelSource As NMApp.Misc.CancelSources

			Get
				Return CInt(GetPropertyValue(NMApp.Misc.CancelSources.Unknown, Prop.CancelSource))
			End Get
			Set(value As NMApp.Misc.CancelSources)
				SetValue(value, Prop.CancelSource)

			End Set
		End Property
		''' <summary>
		''' Passes #1/1/1900# to GetPropertyValue where the other date properties pass Nothing.
		''' </summary>
		Public Property TimeAcknowleged As Date

			Get
				Return GetPropertyValue(#1/1/1900#, Prop.TimeAcknowleged)
			End Get
			Set(value As Date)
				SetValue(value, Prop.TimeAcknowleged)

			End Set
		End Property
		''' <summary>
		''' This property, TimeParked and TimeAccepted use literal column names that are not in
		''' XProp, so a rename must be made in both the getter and the setter.
		''' </summary>
		Public Property ParkReason As String

			Get
				Return GetPropertyValue(Nothing, "ParkReason")
			End Get
			Set(value As String)
				SetValue(value, "ParkReason")

			End Set
		End Property
		Public Property TimeParked As Date

			Get
				Return GetPropertyValue(Nothing, "TimeParked")
			End Get
			Set(value As Date)
				SetValue(value, "TimeParked")

			End Set
		End Property
		Public Property TimeAccepted As Date

			Get
				Return GetPropertyValue(Nothing, "TimeAccepted")
			End Get
			Set(value As Date)
				SetValue(value, "TimeAccepted")

			End Set
		End Property
		Public Property TimeDispatched As Date

			Get
				Return GetPropertyValue(Nothing, Prop.TimeDispatched)
			End Get
			Set(value As Date)
				SetValue(value, Prop.TimeDispatched)

			End Set
		End Property
		Public Property TimeArrived As Date

			Get
				Return GetPropertyValue(Nothing, Prop.TimeArrived)
			End Get
			Set(value As Date)
				SetValue(value, Prop.TimeArrived)

			End Set
		End Property

		Public Property UserTarget_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.UserTarget_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.UserTarget_ID)

			End Set
		End Property
		Public Property Zone_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.Zone_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.Zone_ID)

			End Set
		End Property

		Public Property Alert_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.Alert_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.Alert_ID)

			End Set
		End Property
		Public Property ScheduledEvent_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.ScheduledEvent_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.ScheduledEvent_ID)

			End Set
		End Property
		Public Property TimePageFirstSent As Date

			Get
				Return GetPropertyValue(Nothing, Prop.TimePageFirstSent)
			End Get
			Set(value As Date)
				SetValue(value, Prop.TimePageFirstSent)

			End Set
		End Property

		Public Property Definition As String

			Get
				Return GetPropertyValue(Nothing, Prop.Definition)
			End Get
			Set(value As String)
				SetValue(value, Prop.Definition)

			End Set
		End Property
		Public Property ManualRemove As Boolean

			Get
				Return GetPropertyValue(Nothing, Prop.ManualRemove)
			End Get
			Set(value As Boolean)
				SetValue(value, Prop.ManualRemove)

			End Set
		End Property
		Public Property NMMachine_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.NMMachine_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.NMMachine_ID)

			End Set
		End Property
		Public Property NMUser_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.NMUser_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.NMUser_ID)

			End Set
		End Property
		Public Overridable Property Time_Received As Date Implements ITimeReceived.Time_Received

			Get
				Return GetPropertyValue(Nothing, Prop.Time_Received)
			End Get
			Set(value As Date)
				SetValue(value, Prop.Time_Received)

			End Set
		End Property
		Public Overridable Property Time_Notified As Date

			Get
				Return GetPropertyValue(Nothing, Prop.Time_Notified)
			End Get
			Set(value As Date)
				SetValue(value, Prop.Time_Notified)

			End Set
		End Property
		Public Overridable Property TimeFinalised As Date

			Get
				Return GetPropertyValue(Nothing, Prop.TimeFinalised)
			End Get
			Set(value As Date)
				SetValue(value, Prop.TimeFinalised)

			End Set
		End Property
		Public Overridable Property Escalations As String

			Get
				Return GetPropertyValue(Nothing, Prop.Escalations)
			End Get
			Set(value As String)
				SetValue(value, Prop.Escalations)

			End Set
		End Property
		Public Overridable Property ZoneSequence_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.ZoneSequence_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.ZoneSequence_ID)

			End Set
		End Property
		Public Overridable Property MemberName As String

			Get
				Return GetPropertyValue(Nothing, Prop.MemberName)
			End Get
			Set(value As String)
				SetValue(value, Prop.MemberName)

			End Set
		End Property
		Public Overridable Property NotifyEvent_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.NotifyEvent_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.NotifyEvent_ID)

			End Set
		End Property
		Public Overridable Property MemberGroup_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.MemberGroup_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.MemberGroup_ID)

			End Set
		End Property
		Public Overridable Property ProductName As String

			Get
				Return GetPropertyValue(Nothing, Prop.ProductName)
			End Get
			Set(value As String)
				SetValue(value, Prop.ProductName)

			End Set
		End Property
		Public Overridable Property Machine_ID As Integer

			Get
				Return GetPropertyValue(Nothing, Prop.Machine_ID)
			End Get
			Set(value As Integer)
				SetValue(value, Prop.Machine_ID)

			End Set
		End Property
		Public Overridable Property MemberId As String

			Get
				Return GetPropertyValue(Nothing, Prop.MemberId)
			End Get
			Set(value As String)
				SetValue(value, Prop.MemberId)

			End Set
		End Property

		Public Property Machine_IDString() As String

			Get
				' Prefers the text column; VB treats Nothing as equal to "", so both an empty and
				' an unset value fall back to the numeric Machine_ID column.
				Dim ok As String = GetPropertyValue(Nothing, Prop.Machine_IDString)
				If ok = "" Then
					ok = GetPropertyValue(Nothing, Prop.Machine_ID)
				End If
				' Only reached as Nothing when both columns give nothing; the caller then sees "0"
				' rather than Nothing.
				If ok Is Nothing Then
					Return 0.ToString
				End If
				Return ok
			End Get

			Set(value As String)
				SetValue(value, Prop.Machine_IDString)

			End Set
		End Property

		Public Property WasReserveType As Boolean

			Get
				Return GetPropertyValue(Nothing, Prop.WasReserveType)
			End Get
			Set(value As Boolean)
				SetValue(value, Prop.WasReserveType)

			End Set
		End Property
		''' <summary>
		''' Each cached object below is only filled by its Set method; until then it is Nothing and
		''' the matching display strings fall back to "" or 0.
		''' </summary>
		Dim _ScheduledEvent As OBJ.ScheduledEvent
		''' <summary>
		''' Looks up by the current ScheduledEvent_ID; a missing key leaves the previous reference
		''' in place rather than clearing it, and the same holds for the Set methods that follow.
		''' </summary>
		Public Sub SetScheduledEvent(dict As Dictionary(Of Integer, OBJ.ScheduledEvent))
			If dict.ContainsKey(ScheduledEvent_ID) Then _ScheduledEvent = dict(ScheduledEvent_ID)
		End Sub
		Dim _ZoneSequence As OBJ.ZoneSequence
		Public Sub SetZoneSequence(dict As Dictionary(Of Integer, OBJ.ZoneSequence))
			If dict.ContainsKey(ZoneSequence_ID) Then _ZoneSequence = dict(ZoneSequence_ID)
		End Sub
		Dim _NMMachine As OBJ.NMMachine
		Public Sub SetNMMachine(dict As Dictionary(Of Integer, OBJ.NMMachine))
			If dict.ContainsKey(NMMachine_ID) Then _NMMachine = dict(NMMachine_ID)
		End Sub
		Dim _NMUser As OBJ.NMUser
		Public Sub SetNMUser(dict As Dictionary(Of Integer, OBJ.NMUser))
			If dict.ContainsKey(NMUser_ID) Then _NMUser = dict(NMUser_ID)
		End Sub

		Public Overridable Property NotifyEvent As OBJ.NotifyEvent
		''' <summary>
		''' Generic so a dictionary of any NotifyEvent subtype can be passed; NotifyGroup,
		''' NotifyGroupId, NotifygroupString, Notification_TypeString and NotifyColour all read the
		''' event set here.
		''' </summary>
		Public Sub SetNotifyEvent(Of t As OBJ.NotifyEvent)(dict As Dictionary(Of Integer, t))
			If dict.ContainsKey(NotifyEvent_ID) Then NotifyEvent = dict(NotifyEvent_ID)
		End Sub
		''' <summary>
		''' Returns Nothing, and NotifyGroupId returns 0, when no notify event was matched.
		''' </summary>
		Public ReadOnly Property NotifyGroup As OBJ.NotifyGroup
			Get
				If NotifyEvent IsNot Nothing Then
					Return NotifyEvent.NotifyGroup_Parent
				End If

				Return Nothing
			End Get
		End Property
		Public ReadOnly Property NotifyGroupId As Integer
			Get
				If NotifyEvent IsNot Nothing Then
					Return NotifyEvent.NotifyGroupId
				End If

				Return 0
			End Get
		End Property
		Dim _MemberGroup As OBJ.MemberGroup
		Public Sub SetMemberGroup(dict As Dictionary(Of Integer, OBJ.MemberGroup))
			If dict.ContainsKey(MemberGroup_ID) Then _MemberGroup = dict(MemberGroup_ID)
		End Sub
		''' <summary>
		''' Picks the zone parent in a fixed order, zone sequence first, then machine, then
		''' scheduled event, the same order used by ZoneId, ZoneString and VenueString; Nothing if
		''' none is set.
		''' </summary>
		Private ReadOnly Property ZPObject As Interfaces.IZoneParentOBJ
			Get
				Dim ok As Interfaces.IZoneParentOBJ = Nothing
				If _ZoneSequence IsNot Nothing Then
					ok = _ZoneSequence
				ElseIf _NMMachine IsNot Nothing Then
					ok = _NMMachine
				ElseIf _ScheduledEvent IsNot Nothing Then
					ok = _ScheduledEvent
				Else

				End If
				Return ok
			End Get
		End Property
		''' <summary>
		''' Follows the same precedence as ZPObject, so a row with both a zone sequence and a
		''' machine reports the sequence's zone.
		''' </summary>
		Public ReadOnly Property ZoneId As Integer
			Get
				If _ZoneSequence IsNot Nothing Then
					Return _ZoneSequence.ZoneId
				ElseIf _NMMachine IsNot Nothing Then
					Return _NMMachine.ZoneId
				ElseIf _ScheduledEvent IsNot Nothing Then
					Return _ScheduledEvent.ZoneId
				Else
					' Nothing converts to 0 for an Integer return, so "no zone" reads as zone 0.
					Return Nothing
				End If
			End Get
		End Property
		Public ReadOnly Property ZoneString As String
			Get
				If _ZoneSequence IsNot Nothing Then
					Return _ZoneSequence.Zone
				ElseIf _NMMachine IsNot Nothing Then
					Return _NMMachine.Zone
				ElseIf _ScheduledEvent IsNot Nothing Then
					Return _ScheduledEvent.Zone
				Else
					Return ""
				End If
			End Get
		End Property
		Public ReadOnly Property VenueString As String
			Get
				If _ZoneSequence IsNot Nothing Then
					Return _ZoneSequence.Venue
				ElseIf _NMMachine IsNot Nothing Then
					Return _NMMachine.Venue
				ElseIf _ScheduledEvent IsNot Nothing Then
					Return _ScheduledEvent.Venue
				Else
					Return ""
				End If
			End Get
		End Property
		''' <summary>
		''' Member-group display name, or "" when SetMemberGroup found no match.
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

		''' <summary>
		''' The notify event's display name is used as the notification type column of the CSV line.
		''' </summary>
		Public ReadOnly Property Notification_TypeString As String
			Get
				If NotifyEvent IsNot Nothing Then
					Return NotifyEvent.DisplayName
				End If
				Return ""
			End Get
		End Property

		''' <summary>
		''' Passes the base column list through unchanged; the override exists so the member also
		''' satisfies ITimeReceived.
		''' </summary>
		Public Overrides ReadOnly Property ColumnNames As IEnumerable(Of String) Implements ITimeReceived.ColumnNames

			Get
				Return MyBase.ColumnNames
			End Get

		End Property
		''' <summary>
		''' Escalations matched from the comma-separated Escalations column; after sorting, the last
		''' element is treated as the top escalation by every reader below.
		''' </summary>
		Private _lstEscalations As List(Of OBJ.Escalation)
		''' <summary>
		''' Each call appends to the existing list without clearing it, so calling it twice adds
		''' each match again.
		''' </summary>
		Public Sub SetEscalations(dict As Dictionary(Of Integer, OBJ.Escalation))
			If _lstEscalations Is Nothing Then _lstEscalations = New List(Of OBJ.Escalation)
			Dim x As OBJ.Escalation
			Dim esclevel As Integer

			' Example: "2,5,x" splits into three parts; 2 and 5 are added if present in dict, "x"
			' fails IsNumeric and is skipped.
			Dim strarray() As String = Escalations.Split(","c)
			For Each strhit As String In strarray
				If IsNumeric(strhit) Then
					esclevel = CInt(strhit)
					If dict.ContainsKey(esclevel) Then
						x = dict(esclevel)
						_lstEscalations.Add(x)
					End If
				End If
			Next
			' Sorts with OBJ.Escalation's own ordering, which decides which element ends up last
			' and so counts as the top escalation.
			_lstEscalations.Sort()
		End Sub

		''' <summary>
		''' Builds eleven fields in a fixed order, each passed through CsvField and followed by a
		''' comma, so the line ends with a trailing comma; column headers elsewhere must match this
		''' order.
		''' </summary>
		Public ReadOnly Property CSV As String
			Get
				Dim CSVLINE As String = ""
				CSVLINE &= CsvField(Dates.Standard.GetAusLongDate(Time_Received)) & ","
				CSVLINE &= CsvField(Dates.Standard.GetAusLongDate(Time_Notified)) & ","
				CSVLINE &= CsvField(CustomerTimeMinutesString) & ","
				CSVLINE &= CsvField(MemberName) & ","
				CSVLINE &= CsvField(AttendantString) & ","
				CSVLINE &= CsvField(Notification_TypeString) & ","
				CSVLINE &= CsvField(ZoneString) & ","
				CSVLINE &= CsvField(SequenceString) & ","
				CSVLINE &= CsvField(Machine_IDString) & ","
				CSVLINE &= CsvField(MemberId) & ","
				CSVLINE &= CsvField(NotifygroupString) & ","

				Return CSVLINE
			End Get
		End Property
		''' <summary>
		''' Total time from receipt to finalisation; it equals InitialWaitTime plus DispatchTime
		''' because both split the same span at Time_Notified.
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
		''' Notified minus received; the Try returns a zero span if the subtraction throws.
		''' </summary>
		Public ReadOnly Property InitialWaitTime As TimeSpan
			Get
				Try
					Dim ts As TimeSpan = Time_Notified - Time_Received
					Return ts
				Catch ex As Exception
					Return New TimeSpan
				End Try
			End Get
		End Property
		''' <summary>
		''' Whole minutes, then the seconds part, each padded to two digits: a span of 75 minutes 30
		''' seconds gives "75:30", and 4 minutes 5 seconds gives "04:05".
		''' </summary>
		Public ReadOnly Property CustomerTimeMinutesString As String
			Get
				Dim ts As TimeSpan = TimeFinalised - Time_Received
				Return Format(Math.Truncate(ts.TotalMinutes), "00") & ":" & Format(ts.Seconds, "00")
			End Get
		End Property
		''' <summary>
		''' The minute properties return Single, so they carry less precision than the TimeSpan they
		''' come from.
		''' </summary>
		Public ReadOnly Property CustomerTimeMinutes As Single
			Get
				Dim ts As TimeSpan = TimeFinalised - Time_Received
				Return ts.TotalMinutes
			End Get
		End Property
		Public ReadOnly Property InitialWaitTimeMinutes As Single
			Get
				Dim ts As TimeSpan = Time_Notified - Time_Received
				Return ts.TotalMinutes
			End Get
		End Property
		Public ReadOnly Property DispatchTimeMInutes As Single
			Get
				Dim ts As TimeSpan = TimeFinalised - Time_Notified
				Return ts.TotalMinutes
			End Get
		End Property

		''' <summary>
		''' Checks that wait plus dispatch minutes match customer minutes within 0.01 minute either
		''' way and shows a message box when they do not; it returns False in every case.
		''' </summary>
		Function Checktimes() As Boolean
			If DispatchTimeMInutes + InitialWaitTimeMinutes > CustomerTimeMinutes + 0.01 Then
				MsgBox("wtf")
			ElseIf DispatchTimeMInutes + InitialWaitTimeMinutes < CustomerTimeMinutes - 0.01 Then
				MsgBox("wtf")
			End If
			Return False
		End Function

		''' <summary>
		''' Received time cut down to the start of its hour on the same day, e.g. 14:37:12 becomes
		''' 14:00:00, giving one grouping key per hour.
		''' </summary>
		Public ReadOnly Property HourofDay As Date
			Get
				Dim dt As New Date(Time_Received.Year, Time_Received.Month, Time_Received.Day, Time_Received.Hour, 0, 0)
				Return dt
			End Get
		End Property
		''' <summary>
		''' Turns an hour number into a 12-hour label: 12 gives "12PM", 13 gives "1PM", 9 gives
		''' "9AM", and both 0 and 24 give "0AM".
		''' </summary>
		Private Function gethrst(hr As Integer) As String
			If hr = 12 Then
				Return "12PM"
			ElseIf hr = 24 Then
				Return "0AM"
			Else
				If hr > 12 Then
					Return CStr(hr Mod 12) & "PM"
				Else
					Return hr & "AM"
				End If
			End If
		End Function
		Public ReadOnly Property HourofDayString As String
			Get
				Dim hr As Integer = Time_Received.Hour
				' Labels the hour as a range: hour 11 gives "11AM-12PM", and hour 23 gives
				' "11PM-0AM" because gethrst receives 24.
				Dim dt As String = gethrst(hr) & "-" & gethrst(hr + 1)
				Return dt
			End Get
		End Property
		''' <summary>
		''' Returns the enum name, e.g. "Monday"; DayOfweek below returns the same text.
		''' </summary>
		Public ReadOnly Property DayofWeekString As String
			Get
				Return Time_Received.DayOfWeek.ToString
			End Get
		End Property
		Public ReadOnly Property DayOfMonthString As String
			Get
				Dim thing As String = CStr(Time_Received.Day)
				' 11, 12 and 13 are caught first because their last digit would otherwise give
				' "11st", "12nd" and "13rd".
				If thing = "11" OrElse thing = "12" OrElse thing = "13" Then Return thing & "th"


				' Chooses the suffix from the last digit: 1 gives "1st", 22 gives "22nd", 23 gives
				' "23rd", and 30 gives "30th".
				Select Case thing.Substring(thing.Length - 1)
					Case "1"
						Return thing & "st"
					Case "2"
						Return thing & "nd"
					Case "3"
						Return thing & "rd"
					Case Else
						Return thing & "th"
				End Select

			End Get
		End Property
		Public Overridable ReadOnly Property NotifygroupString As String
			Get
				If NotifyEvent IsNot Nothing Then
					Return NotifyEvent.NotifyGroup
				Else
					Return ""
				End If
			End Get
		End Property
		Public ReadOnly Property SequenceString As String
			Get
				If _ZoneSequence IsNot Nothing Then
					Return _ZoneSequence.DisplayName
				Else
					Return ""
				End If
			End Get
		End Property
		Public ReadOnly Property DateString As String
			Get
				Return NMApp.Formatting.DateFMT.ShortDate(Time_Received)
			End Get
		End Property
		''' <summary>
		''' Abbreviated month name of the received time, so rows group by month across years.
		''' </summary>
		Public ReadOnly Property MonthlyString As String
			Get
				Return MonthName(Time_Received.Month, True)
			End Get
		End Property
		''' <summary>
		''' Counts 7-day blocks from ReportStartDate: received 10 days after the start gives 10 / 7
		''' = 1.43, truncated to 1, plus 1, so "Week 2"; days 0 to 6 all give "Week 1".
		''' </summary>
		Public ReadOnly Property WeeklyString As String
			Get
				Dim ts As TimeSpan = Time_Received - ReportStartDate
				Dim weekno As Integer = Math.Truncate(ts.TotalDays / 7) + 1
				Return "Week " & weekno
			End Get
		End Property
		Public ReadOnly Property DayOfweek As String
			Get
				Return Time_Received.DayOfWeek.ToString
			End Get
		End Property
		''' <summary>
		''' Numeric day of the week as System.DayOfWeek defines it, Sunday 0 through Saturday 6.
		''' </summary>
		Public ReadOnly Property DayOfweekInt As Integer
			Get
				Dim dw As System.DayOfWeek = CInt(Time_Received.DayOfWeek)

				Return CInt(dw)
			End Get
		End Property
		''' <summary>
		''' All three overloads ask only the top escalation, so lower escalations of the same
		''' message are ignored; they return False when SetEscalations has not run or matched
		''' nothing.
		''' </summary>
		Public Function IsinEscGroups(pkints As List(Of Integer)) As Boolean
			If _lstEscalations Is Nothing Then Return False

			If _lstEscalations.Count > 0 Then
				Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(pkints)
			End If
			Return False
		End Function
		Public Function IsinEscGroups(ri As OBJ.ReportInfo) As Boolean
			If _lstEscalations Is Nothing Then Return False
			If _lstEscalations.Count > 0 Then
				Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(ri)
			End If
			Return False
		End Function
		Public Function IsinEscGroups(lst As List(Of OBJ.EscalationGroup)) As Boolean
			If _lstEscalations Is Nothing Then Return False
			If _lstEscalations.Count > 0 Then
				Return _lstEscalations(_lstEscalations.Count - 1).IsinEscGroups(lst)
			End If
			Return False
		End Function
		''' <summary>
		''' Returns the text "-1" when there is no escalation, not an empty string.
		''' </summary>
		Public ReadOnly Property EscalationGroupName As String
			Get
				If _lstEscalations Is Nothing Then Return CStr(-1)

				If _lstEscalations.Count > 0 Then
					Return _lstEscalations(_lstEscalations.Count - 1).GroupName
				End If
				Return CStr(-1)
			End Get
		End Property
		''' <summary>
		''' Same last-element rule as the other escalation readers; Nothing when the list is missing
		''' or empty.
		''' </summary>
		Public ReadOnly Property TopEscalation As OBJ.Escalation
			Get
				If _lstEscalations Is Nothing Then Return Nothing
				If _lstEscalations.Count > 0 Then
					Return _lstEscalations(_lstEscalations.Count - 1)
				End If
				Return Nothing
			End Get
		End Property
		''' <summary>
		''' -1 marks "no escalation" so callers can tell it apart from any level stored on an
		''' escalation.
		''' </summary>
		Public ReadOnly Property TopEscalationLevel As Integer
			Get
				If _lstEscalations Is Nothing Then Return -1

				If _lstEscalations.Count > 0 Then
					Return _lstEscalations(_lstEscalations.Count - 1).EscalationLevel
				End If
				Return -1
			End Get
		End Property
		''' <summary>
		''' Uses the escalation's own name when present, otherwise its level: with an empty EscName
		''' and level 2 the result is the group name followed by " Level 2".
		''' </summary>
		Public ReadOnly Property TopEscalationNameLevel As String
			Get
				If _lstEscalations Is Nothing Then Return "No Escalation"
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
		''' Like the other NotifyEvent readers, this gives an empty colour when SetNotifyEvent found
		''' no match.
		''' </summary>
		Public ReadOnly Property NotifyColour As System.Drawing.Color
			Get
				If NotifyEvent Is Nothing Then Return Nothing
				Return NotifyEvent.Colour
			End Get
		End Property

	End Class

End Namespace
