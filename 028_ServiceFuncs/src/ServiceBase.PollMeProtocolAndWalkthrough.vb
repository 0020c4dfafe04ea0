Imports SQLLib

Imports CR.ThreadClasses
Imports CR.XMLClasses
Imports CR.DebugLogging

Imports NMLogic
Imports NMLogic.LogicServiceFuncs

Imports System.ServiceProcess
Imports System.Timers

Imports DORMERIX
Imports GPI.Dates.Standard

Imports TComm
Imports TComm.AGarlaNo
Imports TComm.AGarlaNo.Server

Imports System.Runtime.Remoting.Activation
Imports DAL.OBJ
Imports CR.Bytes
Imports SMSLib
Imports CR.ServiceBinding
Imports PelroLia
Imports Debugger
Imports CP = System.ComponentModel
Imports SQLLib.Serv.Init
Imports DeviceCom
Imports System.Threading
Imports NMApp
Imports NMApp.Misc
Imports NMApp.AppLogging
Imports Newtonsoft.Json
Imports EmailReportLogic
Imports CodeEx
Imports UpgraderApp
Imports System.Runtime.InteropServices
Imports System.Net.Http
Imports NMApp.FileTransfers
Partial Public Class ServiceBase
  Inherits SafeNewThread
  Implements IServiceFunctions,
    IWinServFunctions,
    UpgraderApp.Registration.IRegGrandparent,
    PelroLia.FileClient.IGrandParent
#Region "Private Class PollMeConnection"
  Partial Public Class PollMeConnection
    Implements IMessageSourcewithInit


#Region "Private Class PMConServer"
    Partial Private Class PMConServer
      Inherits ASocServer

      Public Overrides Function OnReceiveBytes(ba As BawithSoc) As BawithSoc
        ' An alert frame (type byte, AusLongDate, JSON, ETX) is queued as its JSON text. Any
        ' buffer holding an ETX byte anywhere is answered with an acknowledgement.
        Dim m = PMConServer.OutputProtocol.GetMessage(ba)
        Select Case m.MsgType
          Case PMConServer.OutputProtocol.MessageType.AlertDataString
            _parent.AddAlertData(m.GetJson())
          Case Else
        End Select
        If ba.IndexOf(PMConServer.OutputProtocol.ETX) >= 0 Then
          Return New BawithSoc(PMConServer.OutputProtocol.GetReply())
        End If
        Return Nothing
      End Function
      Public Class OutputProtocol

        ' incoming message has one of the following formats:
        '     <STX>8sdddddddd{Json string}<ETX>   - a command
        '     <ACK><ETX>                          - acknowledgement

        Public Const ETX As Byte = 3
        Public Const STX As Byte = 4
        Public Const ACK As Byte = 6

        ''' <summary>
        ''' The reply is a single ACK byte with no ETX after it.
        ''' </summary>
        Public Shared Function GetReply() As ByteAppender

          ' acknowledge the incoming message
          Dim ba As New ByteAppender
          ba.Append(ACK)

          Return ba
        End Function

        Public Class Message

          Private _ba As ByteAppender

          Public Sub New(ba As ByteAppender)
            _ba = ba
          End Sub

          Friend ReadOnly Property MsgType As MessageType
            Get
              Return _ba.Buff(0)
            End Get
          End Property

          Public Function GetJson() As String
            ' The JSON starts after the first byte and a date field of AusLongDate's length, and
            ' the count stops one byte short of the end so the trailing ETX is left out. For
            ' example, with an 8-character date and a 30-byte buffer, start is 9 and 20 bytes
            ' are read, ending before the final byte.
            Dim start As Integer = AusLongDate.Length + 1
            Return _ba.GetStringAt(start, _ba.Length - start - 1)
          End Function

        End Class

        Public Shared Function GetMessage(ba As ByteAppender) As Message
          Return New Message(ba)
        End Function

        Public Enum MessageType
          AlertDataString = 1
          Heartbeat = 2
        End Enum

      End Class

    End Class
#End Region 'Private Class PMConServer

  End Class
#End Region 'Private Class PollMeConnection

#Region "Class WalkthroughHandler - runs the Walkthrough feature"

  ''' <summary>
  '''   Runs Walkthroughs - inspection routes of pre-defined steps.
  '''
  '''   A run is the live execution of a definition.  It starts when its schedule is due
  '''   or when a start has been requested, and each of its steps is raised as a call
  '''   from the step's notification event (AddMessageSpawn).
  '''
  '''   A step is closed when its call is observed closing through
  '''   AddtoDeleteListRemoveandLocally and RemoveLocally.  The close is recorded in a
  '''   WalkthroughRunStep record with its outcome, whether it was made at the step's
  '''   location and the user who made it.
  '''
  '''   The attendant who closes the first step owns the run.  A step not closed within
  '''   its timeout, or whose owner has signed out, is missed and the run is abandoned.
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class WalkthroughHandler
    Inherits MessageHandler.CurrentMessageHolderBase

    ''' <summary> The active walkthrough definitions, loaded from the database. </summary>
    Private _defs As New List(Of Walkthrough)
    ''' <summary> Definition pk keyed to its live run. </summary>
    Private _runs As New Dictionary(Of Integer, RunState)
    ''' <summary> CurrentMessage pks already observed closing, so each step is logged once only. </summary>
    Private _observed As New HashSet(Of Long)
    ''' <summary> Last time manual start requests were checked. </summary>
    Private _lastManualCheck As Date = EMPTYDATE

    Friend Sub New(messageHandler As MessageHandler)
      MyBase.New(messageHandler)
    End Sub

    ''' <summary>
    ''' When loading fails, no new run starts. Live runs keep their own Definition and Steps and
    ''' carry on.
    ''' </summary>
    Friend Overrides Sub Refresh()
      Try
        _defs = Walkthrough.DB.GetActiveWithSteps()
      Catch ex As Exception
        _defs = New List(Of Walkthrough)
        DF.DebugWrite("Walkthrough: could not load definitions - " & ex.Message)
      End Try
    End Sub

    ''' <summary>
    ''' The in-memory run list is empty when the service starts, so no run left in progress in the
    ''' database can still be followed. Those runs are abandoned before the definitions are
    ''' loaded.
    ''' </summary>
    Public Overrides Sub Init()
      ReconcileOrphanedRuns()
      Refresh()
    End Sub

    ''' <summary>
    '''   Any run still in progress when the service starts is abandoned, and its
    '''   in-progress steps are closed off as missed.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReconcileOrphanedRuns()
      Try
        ' The try covers the whole loop, so one failure leaves the remaining runs unreconciled
        ' until the next start.
        For Each rn As WalkthroughRun In WalkthroughRun.DB.GetInProgress()
          For Each [step] As WalkthroughRunStep In WalkthroughRunStep.DB.GetStepsForRun(rn)
            If [step].StepOutcome = WalkthroughStepOutcome.InProgress Then
              [step].StepOutcome = WalkthroughStepOutcome.Missed
              [step].ClosedAt = Now()
              WalkthroughRunStep.DB.SaveObject([step])
            End If
          Next [step]
          rn.RunStatus = WalkthroughRunStatus.Abandoned
          rn.FinishedAt = Now()
          rn.AbandonReason = "Service restarted while the walkthrough was in progress"
          WalkthroughRun.DB.SaveObject(rn)
          DF.DebugWrite("Walkthrough: abandoned orphaned run " & rn.PrimaryKey.ToString() & " after restart")
        Next rn
      Catch ex As Exception
        DF.DebugWrite("Walkthrough: could not reconcile orphaned runs - " & ex.Message)
      End Try
    End Sub


    ''' <summary>
    ''' Manual starts are checked before scheduled ones, so a requested run takes the definition's
    ''' slot and StartDueRuns then skips that definition. Runs whose step close was caught during
    ''' delete handling get their next step here, at the end of the cycle.
    ''' </summary>
    Public Overrides Sub RunOnMainThread(dtnow As Date)

      Try
        CheckManualStarts(dtnow)
        StartDueRuns(dtnow)
        PoliceLiveSteps(dtnow)
        AdvanceWaitingRuns()

      Catch ex As Exception
        ' An exception ends the rest of this cycle, and every step is tried again on the next
        ' one.
        DF.WriteEX("Walkthrough handler cycle failed", ex)
      End Try

    End Sub

    ''' <summary> Begins a run of any definition which is due to run. </summary>
    Private Sub StartDueRuns(dtnow As Date)
      For Each wt As Walkthrough In _defs
        ' Only one run per definition exists at a time, because runs are keyed by definition pk.
        ' StampRun happens before BeginRun, so a due definition with no steps is still stamped.
        If Not _runs.ContainsKey(CInt(wt.PrimaryKey)) AndAlso wt.IsRunTime(dtnow) Then
          Walkthrough.DB.StampRun(wt, dtnow)
          BeginRun(wt, dtnow, False)
        End If
      Next wt
    End Sub

    ''' <summary>
    '''   Checks, at most every 2 seconds, for walkthroughs whose start has been requested.
    '''   Each request is cleared, and a run is begun unless one of the same definition is
    '''   already in progress.
    ''' </summary>
    Private Sub CheckManualStarts(dtnow As Date)
      ' Checks run when at least 2 seconds have passed. For example, after a check at 10:00:00
      ' the next one happens at 10:00:02 or later. EMPTYDATE makes the first call always check.
      If _lastManualCheck <> EMPTYDATE AndAlso _lastManualCheck.AddSeconds(2) > dtnow Then Exit Sub
      _lastManualCheck = dtnow

      Dim requested As List(Of Walkthrough)
      Try
        requested = Walkthrough.DB.GetStartRequested()
      Catch ex As Exception
        ' _lastManualCheck is already set, so a failed read is retried about 2 seconds later.
        Exit Sub
      End Try
      If requested Is Nothing Then Exit Sub

      For Each wf As Walkthrough In requested
        Try
          ' The request is cleared before any run starts. A request that cannot be cleared is
          ' not started and stays pending for the next check. A request made while a run is live
          ' is cleared and dropped, not queued.
          Walkthrough.DB.ClearStartRequest(wf)
        Catch ex As Exception
          DF.DebugWrite("Walkthrough '" & wf.WalkName & "': could not clear the start request - " & ex.Message)
          Continue For
        End Try
        If _runs.ContainsKey(CInt(wf.PrimaryKey)) Then
          DF.DebugWrite("Walkthrough '" & wf.WalkName & "': start requested but a run is already in progress")
        Else
          DF.DebugWrite("Walkthrough '" & wf.WalkName & "': manual start requested")
          BeginRun(wf, dtnow, True)
        End If
      Next wf

    End Sub

    ''' <summary> Creates a run of the definition and raises its first step. </summary>
    Private Sub BeginRun(def As Walkthrough, dtnow As Date, manual As Boolean)
      Dim steps = def.GetOrderedSteps()
      ' Nothing is saved and nothing is tracked for a definition with no steps.
      If steps.Count = 0 Then
        DF.DebugWrite("Walkthrough '" & def.WalkName & "' has no steps - not started")
        Exit Sub
      End If

      Dim run As New WalkthroughRun
      run.Walkthrough_Parent = def
      run.RunName = def.BuildRunName(dtnow)
      If manual Then run.RunName = run.RunName & " (manual)"
      run.StartedAt = dtnow
      run.RunStatus = WalkthroughRunStatus.InProgress
      run.StepsPlanned = CShort(steps.Count)
      run.Zone_Parent = def.Zone_Parent
      ' The run record is saved before the first step is raised, so a failure at step 1 has a
      ' saved run to abandon.
      WalkthroughRun.DB.SaveObject(run)

      Dim st As New RunState
      st.Definition = def
      st.Steps = steps
      st.Run = run
      ' Dictionary.Add throws on a duplicate key. Both callers check ContainsKey first.
      _runs.Add(CInt(def.PrimaryKey), st)
      DF.DebugWrite("Walkthrough '" & def.WalkName & "' started" & If(manual, " manually", "") _
           & ", " & steps.Count.ToString() & " steps")

      RaiseStep(st, 0)
    End Sub

    ''' <summary> Checks each live step for its timeout and its owning attendant. </summary>
    Private Sub PoliceLiveSteps(dtnow As Date)
      For Each st As RunState In New List(Of RunState)(_runs.Values)
        ' The owner is only known once step 1 has closed, so step 1 is policed by its timeout
        ' alone. A run already forced to a miss is skipped until the close of its call is
        ' caught.
        If st.LiveCm Is Nothing OrElse st.ForcedMiss Then Continue For

        ' The sign-out check comes first, so its reason wins over a timeout in the same cycle.
        If st.OwnerUa IsNot Nothing AndAlso Not OwnerStillAvailable(st.OwnerUa) Then
          ForceMiss(st, "The attendant walking this signed out")
          Continue For
        End If

        Dim [step] As WalkthroughStep = st.Steps(st.Index)
        ' A TimeoutMinutes of zero or less means no timeout. For example, a step raised at 10:00
        ' with 15 minutes is missed once dtnow passes 10:15.
        If [step].TimeoutMinutes > 0 AndAlso dtnow > st.RaisedAt.AddMinutes([step].TimeoutMinutes) Then
          ForceMiss(st, "Step " & (st.Index + 1).ToString() & " was not closed within " _
                    & [step].TimeoutMinutes.ToString() & " minutes")
        End If
      Next st
    End Sub

    ''' <summary>
    '''   The attendant is considered gone if he is no longer in the user list.
    ''' </summary>
    Private Function OwnerStillAvailable(ua As UserAvailable) As Boolean
      ' Without a handler or user list the owner is treated as present, so a run is not
      ' abandoned for lack of data.
      If _MessageHandler Is Nothing Then Return True
      Dim uh As IUserhandler = _MessageHandler.UserHandler
      If uh Is Nothing OrElse uh.UserList Is Nothing Then Return True
      Return uh.UserList.Contains(ua)
    End Function

    ''' <summary>
    '''   Marks the run's live step as missed - due to a timeout or the attendant signing
    '''   out - and flags its call to be deleted.
    ''' </summary>
    Private Sub ForceMiss(rs As RunState, reason As String)
      rs.ForcedMiss = True
      rs.ForcedReason = reason
      If rs.LiveCm IsNot Nothing Then
        ' The RobotCloseAbandoned source on the call makes ObserveClose record a miss when it
        ' catches the close.
        rs.LiveCm.RemoveByType = CurrentMessage.RemoveByTypes.Internal
        rs.LiveCm.SetToBedeleted(CancelSources.RobotCloseAbandoned)
      End If
      DF.DebugWrite("Walkthrough '" & rs.Definition.WalkName & "': " & reason)
    End Sub

    ''' <summary> Raises the next step of any run whose previous step has closed. </summary>
    Private Sub AdvanceWaitingRuns()
      ' The values are copied because RaiseStep can complete or abandon a run, which removes it
      ' from _runs.
      For Each st As RunState In New List(Of RunState)(_runs.Values)
        If st.NeedsNextStep Then
          st.NeedsNextStep = False
          RaiseStep(st, st.Index + 1)
        End If
      Next st
    End Sub

    ''' <summary> Raises a step of a run by creating the call from the step's notify event. </summary>
    Private Sub RaiseStep(rs As RunState, idx As Integer)
      ' An index past the last step completes the run instead of raising anything.
      If idx >= rs.Steps.Count OrElse idx < 0 Then
        CompleteRun(rs)
        Exit Sub
      End If

      Dim [step] As WalkthroughStep = rs.Steps(idx)
      Dim evt As NotifyEvent = [step].GetEffectiveEvent()
      If evt Is Nothing Then
        AbandonRun(rs, idx, "Step " & (idx + 1).ToString() & " has no notification event configured", True)
        Exit Sub
      End If

      Dim cm As New CurrentMessage(OutMessageType.CCTV)
      cm.NotifyEvent_Parent = evt
      cm.Zone_Parent = rs.Definition.Zone_Parent
      cm.Machine_IDString = [step].SMachineID
      ' Machine_ID is set only when SMachineID is numeric. Otherwise only the string is kept.
      If IsNumeric([step].SMachineID) Then cm.Machine_ID = CInt([step].SMachineID)
      cm.Time_Received = Now()
      ' From step 2 onward the call is assigned to the attendant who closed step 1.
      If idx > 0 Then
        cm.Manual_User = rs.OwnerUa
      End If

      ' Only a call which was really added can be used as a step.
      AddMessageSpawn(cm)
      If Not _cmList.Contains(cm) Then
        AbandonRun(rs, idx, "Step " & (idx + 1).ToString() _
                  & " could not be raised - notification '" & evt.NotName & "' has no escalation group", True)
        Exit Sub
      End If

      ' Run state changes only once the call is confirmed. After a failed raise, Index still
      ' points to the previous step.
      rs.Index = idx
      rs.LiveCm = cm
      rs.RaisedAt = Now()
      rs.ForcedMiss = False
      rs.ForcedReason = ""

      Dim runStep As New WalkthroughRunStep
      runStep.WalkthroughRun_Parent = rs.Run
      runStep.WalkthroughStep_Parent = [step]
      runStep.StepOrder = CShort(idx)
      runStep.StepName = [step].DisplayName
      runStep.LocationName = [step].LocationName
      runStep.NFCTagId = [step].TagId
      runStep.RaisedAt = rs.RaisedAt
      runStep.StepOutcome = WalkthroughStepOutcome.InProgress
      ' This pk is read only after AddMessageSpawn has added the call.
      runStep.CurrentMessage_ID = CLng(cm.PrimaryKey)
      WalkthroughRunStep.DB.SaveObject(runStep)
      rs.LiveRunStep = runStep

      DF.DebugWrite("Walkthrough '" & rs.Definition.WalkName & "': raised step " & (idx + 1).ToString() _
                    & " (" & [step].DisplayName & ")")
    End Sub

    ''' <summary>
    '''   Catches the close of a step's call by observing the calls flagged to be deleted.
    ''' </summary>
    Public Overrides Sub AddtoDeleteListRemoveandLocally(lstdelete As List(Of CurrentMessage))
      ' Every flagged call in this handler's own list is checked, not only those passed in.
      ' _observed stops a call caught here and in RemoveLocally from being recorded twice.
      For Each cm As CurrentMessage In New List(Of CurrentMessage)(_cmList)
        If cm IsNot Nothing AndAlso cm.ToBeDeleted Then ObserveClose(cm)
      Next cm
      MyBase.AddtoDeleteListRemoveandLocally(lstdelete)
    End Sub

    ''' <summary>
    '''   Catches the close of a step's call among the calls removed locally.
    ''' </summary>
    Public Overrides Sub RemoveLocally(lstdelete As List(Of CurrentMessage))
      For Each cm As CurrentMessage In lstdelete
        If cm IsNot Nothing AndAlso cm.ToBeDeleted AndAlso _cmList.Contains(cm) Then
          ObserveClose(cm)
        End If
      Next cm
      MyBase.RemoveLocally(lstdelete)
    End Sub

    ''' <summary>
    ''' This type of message handler does not reverse any
    '''   written alerts. Therefore this function always returns an
    '''   Empty list.
    ''' </summary>
    ''' <param name="cm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function FindMessagesTobeReversed(cm As CurrentMessage) As List(Of CurrentMessage)
      Return New List(Of CurrentMessage)
    End Function

    ''' <summary> Closes the live step of the run owning a call which has just closed. </summary>
    Private Sub ObserveClose(cm As CurrentMessage)
      ' The pk is recorded even when the call belongs to no run, so it is never looked up again.
      If Not _observed.Add(CLng(cm.PrimaryKey)) Then Exit Sub   ' already caught this one close
      Dim st = FindRunByCall(cm)
      If st Is Nothing Then Exit Sub
      Dim [step] As WalkthroughStep = st.Steps(st.Index)
      Dim runStep As WalkthroughRunStep = st.LiveRunStep

      ' loads the message data, which holds the cancel source
      cm.UpdateMessageData()
      Dim src As CancelSources = CancelSources.None    'Not yet known.
      If cm.MessageData_Parent IsNot Nothing Then
        src = cm.MessageData_Parent.CancelSource
        runStep.MessageData_ID = CLng(cm.MessageData_Parent.PrimaryKey)
      End If
      runStep.ClosedAt = Now()
      runStep.CancelSource = src

      Dim outcome As WalkthroughStepOutcome = WalkthroughStepOutcome.Closed    'start positive
      Dim verified As Boolean = False
      Dim user As UserAvailable = Nothing
      ' Outcome precedence is: miss, then handset scan, then client skip, then machine-group
      ' match.
      If st.ForcedMiss OrElse src = CancelSources.RobotCloseAbandoned Then   'timed out or the attendant signed out
        outcome = WalkthroughStepOutcome.Missed
      ElseIf cm.Cancelling_Mam IsNot Nothing Then
        Dim mam As MobileAppMessage = cm.Cancelling_Mam
        runStep.ClosedTagId = mam.NFCMachineId
        runStep.ClosingComment = mam.ClosingComment
        ' A blank or missing tag on either side never verifies. The comparison trims and ignores
        ' case.
        verified = TagsMatch(mam.NFCMachineId, [step].TagId)
        user = ResolveHandsetUser(mam)
      Else
        If src = CancelSources.Client Then
          outcome = WalkthroughStepOutcome.Skipped  ' closed from the client without a scan
          verified = False
          runStep.ClosingComment = GetClientCloseReason(cm)   'the reason given when skipped
        Else
          verified = LocationMatches(cm, [step])
          If cm.NotifyMachineGroup_Parent IsNot Nothing Then
            runStep.ClosedTagId = cm.NotifyMachineGroup_Parent.NFCTagId
          End If
        End If
        user = cm.UserAvailable_Parent
      End If
      runStep.StepOutcome = outcome
      runStep.LocationVerified = verified
      If user IsNot Nothing Then runStep.NMUser_Parent = user.NMUser_Parent
      WalkthroughRunStep.DB.SaveObject(runStep)
      LogStepClose(st, runStep, cm, src, outcome, verified)

      st.LiveCm = Nothing
      st.LiveRunStep = Nothing

      If outcome = WalkthroughStepOutcome.Missed Then
        Dim why As String = st.ForcedReason
        ' The reason is empty when the RobotCloseAbandoned source came without ForceMiss being
        ' called here.
        If why = "" Then why = "Step " & (st.Index + 1).ToString() & " timed out"
        AbandonRun(st, st.Index, why, False)
        Exit Sub
      End If

      ' Only the closer of step 1 becomes the owner, and that is the call's user when step 1 was
      ' skipped from the client.
      If st.Index = 0 Then
        st.OwnerUa = user
        ' Ownership is confirmed only when step 1 was closed from a handset at the matching tag.
        st.OwnerConfirmed = verified AndAlso cm.Cancelling_Mam IsNot Nothing
        If st.OwnerUa Is Nothing Then
          AbandonRun(st, st.Index, "Step 1 closed but the attendant who closed it could not be identified", False)
          Exit Sub
        End If
        st.Run.NMUser_Parent = st.OwnerUa.NMUser_Parent
        st.Run.OwnerConfirmed = st.OwnerConfirmed
      End If
      ' Skipped steps advance the run but are not counted. For example, 5 steps with 1 skip give
      ' StepsClosed = 4.
      If outcome = WalkthroughStepOutcome.Closed Then st.Run.StepsClosed += 1S
      WalkthroughRun.DB.SaveObject(st.Run)

      If st.Index + 1 >= st.Steps.Count Then
        CompleteRun(st)
      Else
        ' The next step is raised on the next cycle by AdvanceWaitingRuns, not from inside
        ' delete handling.
        st.NeedsNextStep = True
      End If
    End Sub

    ''' <summary> Logs the outcome of a close of a step of a run. </summary>
    ''' <param name="rs"></param>
    ''' <param name="runStep"></param>
    ''' <param name="cm"></param>
    ''' <param name="src"></param>
    ''' <param name="outcome"></param>
    ''' <param name="verified"></param>
    Private Sub LogStepClose(rs As RunState, runStep As WalkthroughRunStep, cm As CurrentMessage, src As CancelSources, outcome As WalkthroughStepOutcome, verified As Boolean)
      Try

        ' StepOrder is zero-based, so 1 is added for display.
        Dim stepName As String = "step " & (runStep.StepOrder + 1).ToString() & " (" & runStep.StepName & ")"
        Dim detail As String = "Walkthrough: " & rs.Definition.WalkName & vbCrLf _
              & "Run: " & rs.Run.RunName & " (id " & rs.Run.PrimaryKey.ToString() & ")" & vbCrLf _
              & "Location: " & runStep.LocationName & vbCrLf _
              & "Tag expected: " & runStep.NFCTagId & vbCrLf _
              & "Tag presented: " & runStep.ClosedTagId & vbCrLf _
              & "Cancel source: " & src.ToString() & vbCrLf _
              & "Location verified: " & verified.ToString()

        If outcome = WalkthroughStepOutcome.Missed Then
          cm.LogCall(AppLogLevel.High, "Walkthrough",
                 $"[{cm.CallId}] Walkthrough '{rs.Definition.WalkName}' - {stepName} was NOT completed; the run is abandoned.",
                 {"Walkthrough", "Call", "Closed"}, detail)
        ElseIf outcome = WalkthroughStepOutcome.Skipped Then
          Dim reason As String = runStep.ClosingComment
          If reason Is Nothing OrElse reason.Trim() = "" Then _
                  reason = "NO REASON WAS GIVEN - set 'Ask for Definition on Close' on this notification so the client asks for one"
          cm.LogCall(AppLogLevel.High, "Walkthrough",
                 $"[{cm.CallId}] Walkthrough '{rs.Definition.WalkName}' - {stepName} was SKIPPED from the client, not scanned at the location. Reason: {reason}",
                       {"Walkthrough", "Call", "Closed", "CancelSource"}, detail)
        ElseIf Not verified Then
          cm.LogCall(AppLogLevel.High, "Walkthrough",
                 $"[{cm.CallId}] Walkthrough '{rs.Definition.WalkName}' - {stepName} was closed but NOT at its own location: " _
                 & $"expected tag '{runStep.NFCTagId}', got '{runStep.ClosedTagId}'.",
                 {"Walkthrough", "Call", "Closed", "CancelSource"}, detail)
        Else
          ' Only steps that were closed and verified reach this branch.
          cm.LogCall(AppLogLevel.Low, "Walkthrough",
                $"[{cm.CallId}] Walkthrough '{rs.Definition.WalkName}' - {stepName} closed at its location after {CurrentMessage.FormatCallDuration(Now - runStep.RaisedAt)}.",
                    {"Walkthrough", "Call", "Closed"}, detail)
        End If

      Catch

        ' A logging failure must never stop the walkthrough from proceeding

      End Try
    End Sub

    ''' <summary> Returns the reason given with a cancel from the client. </summary>
    ''' <param name="cm"></param>
    ''' <returns></returns>
    Private Function GetClientCloseReason(cm As CurrentMessage) As String
      Try
        If cm.CMRemove_parent Is Nothing Then Return ""
        ' DefinitionResult is preferred and Definition is the fallback. Any exception gives an
        ' empty reason.
        Dim reason As String = cm.CMRemove_parent.DefinitionResult
        If reason Is Nothing Then reason = ""
        reason = reason.Trim()
        If reason = "" Then
          Dim definition As String = cm.CMRemove_parent.Definition
          If definition IsNot Nothing Then reason = definition.Trim()
        End If
        Return reason
      Catch ex As Exception
        Return ""
      End Try
    End Function

    Private Function FindRunByCall(cm As CurrentMessage) As RunState
      For Each st As RunState In _runs.Values
        ' The call is matched by reference, not by key.
        If st.LiveCm Is cm Then Return st
      Next st
      Return Nothing
    End Function

    Private Function TagsMatch(scanned As String, expected As String) As Boolean
      If scanned Is Nothing OrElse expected Is Nothing Then Return False
      If scanned = "" OrElse expected = "" Then Return False
      Return String.Equals(scanned.Trim(), expected.Trim(), StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    '''   True when the call was closed at the machine group of the step.
    ''' </summary>
    ''' <param name="cm"></param>
    ''' <param name="st"></param>
    ''' <returns></returns>
    Private Function LocationMatches(cm As CurrentMessage, st As WalkthroughStep) As Boolean
      ' The step and the call must both have a machine group, or the step is not verified.
      If st.NotifyMachineGroup_Parent Is Nothing Then Return False
      If cm.NotifyMachineGroup_Parent Is Nothing Then Return False
      Return cm.NotifyMachineGroup_Parent.PrimaryKey = st.NotifyMachineGroup_Parent.PrimaryKey
    End Function

    ''' <summary> Identifies the user of the handset which was used to close a call. </summary>
    ''' <param name="mam"></param>
    ''' <returns></returns>
    Private Function ResolveHandsetUser(mam As MobileAppMessage) As UserAvailable
      Try
        If _MessageHandler IsNot Nothing AndAlso _MessageHandler._parent IsNot Nothing Then
          Dim ua = _MessageHandler._parent.UsersHandler.GetUserByDevicePk(DeviceTypes.Handset, mam.ServiceDevice_ID)
          If ua IsNot Nothing Then Return ua
        End If
      Catch ex As Exception
        DF.DebugWrite("Walkthrough: could not resolve handset user - " & ex.Message)
      End Try
      Return Nothing
    End Function

    ''' <summary> Completes a run and persists it. </summary>
    Private Sub CompleteRun(rs As RunState)
      rs.Run.RunStatus = WalkthroughRunStatus.Completed
      rs.Run.FinishedAt = Now()
      WalkthroughRun.DB.SaveObject(rs.Run)
      ' Removing the run lets the definition start again.
      _runs.Remove(CInt(rs.Definition.PrimaryKey))
      DF.DebugWrite("Walkthrough '" & rs.Definition.WalkName & "' completed all " & rs.Steps.Count.ToString() & " steps")
    End Sub

    ' RunState: ServiceBase.ScheduleAndEscalation.vb.

  End Class
#End Region 'Class WalkthroughHandler


End Class
