Option Strict On

Imports DAL.OBJ
Imports NMApp.Misc

Namespace WalkthroughModel

  ''' <summary>
  ''' One row of the Walkthrough report = one step of one run.
  ''' This is a thin wrapper around the two DAL objects that presents the
  ''' values in report-friendly text form for grid columns and CSV output.
  ''' </summary>
  Public Class WalkthroughRow

    ''' <summary>
    ''' _step is Nothing for the placeholder row of a run with no steps. Every step property then
    ''' returns "" or 0.
    ''' </summary>
    Private ReadOnly _run As WalkthroughRun
    Private ReadOnly _step As WalkthroughRunStep

    Public Sub New(ByVal run As WalkthroughRun, ByVal st As WalkthroughRunStep)
      _run = run
      _step = st
    End Sub

    ''' <summary>The Run's primary key (used for grouping rows in the root admin grid).</summary>
    Public ReadOnly Property RunKey As String
      Get
        If _run Is Nothing Then Return ""
        Return _run.PrimaryKey.ToString
      End Get
    End Property

    ''' <summary>The WalkthroughRun.Name</summary>
    Public ReadOnly Property RunName As String
      Get
        If _run Is Nothing Then Return ""
        Return _run.RunName
      End Get
    End Property

    ''' <summary>The Date the run was started</summary>
    Public ReadOnly Property RunStartedAt As Date
      Get
        ' EMPTYDATE is the "no run" value. RunDate compares against it to decide whether to show a
        ' date.
        If _run Is Nothing Then Return GPI.Dates.Standard.EMPTYDATE
        Return _run.StartedAt
      End Get
    End Property

    ''' <summary>When the run was started (time part only; date is in <see cref="RunDate"/>)</summary>
    Public ReadOnly Property RunStarted As String
      Get
        Return TimeText(RunStartedAt)
      End Get
    End Property

    ''' <summary>The date the run was started</summary>
    Public ReadOnly Property RunDate As String
      Get
        If RunStartedAt = GPI.Dates.Standard.EMPTYDATE Then Return ""
        ' The format is the short day name, the day without a leading zero, the short month and a
        ' four-digit year.
        Return RunStartedAt.ToString("ddd d MMM yyyy")
      End Get
    End Property

    ''' <summary>The run name followed by the date the run was started</summary>
    Public ReadOnly Property RunHeading As String
      Get
        Dim h As String = RunName
        If RunDate <> "" Then
          h &= " - " & RunDate & ", " & RunStarted
        End If
        Return h
      End Get
    End Property
    ''' <summary>The attendant who ran the walkthrough (if known)</summary>
    Public ReadOnly Property Attendant As String
      Get
        If _run Is Nothing Then Return ""
        ' "-" means the run has no user, while "" means there is no run at all.
        If _run.NMUser_Parent Is Nothing Then Return "-"
        Dim s As String = _run.NMUser_Parent.NMUserName
        ' When the user has no name, the user's primary key is shown so the row is never blank.
        If s Is Nothing OrElse s = "" Then
          s = "user " & _run.NMUser_Parent.PrimaryKey.ToString
        End If
        ' When the owner is not confirmed, "(dispatched)" is appended to the name.
        If Not _run.OwnerConfirmed Then s &= " (dispatched)"
        Return s
      End Get
    End Property

    ''' <summary>Run outcome: Completed / Abandoned / In progress</summary>
    Public ReadOnly Property RunOutcome As String
      Get
        If _run Is Nothing Then Return ""

        Select Case _run.RunStatus
          Case WalkthroughRunStatus.Completed
            Return "Completed"
          Case WalkthroughRunStatus.AbandonedOut
            Return "Abandoned"
          ' Any status other than Completed or AbandonedOut is shown as "In progress".
          Case Else
            Return "In progress"
        End Select
      End Get
    End Property

    ''' <summary>Run outcome plus number of steps closed / missed / not attempted</summary>
    ''' <remarks>
    ''' Used by the run summary heading in the report and the suimmary box on the website (sort of).
    ''' Not used in the root grid.
    ''' </remarks>
    Public ReadOnly Property RunSummary As String
      Get
        If _run Is Nothing Then Return ""

        ' Example output: "Completed - 4 of 5 steps closed, 1 skipped. <abandon reason>".
        Dim s As String = RunOutcome & " - " & _run.StepsClosed.ToString & " of " & _run.StepsPlanned.ToString & " steps closed"

        ' This walks all of the run's steps on every read, so the cost repeats for each row of the
        ' same run.
        Dim skip As Int32 = CountSkipped()
        If skip > 0 Then s &= ", " & skip.ToString & " skipped"

        If _run.AbandonReason IsNot Nothing AndAlso _run.AbandonReason <> "" Then
          s &= ". " & _run.AbandonReason
        End If

        Return s
      End Get
    End Property
    ''' <summary>Step number (1 based)</summary>
    Public ReadOnly Property StepNumber As Int32
      Get
        If _step Is Nothing Then Return 0
        ' StepOrder is 0-based and is shown 1-based here. The StepOrder property keeps the raw
        ' value for sorting.
        Return _step.StepOrder + 1
      End Get
    End Property

    ''' <summary>The step name</summary>
    Public ReadOnly Property StepName As String
      Get
        If _step Is Nothing Then Return ""
        Return _step.StepName
      End Get
    End Property

    ''' <summary>The name of the location at which the step was performed</summary>
    Public ReadOnly Property LocationName As String
      Get
        If _step Is Nothing Then Return ""
        Return _step.LocationName
      End Get
    End Property

    ''' <summary>The time at which the step was sent (as shown in the grid)</summary>
    Public ReadOnly Property Raised As String
      Get
        If _step Is Nothing Then Return ""
        Return TimeText(_step.RaisedAt)
      End Get
    End Property

    ''' <summary>The time at which the step was closed</summary>
    Public ReadOnly Property Closed As String
      Get
        If _step Is Nothing Then Return ""
        Return TimeText(_step.ClosedAt)
      End Get
    End Property

    ''' <summary>The step outcome as a string</summary>
    Public ReadOnly Property Outcome As String
      Get
        If _step Is Nothing Then Return ""
        Select Case _step.StepOutcome
          Case WalkthroughStepOutcome.Closed
            Return "Closed"
          Case WalkthroughStepOutcome.MissedNoReply
            Return "Missed - timed out"
          Case WalkthroughStepOutcome.SkippedAttendant
            Return "Skipped"
          Case WalkthroughStepOutcome.NotAttempted
            Return "Not attempted"
          ' Any outcome not listed above is shown as "Pending".
          Case Else
            Return "Pending"
        End Select
      End Get
    End Property

    ''' <summary>Time the step took to close (shown only if time exists)</summary>
    Public ReadOnly Property Duration As String
      Get
        If _step Is Nothing Then Return ""
        ' Zero or negative seconds show blank rather than "0s".
        If _step.SecondsToClose <= 0 Then Return ""

        Dim ts As New TimeSpan(0, 0, _step.SecondsToClose)

        If ts.TotalMinutes < 1 Then
          Return CInt(ts.TotalSeconds).ToString & "s"
        Else
          ' Minutes are not capped at 60, so hours fold into the minutes. For example, 75 gives
          ' "1m 15s", 45 gives "45s" and 3725 gives "62m 5s".
          Return CInt(Math.Floor(ts.TotalMinutes)).ToString & "m " & ts.Seconds.ToString & "s"
        End If
      End Get
    End Property

    ''' <summary>
    ''' For a Closed step, which closer (client, attendant, auto-match or admin)?
    ''' Not applicable for skipped steps.
    ''' </summary>
    ''' <remarks>
    ''' We make use of the call outcome recorded for a step when it is closed.
    ''' This means we are piggy-backing on the runs sent call.
    ''' </remarks>
    Public ReadOnly Property ClosedBy As String
      Get
        If _step Is Nothing Then Return ""
        ' Skipped steps get fixed text. Only Closed steps map a cancel source, and every other
        ' outcome is blank.
        If _step.StepOutcome = WalkthroughStepOutcome.SkippedAttendant Then Return "Closed in Client"
        If _step.StepOutcome <> WalkthroughStepOutcome.Closed Then Return ""

        ' same helper the cv has to map cancel-source codes to text
        Return WelneRia.CallModel.CallFieldRegistry.CancelSourceName(_step.CancelSource)
      End Get
    End Property

    ''' <summary>
    ''' For a Closed step, did we confirm the rover was actually on site?
    ''' Not applicable for skipped steps.
    ''' </summary>
    ''' <remarks>
    ''' We could get this data direct from the step rather than piggy back on the walkthro's sent call.
    ''' </remarks>
    Public ReadOnly Property Verified As String
      Get
        If _step Is Nothing Then Return ""
        ' A skipped step always reads "NO", whatever LocationVerified holds.
        If _step.StepOutcome = WalkthroughStepOutcome.SkippedAttendant Then Return "NO"
        If _step.StepOutcome <> WalkthroughStepOutcome.Closed Then Return ""
        Return If(_step.LocationVerified, "Yes", "NO")
      End Get
    End Property

    ''' <summary>The comment they entered when they closed (or skipped) the step, if any</summary>
    ''' <remarks>
    ''' We could get this data direct from the step rather than piggy back on the walkthro's sent call.
    ''' </remarks>
    Public ReadOnly Property Comment As String
      Get
        If _step Is Nothing Then Return ""
        ' A Nothing comment becomes "" so the grid and CSV never receive Nothing.
        If _step.ClosingComment Is Nothing Then Return ""
        Return _step.ClosingComment
      End Get
    End Property

    ''' <summary>The numeric step order - used to sort the grid so steps appear in their original order.</summary>
    Public ReadOnly Property StepOrder As Int32
      Get
        If _step Is Nothing Then Return 0
        Return _step.StepOrder
      End Get
    End Property

    ''' <summary>How many steps were skipped (by the attendant) in this run?</summary>
    Private Function CountSkipped() As Int32
      If _run Is Nothing Then Return 0
      Dim n As Int32 = 0
      For Each st As WalkthroughRunStep In _run.GetOrderedSteps
        If st.StepOutcome = WalkthroughStepOutcome.SkippedAttendant Then n += 1
      Next
      Return n
    End Function

    ''' <summary>"HH:mm:ss" if date set; blank if no date or if the year is less t1n 1900</summary>
    Private Shared Function TimeText(ByVal dt As Date) As String
      ' Years before 1900 also count as unset. Only the time is shown, and the date part is
      ' dropped.
      If dt = GPI.Dates.Standard.EMPTYDATE OrElse dt.Year < 1900 Then Return ""
      Return dt.ToString("HH:mm:ss")
    End Function

    ''' <summary>Shortcut to get a list of rows from a list of runs</summary>
    Public Shared Function FromRuns(ByVal runs As List(Of WalkthroughRun)) As List(Of WalkthroughRow)
      Dim rows As New List(Of WalkthroughRow)

      If runs Is Nothing Then Return rows

      ' order the runs in time order so the rows feed out oldest to newest
      runs.Sort(Function(a, b) a.StartedAt.CompareTo(b.StartedAt))

      For Each rn As WalkthroughRun In runs
        Dim steps = rn.GetOrderedSteps()
        If steps.Count = 0 Then
          ' if the run has no steps we need to add one empty row just so it shows
          rows.Add(New WalkthroughRow(rn, Nothing))
          Continue For
        End If
        For Each st As WalkthroughRunStep In steps
          rows.Add(New WalkthroughRow(rn, st))
        Next
      Next

      Return rows
    End Function

  End Class

End Namespace
