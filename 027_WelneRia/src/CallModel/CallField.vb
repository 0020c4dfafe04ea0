' Describes one report column as a key, display settings and a getter delegate that pulls a value
' out of a CallRecord. GetValue returns that raw object. GetDisplayValue turns it into report
' text, with special handling for dates, durations and booleans. All fields are read-only and are
' set once by the constructor.
Imports NMDAL2.Calls

Namespace CallModel

    ''' <summary>Single field binding for Direct-mode reports.</summary>
    Public Class CallField
        Public ReadOnly Key As String
        Public ReadOnly DisplayName As String
        Public ReadOnly FieldType As CallFieldType
        Public ReadOnly Filterable As Boolean
        Public ReadOnly Groupable As Boolean
        Public ReadOnly Hidden As Boolean
        Public ReadOnly GroupMember As String

        Private ReadOnly _getter As Func(Of CallRecord, Object)

        Friend Sub New(key As String, displayName As String, fieldType As CallFieldType,
                       getter As Func(Of CallRecord, Object),
                       Optional filterable As Boolean = True,
                       Optional groupable As Boolean = False,
                       Optional hidden As Boolean = False,
                       Optional groupMember As String = Nothing)
            Me.Key = key
            Me.DisplayName = displayName
            Me.FieldType = fieldType
            Me._getter = getter
            Me.Filterable = filterable
            Me.Groupable = groupable
            Me.Hidden = hidden
            ' Only Nothing falls back to the key, so by default a field groups by itself; an empty
            ' string is kept as given.
            Me.GroupMember = If(groupMember, key)
        End Sub

        Public Function GetValue(rec As CallRecord) As Object
            Return _getter(rec)
        End Function

        ''' <summary>Returns the value as a display-friendly string.
        ''' DateTimes get the <c>yyyy-MM-dd HH:mm:ss</c> shape;
        ''' Durations come as TimeSpan and are formatted as
        ''' <c>1h 4m 24s</c> (or <c>4m 24s</c> under one hour);
        ''' empty DateTimes render as empty string.</summary>
        Public Function GetDisplayValue(rec As CallRecord) As String
            Dim o = _getter(rec)
            If o Is Nothing Then Return ""
            If TypeOf o Is DateTime Then
                Dim d As DateTime = CType(o, DateTime)
                ' The EMPTYDATE sentinel and any year before 1900 both count as no date and show
                ' blank.
                If d = GPI.Dates.Standard.EMPTYDATE OrElse d.Year < 1900 Then Return ""
                Return d.ToString("yyyy-MM-dd HH:mm:ss")
            End If
            If TypeOf o Is TimeSpan Then Return FormatDuration(CType(o, TimeSpan))
            If TypeOf o Is Boolean Then Return If(CType(o, Boolean), "yes", "no")
            Return o.ToString()
        End Function

        Private Shared Function FormatDuration(ts As TimeSpan) As String
            ' Negative spans are shown by their magnitude, with no sign.
            If ts.Ticks < 0 Then ts = ts.Negate()
            If ts.TotalHours >= 1 Then
                ' Hours come from TotalHours, so whole days fold in: 1 day 2h 5m 3s gives "26h 5m
                ' 3s", and 3864 seconds gives "1h 4m 24s".
                Return CInt(Math.Floor(ts.TotalHours)) & "h " & ts.Minutes & "m " & ts.Seconds & "s"
            End If
            ' Under one hour, 264 seconds gives "4m 24s" and 9 seconds gives "0m 9s".
            Return ts.Minutes & "m " & ts.Seconds & "s"
        End Function
    End Class

End Namespace
