' Holds one scheduled walkthrough from the Walkthroughs table: name, zone, default notify event,
' daily start times, allowed weekdays and its WalkthroughStep children. Scheduling is computed
' from those columns. GetStartTimes turns StartTimes, or StartTime as a fallback, into sorted
' times of day. GetDueSlot finds the slot whose ten-minute window holds a given moment. IsRunTime
' combines that with IsActive, RunsOn and LastRunDate to decide whether a run is due. Saving goes
' through the shared WalkthroughSv instance, using property names taken from Prop.
Imports GPI.Dates
Imports ALTEVIA.TypeExt
Imports System.ComponentModel.DataAnnotations
Imports SQLLib
Imports SQLLib.Attributes

Namespace OBJ
Public Class Walkthrough
    Inherits SqlObject
    Implements ALTEVIA.IDisplayFieldObject

#Region " Properties List"

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    ''' <summary>
    ''' Each field's value is the name of the matching property, so callers can write
    ''' SaveOneProperty(Walkthrough.Prop.LastRunDate) instead of a string literal; Prop creates one
    ''' shared instance on first read.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Sub New()
            MyBase.New()
        End Sub
        Public WalkName As String = "WalkName"
        Public Zone_Parent As String = "Zone_Parent"
        Public NotifyEvent_Parent As String = "NotifyEvent_Parent"
        Public StartTime As String = "StartTime"
        Public StartTimes As String = "StartTimes"
        Public DaysOfWeek As String = "DaysOfWeek"
        Public IsActive As String = "IsActive"
        Public LastRunDate As String = "LastRunDate"
        Public StartRequested As String = "StartRequested"
        Public WalkthroughStep_List As String = "WalkthroughStep_List"
    End Class 'XProp
#End Region 'Properties List

#Region " Class variables and objects "
    Protected _WalkName As String = ""

    Protected _Zone_Parent As Zone
    Protected _NotifyEvent_Parent As NotifyEvent
    Protected _StartTime As Date = EMPTYDATE
    ''' <summary>
    ''' Comma-separated times of day such as "08:00, 14:30", parsed by GetStartTimes; when at least
    ''' one entry parses, these replace StartTime for scheduling.
    ''' </summary>
    Protected _StartTimes As String = ""
    ''' <summary>
    ''' Unlike the other columns this is an auto-property with no Protected field; RunsOn treats
    ''' Nothing, empty or whitespace as every day and otherwise checks it with ContainsShort against
    ''' the DayOfWeek number (Sunday = 0 to Saturday = 6).
    ''' </summary>
    <CheckComboProperty(GetType(DayOfWeek))> _
    Public Property DaysOfWeek As String = ""
    Protected _IsActive As Boolean = True
    Protected _LastRunDate As Date = EMPTYDATE
    Protected _StartRequested As Boolean = False
    Private _WalkthroughStep_List As List(Of WalkthroughStep)

#End Region 'Class variables And objects

#Region " Shared Support Objects and functions "
    'Shared DB Object For Backward Compatability
    Public Shared ReadOnly Property DB As DAL.Serv.WalkthroughSv
        Get
            Return DAL.Serv.WalkthroughSv.Inst
        End Get
    End Property

    'Individual DB Object
    Public Shared ReadOnly Property Srv As DAL.Serv.WalkthroughSv
        Get
            Return DAL.Serv.WalkthroughSv.Inst
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "Walkthroughs" 'this table name
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "Walkthrough_ID" 'this primary key
        End Get
    End Property

    Public ReadOnly Property DisplayField As String Implements ALTEVIA.IDisplayFieldObject.DisplayField
        Get
            ' Returns the property name "WalkName" from Prop, not the walkthrough's name value.
            Return Prop.WalkName
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ALTEVIA.IDisplayFieldObject.Description
        Get
            Dim x As String
            ' Only the single StartTime column is shown, as HH:mm (e.g. 14:30); entries in
            ' StartTimes do not appear, and an unset StartTime gives an empty string.
            If _StartTime = EMPTYDATE Then
                x = ""
            Else
                x = _StartTime.ToString("HH:mm")
            End If
            Return x
        End Get
    End Property

    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

#End Region 'Shared Support Objects and functions 

#Region "Public properties from DB"
    ''' <summary>
    ''' The validation rules sit here, and the WalkName setter writes through this property, so both
    ''' names share the one _WalkName field and any override of this setter also sees writes made
    ''' via WalkName.
    ''' </summary>
    <Required(ErrorMessage:="Please give the walkthrough a name")> _
    <MaxLength(100, ErrorMessage:="Name cannot be longer than 100 characters")> _
    Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _WalkName
        End Get
        Set(value As String)
            _WalkName = value
        End Set
    End Property
    ''' <summary>Column WalkName of the table; the same value as DisplayName.</summary>
    Public Property WalkName As String
        Get
            Return _WalkName
        End Get
        Set(value As String)
            DisplayName = value
        End Set
    End Property

    Public Overridable Property Zone_Parent As Zone
        Get
            Return _Zone_Parent
        End Get
        Set(value As Zone)
            _Zone_Parent = value
        End Set
    End Property

    Public Overridable Property NotifyEvent_Parent As NotifyEvent
        Get
            Return _NotifyEvent_Parent
        End Get
        Set(value As NotifyEvent)
            _NotifyEvent_Parent = value
        End Set
    End Property

    Public Overridable Property StartTime As Date
        Get
            Return _StartTime
        End Get
        Set(value As Date)
            _StartTime = value
        End Set
    End Property

    <MaxLength(200, ErrorMessage:="Start times cannot be longer than 200 characters")> _
    Public Overridable Property StartTimes As String
        Get
            Return _StartTimes
        End Get
        Set(value As String)
            _StartTimes = value
        End Set
    End Property

    Public Overridable Property IsActive As Boolean
        Get
            Return _IsActive
        End Get
        Set(value As Boolean)
            _IsActive = value
        End Set
    End Property

    Public Overridable Property LastRunDate As Date
        Get
            Return _LastRunDate
        End Get
        Set(value As Date)
            _LastRunDate = value
        End Set
    End Property

    Public Overridable Property StartRequested As Boolean
        Get
            Return _StartRequested
        End Get
        Set(value As Boolean)
            _StartRequested = value
        End Set
    End Property

    Public Property WalkthroughStep_List As List(Of WalkthroughStep)
        Get
            Return _WalkthroughStep_List
        End Get
        Set(value As List(Of WalkthroughStep))
            _WalkthroughStep_List = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Sorts the stored list in place by StepOrder and returns that same list object, so the
    ''' walkthrough's list stays reordered; List.Sort is not stable, so steps sharing a StepOrder
    ''' may come back in either order.
    ''' </summary>
    Public Function GetOrderedSteps() As List(Of WalkthroughStep)
        If _WalkthroughStep_List Is Nothing Then Return New List(Of WalkthroughStep)
        _WalkthroughStep_List.Sort()
        Return _WalkthroughStep_List
    End Function

    Public Function RunsOn(dow As DayOfWeek) As Boolean
        If DaysOfWeek Is Nothing OrElse DaysOfWeek.Trim = "" Then Return True
        Return DaysOfWeek.ContainsShort(CShort(dow))
    End Function

    ''' <summary>
    ''' Due only when the walkthrough is active, today's weekday is allowed, a slot window holds
    ''' dtnow, and LastRunDate is before that slot's start. Example: slot 08:00, now 08:04,
    ''' LastRunDate 08:00:30 gives False; with LastRunDate from yesterday it gives True.
    ''' </summary>
    Public Function IsRunTime(dtnow As Date) As Boolean
        If Not _IsActive Then Return False
        If Not RunsOn(dtnow.DayOfWeek) Then Return False

        Dim dtslot As Date = GetDueSlot(dtnow)
        If dtslot = EMPTYDATE Then Return False

        If _LastRunDate >= dtslot Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Returns the start of the latest slot whose window [slot, slot + 10 minutes) contains dtnow,
    ''' or EMPTYDATE when none does. Slots are built on dtnow's own date, so a 23:55 slot matches
    ''' from 23:55 to 23:59:59 but not at 00:02, when the slot is built for the new day.
    ''' </summary>
    Public Function GetDueSlot(dtnow As Date) As Date
        Dim due As Date = EMPTYDATE

        For Each ts In GetStartTimes()
            Dim dtslot As Date = dtnow.Date + ts

            If dtnow >= dtslot AndAlso dtnow < dtslot + New TimeSpan(0, 10, 0) Then
                ' When windows overlap the later slot wins. Example: times 08:00 and 08:05, now
                ' 08:07: both match and 08:05 is returned; at 08:12 only 08:05 matches; at 08:20
                ' neither does.
                If due = EMPTYDATE OrElse dtslot > due Then
                    due = dtslot
                End If
            End If
        Next

        Return due
    End Function

    ''' <summary>
    ''' Produces distinct times of day, sorted ascending. Entries that fail TimeSpan.TryParse or
    ''' fall outside 00:00 up to but not including 24:00 are dropped; "14:00, 8:30, 14:00, 1.02:00,
    ''' x" yields 08:30 and 14:00.
    ''' </summary>
    Public Function GetStartTimes() As List(Of TimeSpan)
        Dim Times As List(Of TimeSpan) = New List(Of TimeSpan)()

        If Not (_StartTimes Is Nothing OrElse _StartTimes.Trim = "") Then
            Dim split As String() = _StartTimes.Split(","c)
            Dim dSpan As TimeSpan

            For Each spart As String In split
                If TimeSpan.TryParse(spart.Trim, dSpan) Then
                    If dSpan >= TimeSpan.Zero AndAlso dSpan < New TimeSpan(1, 0, 0, 0) Then
                        If Not Times.Contains(dSpan) Then
                            Times.Add(dSpan)
                        End If
                    End If
                End If
            Next
        End If

        ' StartTime's time of day is used only when no StartTimes entry survived; with StartTime
        ' also unset the list is empty and GetDueSlot never finds a slot.
        If Times.Count = 0 Then
            If _StartTime <> EMPTYDATE Then
                Times.Add(_StartTime.TimeOfDay)
            End If
        End If

        Times.Sort()

        Return Times
    End Function

    Public ReadOnly Property StartTimesText As String
        Get
            Dim vals As List(Of String) = New List(Of String)
            For Each tspan In GetStartTimes()
                ' The TimeSpan is added to a fixed date only so Date's "HH:mm" format can be used;
                ' 08:30 and 14:00 give "08:30, 14:00".
                vals.Add((New Date(1900, 1, 1)).Add(tspan).ToString("HH:mm"))
            Next

            If vals.Count = 0 Then Return ""
            Return String.Join(", ", vals.ToArray)
        End Get
    End Property

    ''' <summary>
    ''' Uses the walkthrough's name when it is set, otherwise a label from the given time, e.g.
    ''' "Walkthrough 08:05".
    ''' </summary>
    Public Function BuildRunName(dtnow As Date) As String
        If _WalkName <> "" Then
            Return _WalkName
        End If

        Return "Walkthrough " + dtnow.ToString("HH:mm")
    End Function

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class
End Namespace
