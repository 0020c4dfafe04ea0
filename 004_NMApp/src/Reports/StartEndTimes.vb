' Holds a report window in four parts: _startDate and _enddate keep the date at midnight, and
' _starttime and _endTime keep the time of day. ReportStart and ReportEnd join these parts back
' into full moments. Initfrom builds a window one report interval long, AdvanceDatesByPeriod
' slides it forward, and TimePeriod, NextTime and the string members read the joined values. The
' StartDate, StartTime, EndDate and EndTime setters and the four single-part Set methods raise
' OnValueChanged with the matching name. The constructors, Init and SetReportEnd write the fields
' silently.
#Region " Imports "

Imports System.Xml.Serialization
Imports DevReportSettings
Imports GPI.Dates.Standard
Imports NMApp.Formatting



#End Region

Namespace Reports
''' <summary>
''' Object used to combine start and enddates and times
''' </summary>
<Serializable()> Public Class StartEndTimes
    Inherits DORMERIX.Objects.ValidityObject
    Implements IStartEndTimes

    Protected _startDate As DateTime = EMPTYDATE
    Protected _starttime As TimeSpan
    Protected _enddate As DateTime = EMPTYDATE
    Protected _endTime As TimeSpan

    Public Overridable Sub SetFromDatewithDefaultTime(dt As Date)

    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Splits each moment into a date and a time of day. For example, a start at 14:30 stores its
    ''' date at 00:00 in _startDate and 14:30 in _starttime. No change event is raised.
    ''' </summary>
    Public Sub New(startdatetime As Date, enddatetime As Date)
        _startDate = startdatetime - startdatetime.TimeOfDay
        _starttime = startdatetime.TimeOfDay
        _enddate = enddatetime - enddatetime.TimeOfDay
        _endTime = enddatetime.TimeOfDay

    End Sub
    Public Overridable Sub Serialise()

    End Sub


    ''' <summary>
    ''' Leaves the window unchanged when LastReportDate is EMPTYDATE. Otherwise the end becomes
    ''' LastReportDate and the start goes one ReportInterval earlier, so a day interval with an end
    ''' at 06:00 gives a start at 06:00 the previous day.
    ''' </summary>
    Sub Initfrom(rdns As DevReportSettings.IReportDataNoStartDate, dtCurrent As Date) Implements DevReportSettings.IStartEndTimes.Initfrom
        If rdns.LastReportDate = EMPTYDATE Then
        Else
            Me.ReportEnd = rdns.LastReportDate
            ReportStart = DateAdd(rdns.ReportInterval, -1, Me.ReportEnd)

        End If
    End Sub

    ''' <summary>
    ''' Moves both ends forward by one unit of interval. With DateInterval.Hour, a 06:00 to 07:00
    ''' window becomes 07:00 to 08:00.
    ''' </summary>
    Sub AdvanceDatesByPeriod(interval As DateInterval) Implements IStartEndTimes.AdvanceDatesByPeriod
        ReportStart = DateAdd(interval, 1, ReportStart)
        ReportEnd = DateAdd(interval, 1, ReportEnd)
    End Sub

    Sub Init()
        Me._startDate = EMPTYDATE
        Me._enddate = EMPTYDATE
        Me._starttime = New TimeSpan
        Me._endTime = New TimeSpan
    End Sub


    ''' <summary>
    ''' XmlSerializer skips this property; StartDate, StartTime, EndDate and EndTime carry the same
    ''' data. The setter raises "StartDate" through StartDate, but it stores the time directly, so
    ''' no "StartTime" event follows.
    ''' </summary>
    <XmlIgnore()>
    Property ReportStart As Date Implements IStartEndTimes.ReportStart
        Get
            Return _startDate - _startDate.TimeOfDay + _starttime
        End Get
        Set(value As Date)
            Me.StartDate = value
            _starttime = value.TimeOfDay
        End Set
    End Property

    <XmlIgnore()>
    Property ReportEnd As Date Implements IStartEndTimes.ReportEnd
        Get
            Return _enddate - _enddate.TimeOfDay + _endTime
        End Get
        Set(value As Date)
            EndDate = value
            EndTime = value
        End Set
    End Property

    Sub SetReportEnd(dt As DateTime)
        _enddate = dt - dt.TimeOfDay
        _endTime = dt.TimeOfDay
    End Sub

    Property StartDate As Date

        Get
            Return _startDate - _startDate.TimeOfDay
        End Get
        Set(value As Date)
            _startDate = value - value.TimeOfDay
            OnValueChanged("StartDate")
        End Set
    End Property

    ''' <summary>
    ''' The getter adds _starttime to _startDate without stripping it, so it matches ReportStart
    ''' only while _startDate holds midnight. The setter keeps only the time of day of its argument.
    ''' </summary>
    Property StartTime As Date
        Get
            Return _startDate + _starttime
        End Get
        Set(value As Date)
            Me._starttime = value.TimeOfDay
            OnValueChanged("StartTime")
        End Set
    End Property

    Property EndDate As Date
        Get
            Return _enddate - _enddate.TimeOfDay
        End Get
        Set(value As Date)
            _enddate = value - value.TimeOfDay
            OnValueChanged("EndDate")
        End Set
    End Property

    Property EndTime As Date

        Get
            Return _enddate + _endTime
        End Get
        Set(value As Date)
            _endTime = value.TimeOfDay
            OnValueChanged("EndTime")
        End Set
    End Property
    Public Sub SetStartdate(dt As Date)
        _startDate = dt.Date
        OnValueChanged("StartDate")
    End Sub

    Sub SetEnddate(dt As Date)
        _enddate = dt.Date
        OnValueChanged("EndDate")
    End Sub

    ''' <summary>
    ''' Stores the span as given, unlike the StartTime setter. A span of a day or more, or a
    ''' negative one, moves ReportStart onto another day.
    ''' </summary>
    Sub SetStartTime(ts As TimeSpan)
        _starttime = ts
        OnValueChanged("StartTime")
    End Sub

    Sub SetendTime(ts As TimeSpan)
        _endTime = ts
        OnValueChanged("EndTime")
    End Sub

    Function GetDateString() As String Implements IStartEndTimes.GetDateString
        Return "From " & DateFMT.DateandTime(ReportStart) & " to " & DateFMT.DateandTime(ReportEnd)
    End Function
    Function GetLongDateString() As String
        Return "From " & DateFMT.ExtraLongDate(ReportStart) & " to " & DateFMT.ExtraLongDate(ReportEnd)
    End Function

    ReadOnly Property TimePeriod As TimeSpan Implements DevReportSettings.IStartEndTimes.TimePeriod
        Get

            Return ReportEnd - ReportStart
        End Get
    End Property

    ReadOnly Property NextTime As Date Implements IStartEndTimes.NextTime
        Get
            Return ReportEnd + TimePeriod
        End Get
    End Property

    ReadOnly Property GetEasySortFileName As String Implements IStartEndTimes.GetEasySortFileName
        Get
            Dim ret = EasilySortedFormat(ReportStart) & "_to_"
            ret &= EasilySortedFormat(ReportEnd)
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' The zero-padded fields run from year down to minute, so text order matches time order.
    ''' Seconds are dropped.
    ''' </summary>
    Shared Function EasilySortedFormat(sdate As Date) As String
        'Returns a filename firendly string
        Return Format(sdate, "yyyy_MM_dd_HH_mm")
    End Function

End Class
End Namespace
