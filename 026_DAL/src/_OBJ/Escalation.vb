' Escalation defines one step in an escalation plan: how long after a chosen message event it
' fires, who it targets, whether it reserves an operator, and its display colour. Some getters
' return rule-based values instead of the stored ones, depending on EscalationType and
' DefaultEscalation, so callers see the effective setting. ShouldEscalate and ShouldEscalateOnType
' check a CurrentMessage against these rules and its timestamps. The shared factories build
' repeat-call and cancel-call steps outside the stored table. The XProp names are passed to
' OnValueChanged so that dependent properties are announced when EscalationType changes.
Imports SQLLib
Imports NMApp
Imports System.Drawing
Imports System.ComponentModel.DataAnnotations
Imports GPI.Dates.Standard
Namespace OBJ
Partial Public Class Escalation
    Inherits SqlObject
    Implements IComparable(Of Escalation)

    ''' <summary>
    ''' Lazily built shared instance holding the property-name constants used for change
    ''' notifications.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Overrides ReadOnly Property GetTableName() As String
        Get
            Return "Escalations"
        End Get
    End Property

    Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "Escalation_ID"
        End Get
    End Property

    ''' <summary>
    ''' An empty string means no explicit list was set, and the getter then falls back to the parent
    ''' user group's key.
    ''' </summary>
    Private _UserGroupPKs As String = ""
    Property UserGroupPKs() As String
        Get

            If _UserGroupPKs = "" Then
                ' Reads the backing field rather than UserGroup_Parent, so the fallback still
                ' applies to repeat and cancel steps, whose UserGroup_Parent getter returns
                ' Nothing.
                If _UserGroup_Parent IsNot Nothing Then
                    Return _UserGroup_Parent.PrimaryKey.ToString
                End If
            End If
            Return _UserGroupPKs

        End Get
        Set(ByVal Value As String)
            _UserGroupPKs = Value
        End Set
    End Property

    Protected _EscName As String = ""
    <MaxLength(50, ErrorMessage:="The length of the name is beyond the maximum of 50")>
    Property EscName() As String
        Get
            Return _EscName
        End Get
        Set(ByVal value As String)
            _EscName = value
        End Set
    End Property
    Property NoUserCallForward As Boolean

    Private _NotifyTargetType As NotificationTarget = NotificationTarget.Targeted_user
    Property NotifyTargetType() As NotificationTarget
        Get
            Return _NotifyTargetType
        End Get
        Set(ByVal value As NotificationTarget)
            _NotifyTargetType = value
        End Set
    End Property

    Private _ColourValue As Integer = 65535
    Property ColourValue() As Integer
        Get
            Return _ColourValue
        End Get
        Set(ByVal value As Integer)
            _ColourValue = value
        End Set
    End Property

    Private _DefaultEscalation As Boolean = 0
    Property DefaultEscalation() As Boolean
        Get
            Return _DefaultEscalation
        End Get
        Set(ByVal value As Boolean)
            _DefaultEscalation = value
        End Set
    End Property


    Protected _EscalationType As EscalationType
    Overridable Property EscalationType() As EscalationType
        Get
            Return _EscalationType
        End Get
        Set(ByVal value As EscalationType)
            _EscalationType = value
            ' UserTargetType and ShouldReserve are computed from the escalation type, so bound
            ' views must refresh them as well when the type changes.
            OnValueChanged(Prop.UserTargetType)
            OnValueChanged(Prop.ShouldReserve)
        End Set
    End Property


    Private _ShouldReserve As ShouldReserve
    Property ShouldReserve() As ShouldReserve

        Get
            ' A Short used as a condition is true for any nonzero level, so a step above level 0
            ' that would reserve an operator only asks instead.
            If _EscalationLevel Then
                If _ShouldReserve = ShouldReserve.reserve_operator Then
                    Return ShouldReserve.ask_operator  'dont reserve a second time
                End If
            End If
            ' Cancel and repeat steps report the enum's zero value whatever is stored.
            If _EscalationType = EscalationType.Cancel_notify_call Then Return 0
            If _EscalationType = EscalationType.Repeat_Call Then Return 0
            Return _ShouldReserve
        End Get
        Set(value As ShouldReserve)
            _ShouldReserve = Value
            OnValueChanged("ShouldReserve")
        End Set
    End Property

    Private _UserTargetType As UserTargetType = UserTargetType.First_Available
    Property UserTargetType() As UserTargetType
        Get
            ' Cancel and repeat steps have fixed targets, so the stored target type only shows for
            ' other types.
            If _EscalationType = EscalationType.Cancel_notify_call Then Return UserTargetType.call_cancelnotifytarget
            If _EscalationType = EscalationType.Repeat_Call Then Return UserTargetType.call_operator
            Return _UserTargetType
        End Get

        Set(ByVal value As UserTargetType)
            _UserTargetType = value
            OnValueChanged("UserTargetType")
        End Set
    End Property

    ''' <summary>
    ''' Shared entry point to the escalation data service's single instance.
    ''' </summary>
    Shared ReadOnly Property DB As DAL.Serv.EscalationSv
        Get
            Return Serv.EscalationSv.Inst
        End Get
    End Property

    Private _StartTimeType As EscalationStartTime = EscalationStartTime.On_Receipt
    Property StartTimeType() As EscalationStartTime
        Get
            ' A default escalation always starts its timer on receipt, whatever value was stored.
            If Not _DefaultEscalation Then
                Return _StartTimeType
            End If
            Return EscalationStartTime.On_received
        End Get
        Set(ByVal value As EscalationStartTime)
            _StartTimeType = value
        End Set
    End Property

    Private _EndTimeType As EscalationStopTime = EscalationStopTime.On_Dispatch
    Property EndTimeType() As EscalationStopTime
        Get
            Return _EndTimeType
        End Get
        Set(ByVal value As EscalationStopTime)
            _EndTimeType = value
        End Set
    End Property


    ''' <summary>
    ''' Stored as Integer but exposed as Short, so the setter widens and the getter narrows.
    ''' </summary>
    Private _DurationSeconds As Integer

    Property DurationSeconds() As Short
        Get
            Return _DurationSeconds
        End Get
        Set(ByVal value As Short)
            _DurationSeconds = value
            OnValueChanged("DurationSeconds")
        End Set
    End Property


    Private _DurationMinutes As Integer
    Property DurationMinutes() As Short
        Get
            Return _DurationMinutes
        End Get
        Set(ByVal value As Short)
            _DurationMinutes = value
            OnValueChanged("DurationMinutes")
        End Set
    End Property

    Protected _EscalationLevel As Short
    Overridable Property EscalationLevel() As Short
        Get
            ' A default escalation is pinned to level 0 on both read and write, so setting
            ' DefaultEscalation after a level keeps the stored level but hides it.
            If _DefaultEscalation Then Return 0
            Return _EscalationLevel
        End Get

        Set(ByVal value As Short)
            If _DefaultEscalation Then
                _EscalationLevel = 0
            Else
                _EscalationLevel = value
            End If
        End Set
    End Property

    Private _UserGroup_Parent As UserGroup
    Public Property UserGroup_Parent() As UserGroup
        Get
            ' Repeat and cancel steps expose no user group even though GetRepeatCall stores the
            ' attendant group in the field.
            If _EscalationType = EscalationType.Repeat_Call Or Me.EscalationType = EscalationType.Cancel_notify_call Then Return Nothing
            Return _UserGroup_Parent

        End Get
        Set(ByVal Value As UserGroup)
            _UserGroup_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes the backing fields directly, so no change notifications fire and the getters'
    ''' overrides are bypassed while building. Key 0 marks it as not being a stored row.
    ''' </summary>
    Shared Function GetRepeatCall(eg As EscalationGroup) As Escalation
        Dim esc As New Escalation
        esc._EscalationGroup_Parent = eg
        esc._EscalationLevel = 0
        esc._EscalationType = EscalationType.Repeat_Call
        esc._UserTargetType = UserTargetType.call_operator
        esc._UserGroup_Parent = UserGroup.DB.GetAttendantGroup
        esc._ShouldReserve = ShouldReserve.Do_Not_Reserve
        esc._DefaultEscalation = False
        esc._StartTimeType = EscalationStartTime.On_notify_complete
        esc._EndTimeType = EscalationStopTime.ON_Acknowledged
        esc.PrimaryKey = 0
        Return esc

    End Function

    ''' <summary>
    ''' Builds a cancel-notify step at the given level with no user group and no reservation, timed
    ''' from receipt until acknowledged.
    ''' </summary>
    Shared Function GetCancelCall(eg As EscalationGroup, level As Integer) As Escalation
        Dim esc As New Escalation
        esc._EscalationGroup_Parent = eg
        esc._EscalationLevel = level
        esc._EscalationType = EscalationType.Cancel_notify_call
        esc._UserTargetType = UserTargetType.call_cancelnotifytarget
        esc._UserGroup_Parent = Nothing
        esc._ShouldReserve = ShouldReserve.Do_Not_Reserve
        esc._DefaultEscalation = False
        esc._StartTimeType = EscalationStartTime.On_received
        esc._EndTimeType = EscalationStopTime.ON_Acknowledged
        esc.PrimaryKey = 0
        Return esc
    End Function

    ''' <summary>
    ''' Unlike the other factories, this one goes through the property setters, so change
    ''' notifications fire and level and type are applied through their setter rules.
    ''' </summary>
    Shared Function GetLastCancelCall(eg As EscalationGroup, level As Integer, Optional ne As NotifyEvent = Nothing) As Escalation
        Dim esc As New Escalation
        esc.PrimaryKey = 26890

        Dim min As Integer
        Dim sec As Integer
        ' With an event, the first call waits 30 seconds and later calls wait 30 minutes. Without
        ' one, level 2 and above waits 30 minutes, and level 0 or 1 waits 30 seconds.
        If ne IsNot Nothing Then
            If ne.CheckFirstCall Then
                min = 0
                sec = 30
            Else
                min = 30
                sec = 0
            End If
        Else
            If level > 1 Then
                min = 30
                sec = 0

            Else
                min = 0
                sec = 30
            End If

        End If
        esc.EscalationGroup_Parent = eg
        esc.DurationMinutes = min
        esc.DurationSeconds = sec
        esc.EscalationLevel = level
        esc._StartTimeType = EscalationStartTime.On_received
        esc._EndTimeType = EscalationStopTime.ON_Acknowledged
        esc.Colour = Color.FromArgb(89, 89, 89)
        esc.EscalationType = EscalationType.Cancel_notify_call
        Return esc
    End Function

    Function IsinEscGroups(pkints As List(Of Integer)) As Boolean
        If EscalationGroup_Parent Is Nothing Then Return False
        Return pkints.Contains(EscalationGroup_Parent.PrimaryKey)
    End Function
    ''' <summary>
    ''' The report's group list is a string that is parsed into integer keys before the membership
    ''' test.
    ''' </summary>
    Function IsinEscGroups(ri As ReportInfo) As Boolean
        If EscalationGroup_Parent Is Nothing Then Return False
        Dim pkints = CR.PropertyConverter.GetIntlistFromString(ri.EscGroupInts)
        Return pkints.Contains(EscalationGroup_Parent.PrimaryKey)
    End Function

    ''' <summary>
    ''' Matches the parent object by List.Contains equality, not by primary key.
    ''' </summary>
    Function IsinEscGroups(lst As List(Of EscalationGroup)) As Boolean
        If EscalationGroup_Parent Is Nothing Then Return False
        Return lst.Contains(EscalationGroup_Parent)
    End Function

    ReadOnly Property GroupName As String
        Get

            ' Without a parent group the property returns Nothing.
            If _EscalationGroup_Parent IsNot Nothing Then
                GroupName = _EscalationGroup_Parent.DisplayName
            End If

        End Get
    End Property


    ReadOnly Property TypeandLevel() As String
        Get
            Return _EscalationType.ToString.Replace("_", " ") & " Level " & EscalationLevel
        End Get
    End Property

    Public ReadOnly Property StartTimeTypeString() As String
        Get
            Return StartTimeType.ToString.Replace("_", " ")
        End Get
    End Property


    Public ReadOnly Property EndTimeTypeString() As String
        Get
            Return EndTimeType.ToString.Replace("_", " ")
        End Get
    End Property


    Public ReadOnly Property EscalationTypeString() As String
        Get
            Return _EscalationType.ToString.Replace("_", " ")
        End Get
    End Property

    ''' <summary>
    ''' The level is numeric, so the replace never changes the text.
    ''' </summary>
    Public ReadOnly Property _EscalationLevelString() As String
        Get
            Return _EscalationLevel.ToString.Replace("_", " ")
        End Get
    End Property

    ''' <summary>
    ''' Example: 1 minute 30 seconds starting On_received gives "1 min 30 secs after received". With
    ''' 0 and 0 it gives "0 secs after received".
    ''' </summary>
    Public ReadOnly Property TimeinMinutes() As String
        Get
            Dim s = GetMinutes()
            s &= GetSeconds(s.Length = 0)
            s &= " after " & StartTimeType.ToString.Replace("On_", "")
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Returns "0 secs " only when there are also no minutes, so a zero duration still shows some
    ''' text. Otherwise zero seconds are left out.
    ''' </summary>
    Private Function GetSeconds(bNominutes As Boolean) As String
        If DurationSeconds Then
            If DurationSeconds > 1 Then
                Return DurationSeconds & " secs "
            Else
                Return DurationSeconds & " sec "
            End If
        Else
            If bNominutes Then
                Return DurationSeconds & " secs "
            End If
        End If
        Return ""
    End Function


    Private Function GetMinutes() As String
        If DurationMinutes Then
            If DurationMinutes > 1 Then
                Return DurationMinutes & " mins "
            Else
                Return DurationMinutes & " min "
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Built from the effective Short durations, for example 2 minutes and 15 seconds gives
    ''' 00:02:15.
    ''' </summary>
    ReadOnly Property TimeSpan As TimeSpan
        Get
            Dim ts As New TimeSpan(0, DurationMinutes, DurationSeconds)
            Return ts
        End Get
    End Property

    Property EscalationGroup_Parent As EscalationGroup


    ''' <summary>
    ''' Stored as a packed ARGB integer so it can be saved as ColourValue and rebuilt from it.
    ''' </summary>
    Public Property Colour As System.Drawing.Color
        Get
            Return Color.FromArgb(_ColourValue)
        End Get
        Set(value As System.Drawing.Color)
            _ColourValue = value.ToArgb
        End Set
    End Property

    ''' <summary>
    ''' Orders steps by their effective level only, so default escalations compare as level 0 and
    ''' equal levels tie.
    ''' </summary>
    Public Function CompareTo(ByVal other As Escalation) As Integer Implements IComparable(Of Escalation).CompareTo
        If EscalationLevel > other.EscalationLevel Then Return 1
        If EscalationLevel = other.EscalationLevel Then Return 0
        Return -1

    End Function

    ''' <summary>
    ''' A delayed escalation, or a step this message has already escalated through, never fires,
    ''' whatever the time.
    ''' </summary>
    Function ShouldEscalate(cm As CurrentMessage) As Boolean
        If cm.EscalationDelayed Then Return False
        If cm.EH.AlreadyEscalated(Me) Then Return False
        Return ShouldEscalateOnType(cm)
    End Function
    Function ShouldEscalateOnType(cm As CurrentMessage)

        Dim ts = TimeSpan
        Dim st = StartTimeType
        With cm
            Dim dt = EMPTYDATE
            ' Expediting is checked before any start-time rule, so an expedited step fires even on
            ' an acknowledged message.
            If cm.EH.ShouldExpedite(Me) Then Return True

            Select Case st
                Case EscalationStartTime.On_notified
                    ' Once acknowledged, only cancel-notify steps keep counting for these start
                    ' types.
                    If .IsAcknowledged And EscalationType <> EscalationType.Cancel_notify_call Then Return False
                    ' GetEarliestSetTime picks the first set time in argument order, so a message
                    ' not yet dispatched is timed from receipt.
                    dt = GetEarliestSetTime(.TimeDispatched, .Time_Received)
                Case EscalationStartTime.On_notify_complete
                    If .IsAcknowledged And EscalationType <> EscalationType.Cancel_notify_call Then Return False
                    ' Falls back from first notification to dispatch to receipt, using whichever
                    ' is set first in that order.
                    dt = GetEarliestSetTime(.Time_Notified1, .TimeDispatched, .Time_Received)
                Case EscalationStartTime.On_arrival
                    If .IsAcknowledged And EscalationType <> EscalationType.Cancel_notify_call Then Return False
                    dt = GetEarliestSetTime(.TimeArrived, .Time_Notified1, .TimeDispatched, .Time_Received)
                Case EscalationStartTime.On_received
                    If .IsAcknowledged And EscalationType <> EscalationType.Cancel_notify_call Then Return False
                    dt = cm.Time_Received
                Case EscalationStartTime.On_Acknowledged
                    ' Waits for acknowledgement and counts the duration from then. An
                    ' unacknowledged message never fires this step.
                    If .IsAcknowledged Then
                        dt = .TimeAcknowleged
                        If Now >= dt + ts Then Return True
                    Else
                        Return False
                    End If

                Case Else
                    dt = cm.Time_Received
            End Select
            ' Fires once the current time reaches the chosen start time plus the step's duration,
            ' for example received at 10:00 with 5 minutes means it fires from 10:05.
            Return Now >= dt + ts
        End With

    End Function

    ''' <summary>
    ''' Returns the first argument that is not EMPTYDATE, not the smallest date, and EMPTYDATE if
    ''' none is set.
    ''' </summary>
    Private Function GetEarliestSetTime(ParamArray times() As Date) As Date
        For Each tm In times
            If tm <> EMPTYDATE Then Return tm
        Next
        Return EMPTYDATE

    End Function

    ''' <summary>
    ''' Starts larger than any realistic gap, so the first qualifying gap found replaces it.
    ''' </summary>
    Private _EsclatePeriod As New TimeSpan(99, 1, 1, 1) 'first timespan to be below


    ''' <summary>
    ''' Only steps with the same start type and reservation setting are compared, and only those
    ''' that fire later than this one.
    ''' </summary>
    Private Sub SetPeriodfromOne(esc As Escalation)
        If StartTimeType <> esc.StartTimeType Then Exit Sub
        If esc._ShouldReserve <> _ShouldReserve Then Exit Sub

        Dim ts = esc.TimeSpan - TimeSpan

        If ts.Ticks <= 0 Then Exit Sub
        If _EsclatePeriod < esc.TimeSpan - TimeSpan Then Exit Sub
        ' Keeps the smallest gap minus 1 ms, for example this step at 2 min and another at 5 min
        ' gives 2:59.999.
        _EsclatePeriod = esc.TimeSpan - TimeSpan - New TimeSpan(0, 0, 0, 0, 1)
    End Sub
    ''' <summary>
    ''' The step itself is matched by primary key and skipped.
    ''' </summary>
    Sub SetEscalationsPeriodfromList(lst As List(Of Escalation))
        For Each esc In lst
            If esc.PrimaryKey = PrimaryKey Then Continue For
            SetPeriodfromOne(esc)
        Next
    End Sub

    Function Containsusergroup(nmu As NMUser) As Boolean

    End Function

    ''' <summary>
    ''' Holds each property's name as a string, so notifications and lookups use these fields
    ''' instead of literals.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public UserGroupPKs As String = "UserGroupPKs"
        Public EscalationLevel As String = "EscalationLevel"
        Public EscalationType As String = "EscalationType"
        Public DurationSeconds As String = "DurationSeconds"
        Public DurationMinutes As String = "DurationMinutes"
        Public UserGroup_Parent As String = "UserGroup_Parent"
        Public EscalationGroup_Parent As String = "EscalationGroup_Parent"
        Public UserTargetType As String = "UserTargetType"
        Public StartTimeType As String = "StartTimeType"
        Public EndTimeType As String = "EndTimeType"
        Public ShouldReserve As String = "ShouldReserve"
        Public DefaultEscalation As String = "DefaultEscalation"
        Public ColourValue As String = "ColourValue"
        Public NotifyTargetType As String = "NotifyTargetType"
        Public NoUserCallForward As String = "NoUserCallForward"
        Public EscName As String = "EscName"
    End Class
End Class
End Namespace
