' Maps a weekly time slot from CMeDayTimes: a day, a start and end time, and a public-holiday
' flag. Only the time-of-day parts of StartTime and EndTime take part in the logic, through
' StartTimeofDay and EndTimeofDay. CompareTo orders slots by day, then by start. ShouldAppendToMe
' tells whether another slot continues this one, either later on the same day or across midnight
' into the next day. Applied to slots sorted with CompareTo, it finds runs of adjoining slots.
Imports System.Data.SqlClient
Imports GPI

Namespace OBJ
Public Class CMeDayTime
    Inherits SQLLib.SqlObject
    Implements IComparable(Of CMeDayTime)

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public Day As String = "Day"
        Public StartTime As String = "StartTime"
        Public EndTime As String = "EndTime"
        Public IsPublicHoliday As String = "IsPublicHoliday"
    End Class
    'Declared Table Name if different from "Automatic Pluralization" of ClassName 
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CMeDayTimes"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CMeDayTime_ID"
        End Get
    End Property
#Region "Object Properties"


    Protected _Day As System.DayOfWeek
    Public Overridable Property Day() As System.DayOfWeek
        Get
            Return _Day
        End Get
        Set(ByVal Value As System.DayOfWeek)
            _Day = Value
        End Set
    End Property

    Protected _StartTime As System.DateTime
    Public Overridable Property StartTime() As System.DateTime
        Get
            Return _StartTime
        End Get
        Set(ByVal Value As System.DateTime)
            _StartTime = Value
        End Set
    End Property

    Protected _EndTime As System.DateTime
    Public Overridable Property EndTime() As System.DateTime
        Get
            Return _EndTime
        End Get
        Set(ByVal Value As System.DateTime)
            _EndTime = Value
        End Set
    End Property

    Protected _IsPublicHoliday As System.Boolean
    Public Overridable Property IsPublicHoliday() As System.Boolean
        Get
            Return _IsPublicHoliday
        End Get
        Set(ByVal Value As System.Boolean)
            _IsPublicHoliday =(Value)
        End Set
    End Property

#End Region
    Public Shared ReadOnly Property DB() As DAL.Serv.CMEDayTimeSv
        Get
            Return DAL.Serv.CMEDayTimeSv.Inst
        End Get
    End Property
#Region "Actions"

    ''' <summary>
    ''' Drops the date, so two slots on different dates but with equal clock times compare as equal
    ''' here.
    ''' </summary>
    Public ReadOnly Property StartTimeofDay() As TimeSpan
        Get
            Return StartTime.TimeOfDay
        End Get
    End Property

    Public ReadOnly Property EndTimeofDay() As TimeSpan
        Get
            Return EndTime.TimeOfDay
        End Get
    End Property

    ''' <summary>
    ''' Same day: returns True when cmedt starts less than one minute after this slot ends, overlaps
    ''' included. Mon 08:00–12:00 followed by Mon 12:00:30 gives 30 s, so True; followed by Mon
    ''' 13:00, False. Different day: cmedt must be on the next day, with Saturday wrapping to
    ''' Sunday. This slot must end at or before 00:01 or at or after 23:59, and cmedt must start at
    ''' or before 00:01. So Mon 18:00–23:59 followed by Tue 00:00 gives True.
    ''' </summary>
    Public Function ShouldAppendToMe(cmedt As CMeDayTime) As Boolean
        If cmedt._Day = _Day Then
            If cmedt.StartTimeofDay.Ticks - EndTimeofDay.Ticks < (New TimeSpan(0, 1, 0)).Ticks Then Return True
            Return False
        Else
            If _Day < System.DayOfWeek.Saturday Then
                If cmedt._Day <> _Day + 1 Then Return False
            Else
                If cmedt._Day <> System.DayOfWeek.Sunday Then Return False
            End If
            If (EndTimeofDay > (New TimeSpan(0, 1, 0))) AndAlso EndTimeofDay < (New TimeSpan(23, 59, 0)) Then Return False
            If cmedt.StartTimeofDay > (New TimeSpan(0, 1, 0)) Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Orders by Day, then by start time of day. A Nothing argument sorts first because this
    ''' instance returns 1. Sunday (0) precedes Monday (1), and two slots on one day that start
    ''' together compare equal whatever their end times.
    ''' </summary>
    Public Function CompareTo(other As CMeDayTime) As Integer Implements IComparable(Of CMeDayTime).CompareTo
        If other IsNot Nothing Then
            If Day > other.Day Then Return 1
            If other.Day = Day Then
                If StartTimeofDay > other.StartTimeofDay Then Return 1
                If other.StartTimeofDay = StartTimeofDay Then Return 0
                Return -1
            End If
            Return -1
        End If
        Return 1
    End Function
#End Region
End Class
''' <summary>
''' Day values of CMeDayTimes beyond the weekdays (0 to 6 are System.DayOfWeek).
''' </summary>
Public Enum DayEnum
    Public_Holidays = 7
End Enum

End Namespace
