Namespace MobileDiagnostics

  '''<summary>How serious a mobile-diagnostic finding is.</summary>
  Public Enum MobileCheckStatus
    ''' <summary>
    ''' The declared order here is not the ranking: Severity puts Info below Pass. Compare findings
    ''' by Severity, not by this enum's numeric value.
    ''' </summary>
    Pass
    Info
    Warn
    Fail
  End Enum

  '''<summary>
  ''' One thing the mobile-app diagnostics looked at.
  ''' </summary>
  Public Class MobileCheck

    '''<summary>Stable id, usable in code and tests. eg "token.appkey"</summary>
    Public Property Id As String = ""

    '''<summary>Which area this belongs to - used for grouping the report.</summary>
    Public Property Category As String = ""

    '''<summary>Human-readable title for the report / grid.</summary>
    Public Property Title As String = ""

    Public Property Status As MobileCheckStatus = MobileCheckStatus.Pass

    '''<summary>What was found ... "Token is deformed" etc.</summary>
    Public Property Detail As String = ""

    '''<summary>Advice on what to do next.</summary>
    Public Property Advice As String = ""

    '''<summary>True once a fix has been applied.</summary>
    Public Property Fixed As Boolean = False

    '''<summary>Plain-English description of what the fix would do, if one exists.</summary>
    Public Property FixDescription As String = ""

    '''<summary>The fix itself, if there is one. Returns a detail string describing what it did.</summary>
    Public Property FixAction As Func(Of String) = Nothing

    Public ReadOnly Property CanFix As Boolean
      Get
        ' Setting Fixed removes the check from FixableCount and drops the Fix line from ToString,
        ' even though FixAction stays set.
        Return FixAction IsNot Nothing AndAlso Fixed = False
      End Get
    End Property

    '''<summary>Fail is worse than warn; warn worse than pass; pass worse than info.</summary>
    Public ReadOnly Property Severity As Integer
      Get
        Select Case Status
          Case MobileCheckStatus.Fail : Return 4
          Case MobileCheckStatus.Warn : Return 3
          Case MobileCheckStatus.Pass : Return 2
          ' Info and any undefined status value both rank lowest.
          Case Else : Return 1
        End Select
      End Get
    End Property

    Public Overrides Function ToString() As String
      ' Starts with the upper-cased status, e.g. "FAIL  Title", then indented Found, Do and Fix
      ' lines for the non-empty parts.
      Dim s = Status.ToString.ToUpper() & "  " & Title
      If Detail <> "" Then s &= vbCrLf & "    Found : " & Detail
      If Advice <> "" Then s &= vbCrLf & "    Do    : " & Advice
      If CanFix Then s &= vbCrLf & "    Fix   : " & FixDescription

      Return s
    End Function

  End Class

End Namespace
