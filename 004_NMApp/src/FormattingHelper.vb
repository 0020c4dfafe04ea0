''' <summary>
''' Provides stateless date, time and duration formatting. GetDays returns a new weekday list that
''' starts on Monday. Most DateFMT patterns come in pairs: one function returns the pattern, and a
''' Date overload applies the same pattern through Format. Message turns a TimeSpan into readable
''' text. Every member is Shared, so callers use them without creating an instance.
''' </summary>
Public Class DaysOftheWeek
    Public Shared Function GetDays() As List(Of DayOfWeek)
        Dim daysofweek As New List(Of DayOfWeek)
        daysofweek.Add(DayOfWeek.Monday)
        daysofweek.Add(DayOfWeek.Tuesday)
        daysofweek.Add(DayOfWeek.Wednesday)
        daysofweek.Add(DayOfWeek.Thursday)
        daysofweek.Add(DayOfWeek.Friday)
        daysofweek.Add(DayOfWeek.Saturday)
        daysofweek.Add(DayOfWeek.Sunday)
        Return daysofweek
    End Function

End Class


Public Class Formatting
    Class DateFMT
        ''' <summary>
        ''' "T" and "d" are the standard .NET long-time and short-date patterns, so their output
        ''' follows the current culture. The overloads without arguments return only the pattern,
        ''' for places that need a pattern string rather than a formatted date.
        ''' </summary>
        Public Shared Function Time() As String
            Time = "T"
        End Function
        Public Shared Function Time(ByVal sdate As Date) As String
            Time = Format(sdate, "T")
        End Function
        Public Shared Function ShortDate() As String
            ShortDate = "d"
        End Function
        Public Shared Function ShortDate(ByVal sdate As Date) As String
            ShortDate = Format(sdate, "d")
        End Function
        Public Shared Function FixedShortDate() As String
            ' In a custom pattern the "/" is replaced by the current culture's date separator.
            ' Only the day-month-year order and the zero padding are fixed here.
            FixedShortDate = "dd/MM/yyyy"
        End Function
        Public Shared Function FixedShortDate(ByVal sdate As Date) As String
            FixedShortDate = Format(sdate, "dd/MM/yyyy")
        End Function
        Public Shared Function LongDate() As String
            ' This is the same pattern that DateandTime applies. HH is the 24-hour clock, so
            ' afternoon hours show as 13 to 23.
            LongDate = "dd/MM/yyyy HH:mm:ss"
        End Function
        Public Shared Function DateandTime(ByVal sdate As Date) As String
            DateandTime = Format(sdate, "dd/MM/yyyy HH:mm:ss")
        End Function
        Public Shared Function ExtraLongDate(ByVal sdate As Date) As String
            ExtraLongDate = Format(sdate, "F")
        End Function
        Public Shared Function ReportRange(ByVal dtStart As Date, dtEnd As Date) As String
            ' Both ends use "F", the culture's full date with long time, so the wording of the
            ' range changes with the machine's culture.
            Return "From " & Format(dtStart, "F") & " to " & Format(dtEnd, "F")
        End Function
        Public Shared Function GeneralTime As String
            Return "HH:mm:ss"      'this is bad  (used by odd ones needed in one place)
        End Function
        Public Shared Function MinuteTime(ByVal sdate As Date) As String
            MinuteTime = Format(sdate, "HH:mm")
        End Function
        Public Shared Function MinuteTime() As String
            MinuteTime = "HH:mm"
        End Function
        Public Shared Function GeneralTime(ByVal sdate As Date) As String
            Return Format(sdate, "HH:mm:ss")
        End Function


        Public Shared ReadOnly Property EasySortFormat As String
            Get
                ' EasySortFormat keeps seconds and colons, while EasilySortedFormat uses
                ' underscores and stops at minutes, so text made with one does not match the
                ' other's shape. Both put the year first and zero-pad every field, so sorting the
                ' strings as text sorts them by time.
                Return "yyyy_MM_dd_HH:mm:ss"
            End Get
        End Property

        Public Shared Function EasilySortedFormat(ByVal sdate As Date) As String
            Return Format(sdate, "yyyy_MM_dd_HH_mm")
        End Function

    End Class
    Class Message

        ''' <summary>
        ''' Only the Hours, Minutes, Seconds and Milliseconds components are used, so whole days are
        ''' dropped. Each part appears only when it is above zero and becomes plural when above one.
        ''' For example, 1 h 2 min 3 s 45 ms gives "1 hour 2 minutes 3 seconds 045 ms", and a zero
        ''' span gives "".
        ''' </summary>
        Public Shared Function GetmsTimeSpanString(ByVal ts As TimeSpan) As String

            GetmsTimeSpanString = ""

            If ts.Hours > 0 Then
                GetmsTimeSpanString = ts.Hours & " hour"
                If ts.Hours > 1 Then GetmsTimeSpanString &= "s"
                GetmsTimeSpanString &= " "
            End If
            If ts.Minutes > 0 Then
                GetmsTimeSpanString &= ts.Minutes & " minute"
                If ts.Minutes > 1 Then GetmsTimeSpanString &= "s"
                GetmsTimeSpanString &= " "
            End If
            If ts.Seconds > 0 Then
                GetmsTimeSpanString &= ts.Seconds & " second"
                If ts.Seconds > 1 Then GetmsTimeSpanString &= "s"
            End If
            If ts.Milliseconds > 0 Then
                GetmsTimeSpanString &= " " & Format(ts.Milliseconds, "000") & " ms"

            End If
        End Function

        ''' <summary>
        ''' Works like GetmsTimeSpanString but without milliseconds. A span under one second returns
        ''' "", and a span of exactly 2 minutes returns "2 minutes " with a trailing space.
        ''' </summary>
        Public Shared Function GetTimeSpanString(ByVal ts As TimeSpan) As String

            GetTimeSpanString = ""

            If ts.Hours > 0 Then
                GetTimeSpanString = ts.Hours & " hour"
                If ts.Hours > 1 Then GetTimeSpanString &= "s"
                GetTimeSpanString &= " "
            End If
            If ts.Minutes > 0 Then
                GetTimeSpanString &= ts.Minutes & " minute"
                If ts.Minutes > 1 Then GetTimeSpanString &= "s"
                GetTimeSpanString &= " "
            End If
            If ts.Seconds > 0 Then
                GetTimeSpanString &= ts.Seconds & " second"
                If ts.Seconds > 1 Then GetTimeSpanString &= "s"
            End If
        End Function
        Public Shared Function GetshortTimeSpanString(ByVal ts As TimeSpan) As String
            ' Adds the span to a base date and formats the sum. If the hour of the sum is zero the
            ' result is "mm:ss", otherwise "HH:mm:ss", and the date part is never shown. If Add
            ' goes past the Date range, the exception is caught and the unchanged base is
            ' formatted as "mm:ss".
            Dim nowdate As Date = ALTEVIA.Dates.Standard.EMPTYDATE
            Try
                nowdate = nowdate.Add(ts)
                If nowdate.Hour = 0 Then
                    Return Format(nowdate, "mm:ss")
                Else
                    Return Format(nowdate, "HH:mm:ss")
                End If
            Catch ex As Exception
                Return Format(nowdate, "mm:ss")
            End Try
        End Function
    End Class

End Class
