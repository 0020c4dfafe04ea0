Namespace MobileDiagnostics

  '''<summary>
  ''' What the mobile-diagnostics runner shows the user.
  ''' </summary>
  ''' <remarks>
  ''' Separated from the runner because the report is the better thing to hand someone
  ''' and to test - it has no concept of the database, a WCF proxy, or a Windows
  ''' service, just checks, a summary, and a rendering.  That also keeps it cheap to
  ''' unit test against fixture data.
  ''' </remarks>
  Public Class MobileDiagReport

    '''<summary>The individual check results.</summary>
    Public ReadOnly Property Checks As New List(Of MobileCheck)

    ''' <summary>
    ''' Defaults to local time when the report is created, not when checks finish; ToText prints it
    ''' to the second.
    ''' </summary>
    Public Property RunAt As Date = Now

    Public Property ConnectionName As String = ""

    Public Property ConnectionAddress As String = ""

    Public Property DeviceName As String = ""

    Public Property DevicePk As Integer = 0

    '''<summary>Convenience for adding checks from the runner.</summary>
    Public Function Add(id As String, category As String, title As String,
                        status As MobileCheckStatus, detail As String,
                        Optional advice As String = "",
                        Optional fixDescription As String = "",
                        Optional fixAction As Func(Of String) = Nothing) As MobileCheck
      Dim c As New MobileCheck With {
          .Id = id,
          .Category = category,
          .Title = title,
          .Status = status,
          .Detail = detail,
          .Advice = advice,
          .FixDescription = fixDescription,
          .FixAction = fixAction
        }
      Checks.Add(c)
      ' The check is returned so the caller can set Fixed or change fields after adding it.
      Return c
    End Function

    Public ReadOnly Property FailCount As Integer
      Get
        ' Each count rescans Checks on every read, so Summary and ToText always reflect checks
        ' added or fixed since.
        Return Checks.Where(Function(c) c.Status = MobileCheckStatus.Fail).Count()
      End Get
    End Property

    Public ReadOnly Property WarnCount As Integer
      Get
        Return Checks.Where(Function(c) c.Status = MobileCheckStatus.Warn).Count()
      End Get
    End Property

    Public ReadOnly Property PassCount As Integer
      Get
        Return Checks.Where(Function(c) c.Status = MobileCheckStatus.Pass).Count()
      End Get
    End Property

    Public ReadOnly Property FixableCount As Integer
      Get
        Return Checks.Where(Function(c) c.CanFix).Count()
      End Get
    End Property

    '''<summary>One line: what happened and for which device.</summary>
    Public ReadOnly Property Summary As String
      Get
        ' Info checks never count as problems. Example: 5 checks, 2 of them Info, none Warn or
        ' Fail, gives "No problems found for X (5 checks, 2 for information)."
        If FailCount = 0 AndAlso WarnCount = 0 Then
          Dim info = Checks.Where(Function(c) c.Status = MobileCheckStatus.Info).Count()
          Dim s = "No problems found for " & DisplayDeviceName() & " (" & Checks.Count & " checks"
          If info > 0 Then s &= ", " & info & " for information"
          Return s & ")."
        End If

        Dim line = DisplayDeviceName() & ": " & FailCount & " failed, " & WarnCount & " warning(s), " & PassCount & " passed"
        ' FixableCount counts only checks with a FixAction that are not yet Fixed, so applying a
        ' fix shrinks this clause.
        If FixableCount > 0 Then line &= " - " & FixableCount & " can be fixed from this screen"
        Return line & "."
      End Get
    End Property

    Private Function DisplayDeviceName() As String
      ' An empty DeviceName is replaced only in Summary and Headline; ToText's Device line still
      ' prints the raw value.
      If DeviceName = "" Then Return "mobile app setup"
      Return DeviceName
    End Function

    '''<summary>The single most useful line for the grid, or "" if nothing needs attention.</summary>
    Public ReadOnly Property Headline As String
      Get
        ' Any Fail beats every Warn, wherever it sits; within a status, the first one added wins.
        Dim c = Checks.Where(Function(x) x.Status = MobileCheckStatus.Fail).FirstOrDefault()
        If c Is Nothing Then c = Checks.Where(Function(x) x.Status = MobileCheckStatus.Warn).FirstOrDefault()
        If c Is Nothing Then Return ""

        Dim s = c.Title & " - " & c.Detail
        If c.Advice <> "" Then s &= vbCrLf & c.Advice
        Return s
      End Get
    End Property

    '''<summary>Render the whole report as plain text - for the clipboard / a bug report.</summary>
    Public Function ToText() As String
      Dim sb As New System.Text.StringBuilder()
      sb.AppendLine("=== SelbeNor Mobile App Diagnostics " & RunAt.ToString("yyyy-MM-dd HH:mm:ss") & " ===")
      sb.AppendLine("Connection : " & ConnectionName & "  (" & ConnectionAddress & ")")
      sb.AppendLine("Device     : " & DeviceName & "  (ServiceDevice_ID " & DevicePk & ")")
      sb.AppendLine("Result     : " & Summary)
      sb.AppendLine()

      ' Sorted by Severity ascending, so warnings (3) are listed before failures (4); OrderBy is
      ' stable, so checks of the same status keep the order they were added.
      Dim problems = Checks.Where(Function(c) c.Status = MobileCheckStatus.Fail OrElse c.Status = MobileCheckStatus.Warn) _
                           .OrderBy(Function(c) c.Severity) _
                           .ToList()

      If problems.Count > 0 Then
        sb.AppendLine("=== PROBLEMS FOUND ===")
        For Each c In problems
          sb.AppendLine(c.ToString())
          sb.AppendLine()
        Next
      End If

      sb.AppendLine("=== ALL CHECKS ===")
      ' Every check appears here, so a problem is printed twice: once above with its advice and
      ' once under its category.
      For Each category In Checks.Select(Function(c) c.Category).Distinct()
        sb.AppendLine()
        sb.AppendLine("--- " & category & " ---")
        For Each c In Checks.Where(Function(x) x.Category = category)
          sb.AppendLine(c.ToString())
        Next
      Next

      Return sb.ToString()
    End Function

  End Class

End Namespace
