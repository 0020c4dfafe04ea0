Imports System.IO

Namespace AppLogging
    ''' <summary>
    ''' Reads the daily application log files back into entries.
    ''' </summary>
    Public Class AppLogReader
        ''' <summary>
        ''' Entries logged from dtFrom to dtTo inclusive, in file order. Background entries are left
        ''' out unless includeBackground is set; lines that cannot be read are skipped.
        ''' </summary>
        Public Shared Function GetEntries(dtFrom As Date, dtTo As Date, includeBackground As Boolean) As List(Of AppLogEntry)
            Dim lst As New List(Of AppLogEntry)
            ' Days are stepped by calendar date, so every day file the range touches is opened,
            ' even when the range lies within one day. Times are checked per entry below.
            Dim day As Date = dtFrom.Date
            While day <= dtTo.Date
                Dim fn As String = AppLogger.Inst.FileNameFor(day)
                If File.Exists(fn) Then
                    Dim lines As New List(Of String)
                    ' Read and Delete sharing lets the logger keep appending to today's file while
                    ' it is read, and lets Purge delete it.
                    Using fs As New FileStream(fn, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete),
                          sr As New StreamReader(fs)
                        Do
                            Dim l As String = sr.ReadLine()
                            If l Is Nothing Then Exit Do
                            lines.Add(l)
                        Loop
                    End Using
                    ' i is the 0-based line position. It is stored as FileIndex so that entries
                    ' logged in the same millisecond keep their order.
                    For i As Integer = 0 To lines.Count - 1
                        Dim en As AppLogEntry = Parse(lines(i), i)
                        If en Is Nothing Then Continue For
                        ' Comparing full times trims the first and last days. A dtTo at midnight
                        ' therefore drops the rest of that day.
                        If en.LoggedAt < dtFrom OrElse en.LoggedAt > dtTo Then Continue For
                        If en.Level = AppLogLevel.Background AndAlso Not includeBackground Then Continue For
                        lst.Add(en)
                    Next
                End If
                day = day.AddDays(1)
            End While
            Return lst
        End Function

        Private Shared Function Parse(line As String, index As Integer) As AppLogEntry
            ' Log joins six escaped fields with tabs, and Escape turns tabs into \t, so a tab here
            ' always separates fields. Any fields past the sixth are ignored.
            Dim f() As String = line.Split(ControlChars.Tab)
            If f.Length < 6 Then Return Nothing
            Dim dt As Date
            If Not Date.TryParseExact(f(0), AppLogger.DateFormat, Globalization.CultureInfo.InvariantCulture,
                                      Globalization.DateTimeStyles.None, dt) Then Return Nothing
            Dim lvl As AppLogLevel
            ' The level name matches regardless of case. The number that GetLevelName writes for
            ' an unnamed level also parses.
            If Not [Enum].TryParse(f(1), True, lvl) Then Return Nothing
            Dim tags As String = AppLogger.Unescape(f(3))
            Dim detail As String = AppLogger.Unescape(f(5))
            ' An empty tags field gives an empty list rather than one empty tag. An empty detail
            ' becomes Nothing again, undoing Log writing Nothing as "".
            Return New AppLogEntry With {.LoggedAt = dt, .Level = lvl, .Source = AppLogger.Unescape(f(2)),
                .Tags = If(tags = "", New List(Of String), tags.Split(","c).ToList()),
                .Message = AppLogger.Unescape(f(4)), .Detail = If(detail = "", Nothing, detail), .FileIndex = index}
        End Function
    End Class
End Namespace
