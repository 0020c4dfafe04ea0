Namespace MobileDiagnostics
''' <summary>A single named check of the mobile messaging pipeline. The check inspects and reports; a check whose
''' FixAction is non-null can also repair what it found.
''' </summary>
Public Class MobileCheck
    Public Sub New()
    End Sub

    Public Property Id As String = ""
    Public Property Category As String = ""
    Public Property Title As String = ""
    Public Property Status As MobileCheckStatus = MobileCheckStatus.Pass
    Public Property Detail As String = ""
    Public Property Advice As String = ""

    ''' <summary>What the fix does, in one plain line. Empty unless the check can be repaired and a fix is wired in.
    ''' </summary>
    Public Property FixDescription As String = ""

    ''' <summary>The repair, if this check can be fixed. Nothing marks the check read-only.
    ''' </summary>
    Public Property FixAction As Func(Of String)

    ''' <summary>
    ''' CanFix depends only on FixAction being set; an empty FixDescription does not hide the fix.
    ''' </summary>
    Public ReadOnly Property CanFix As Boolean
        Get
            Return FixAction IsNot Nothing
        End Get
    End Property

    ''' <summary>One word for the status column, for the text report and any UI.
    ''' </summary>
    Public ReadOnly Property StatusText As String
        Get
            Select Case Status
                Case MobileCheckStatus.Pass
                    Return "PASS"
                Case MobileCheckStatus.Info
                    Return "INFO"
                Case MobileCheckStatus.Skipped
                    Return "SKIPPED"
                Case MobileCheckStatus.Warn
                    Return "WARN"
                ' Fail, and any status value not listed above, reports as FAIL.
                Case Else
                    Return "FAIL"
            End Select
        End Get
    End Property

    ''' <summary>The status as a ranking, worst first.</summary>
    Public ReadOnly Property Severity As Integer
        Get
            ' Lower is worse, so an ascending sort puts Fail first. Pass and any unlisted status
            ' rank 4, last.
            Select Case Status
                Case MobileCheckStatus.Fail : Return 0
                Case MobileCheckStatus.Warn : Return 1
                Case MobileCheckStatus.Info : Return 2
                Case MobileCheckStatus.Skipped : Return 3
                Case Else : Return 4
            End Select
        End Get
    End Property

    Public ReadOnly Property FixText As String
        Get
            Return If(CanFix, "Fix", "")
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' "SKIPPED", the longest status word, is 7 characters, so PadRight(8) always leaves at
        ' least one space before Category.
        Dim s As String = StatusText.PadRight(8) & Category & " - " & Title
        If Detail <> "" Then
            s &= vbCrLf & "         " & Detail
        End If
        If Advice <> "" Then
            s &= vbCrLf & "         ADVICE: " & Advice
        End If
        ' This line is written whenever a FixAction is set, even if FixDescription is empty.
        If CanFix Then
            s &= vbCrLf & "         FIX AVAILABLE: " & FixDescription
        End If
        Return s
    End Function
End Class
End Namespace
