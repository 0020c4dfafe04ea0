Imports NMApp.AppLogging

Namespace Logging
''' <summary>
''' Convenience wrapper so every report class logs consistently: same source,
''' same tags, guaranteed tags. Every method is fail-safe inside -- logging must
''' never itself throw and break report generation.
''' </summary>
Public Module ReportLog

    ''' <summary>
    ''' The source recorded on every entry written through this module.
    ''' </summary>
    Public Const SourceName As String = "Reports"

    ' Standard tags. Add new subsystems freely -- just reuse these constants.
    Public Const TagReports As String = "Reports"
    Public Const TagEmail As String = "Email"
    Public Const TagScheduled As String = "Scheduled"

    ''' <summary>
    ''' "Reports" is always first. Extra tags are added once each, with empty ones and repeats
    ''' dropped. {"Email", "", "Email"} gives {"Reports", "Email"}.
    ''' </summary>
    Private Function BuildTags(extra() As String) As String()
        If extra Is Nothing OrElse extra.Length = 0 Then
            Return New String() {TagReports}
        End If
        Dim lst As New List(Of String)
        lst.Add(TagReports)
        For Each t In extra
            If Not String.IsNullOrEmpty(t) AndAlso Not lst.Contains(t) Then lst.Add(t)
        Next
        Return lst.ToArray()
    End Function

    ''' <summary>
    ''' Every public logging call in this module ends up here, so none of them can throw from the
    ''' logger.
    ''' </summary>
    Private Sub Write(level As AppLogLevel, message As String, detail As String, extraTags() As String)
        Try
            AppLogger.Inst.Log(level, SourceName, message, BuildTags(extraTags), detail)
        Catch
            'Deliberately swallowed -- logging must never break report generation.
        End Try
    End Sub

#Region "Level wrappers"

    Public Sub Verbose(message As String, Optional detail As String = Nothing, Optional extraTags() As String = Nothing)
        Write(AppLogLevel.Verbose, message, detail, extraTags)
    End Sub

    Public Sub Info(message As String, Optional detail As String = Nothing, Optional extraTags() As String = Nothing)
        Write(AppLogLevel.Info, message, detail, extraTags)
    End Sub

    Public Sub Warn(message As String, Optional detail As String = Nothing, Optional extraTags() As String = Nothing)
        Write(AppLogLevel.Warn, message, detail, extraTags)
    End Sub

    Public Sub Failure(message As String, Optional detail As String = Nothing, Optional extraTags() As String = Nothing)
        Write(AppLogLevel.Failure, message, detail, extraTags)
    End Sub

    ''' <summary>
    ''' Logs a failure with an exception folded into both the message and the detail.
    ''' </summary>
    Public Sub Failure(message As String, ex As Exception, Optional extraTags() As String = Nothing)
        ' Works even when ex is Nothing. The detail stays "", and the message becomes the given
        ' text followed by " - ".
        Dim detail As String = ""
        Try
            detail = ex.ToString()
        Catch
        End Try
        Write(AppLogLevel.Failure, message & " - " & TryGet(Function() ex.Message), detail, extraTags)
    End Sub

#End Region

#Region "Safe-evaluation helpers"

    ''' <summary>
    ''' Evaluates the delegate and returns its result, or an empty string if it
    ''' throws. Never throws.
    ''' </summary>
    Private Function TryGet(f As Func(Of String)) As String
        Try
            Return f.Invoke()
        Catch
            Return ""
        End Try
    End Function

#End Region

#Region "Compact one-liner descriptions of report entities (no logic beyond field access)"

    ''' <summary>
    ''' A one-line description of a report taken from its ReportInfo row.
    ''' </summary>
    Public Function Describe(ri As DAL.OBJ.ReportInfo) As String
        ' Each part is read through TryGet, so a property that throws leaves that part blank
        ' instead of failing.
        If ri Is Nothing Then Return "(no report info)"
        Return TryGet(Function() ri.ReportName) & " (" & TryGet(Function() ri.ReportType.ToString()) & ")"
    End Function

    ''' <summary>
    ''' A one-line description of a start/end period in the house style.
    ''' </summary>
    Public Function DescribePeriod(se As DevReportSettings.IStartEndTimes) As String
        If se Is Nothing Then Return "(no period)"
        Return TryGet(Function() NMApp.Formatting.DateFMT.ReportRange(se.ReportStart, se.ReportEnd))
    End Function

    ''' <summary>
    ''' A multi-line description of a report's filters, reading the ReportInfo's
    ''' filter fields directly.
    ''' </summary>
    Public Function DescribeFilters(ri As DAL.OBJ.ReportInfo) As String
        ' If a field throws partway through, the lines already added are still returned.
        If ri Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder
        Try
            sb.AppendLine("Zones: " & Blank(ri.ZoneInts))
            sb.AppendLine("Events: " & Blank(ri.NotifyInts))
            sb.AppendLine("Event groups: " & Blank(ri.NotGroupInts))
            sb.AppendLine("Tiers: " & Blank(ri.TierInts))
            sb.AppendLine("Days of week: " & Blank(ri.DayOfWeekEnumVals))
            sb.AppendLine("App events: " & Blank(ri.AppEventInts))
            sb.AppendLine("Products: " & Blank(ri.ProdInts))
            sb.AppendLine("Esc groups: " & Blank(ri.EscGroupInts))
            sb.AppendLine("Members only: " & ri.IncludeOnlyMembers.ToString())
        Catch
        End Try
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' An empty filter field places no restriction, so it is shown as "(all)".
    ''' </summary>
    Private Function Blank(s As String) As String
        Return If(String.IsNullOrEmpty(s), "(all)", s)
    End Function

    ''' <summary>
    ''' A one-line description of who would receive a report (the size and the email
    ''' addresses), taken straight from the ReportInfo's recipients. Never throws.
    ''' </summary>
    Public Function DescribeRecipients(ri As DAL.OBJ.ReportInfo, ByRef count As Integer) As String
        ' Set first so the count is 0 when there are no recipients or reading them fails.
        count = 0
        Try
            Dim ul As List(Of DAL.OBJ.NMUser) = ri.GetEmailusrs()
            If ul Is Nothing OrElse ul.Count = 0 Then Return "(none)"
            count = ul.Count
            Dim en As New List(Of String)
            For Each usr As DAL.OBJ.NMUser In ul
                en.Add(TryGet(Function() usr.NMUserName) & " <" & TryGet(Function() usr.Email) & ">")
            Next
            Return String.Join(", ", en)
        Catch ex As Exception
            ' The error is returned as text, not thrown.
            Return "(could not read recipients: " & ex.Message & ")"
        End Try
    End Function

    ''' <summary>
    ''' How many items a collection or enumerable holds. Returns -1 when it isn't
    ''' known. Never throws.
    ''' </summary>
    Public Function CountOf(data As Object) As Integer
        ' An ICollection returns its Count without enumerating. Any other enumerable is walked in
        ' full, which uses up a one-pass sequence. Nothing, a non-enumerable, or a throw during
        ' enumeration gives -1.
        Try
            Dim c = TryCast(data, ICollection)
            If c IsNot Nothing Then Return c.Count
            Dim e = TryCast(data, IEnumerable)
            If e IsNot Nothing Then
                Dim n As Integer = 0
                For Each item In e
                    n += 1
                Next
                Return n
            End If
        Catch
        End Try
        Return -1
    End Function

#End Region

End Module
End Namespace
