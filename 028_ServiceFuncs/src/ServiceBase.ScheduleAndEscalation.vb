' Holds several helpers nested in ServiceBase: walkthrough abandonment, a once-a-second poller
' that turns due scheduled events into current messages, saving of cancellation data, sending of
' queued custom messages, a cache that attaches escalation groups to messages, and a per-machine
' store of live messages. ScheduleHandler keeps two event lists, recurring events reloaded by
' Refresh and incomplete one-off events reloaded at most every 30 seconds. It spawns a message for
' each event that is due and marks one-off events completed when their message is removed.
' EscalationGroupControl must be filled by InitRefresh before SetEscalationGroupChildren can
' answer from memory; on a cache miss it falls back to the database and caches what it finds.
Imports NMLogic
Imports NMLogic.LogicServiceFuncs
Imports DAL.Interfaces
Imports TComm

Imports System.Threading
Imports NMApp
Imports NMApp.service
Imports NMApp.Misc
Imports NMApp.MobileApp
Imports GPI
Imports GPI.DF
Imports NMLogic.DataBaseSaver
Imports PelroLia.FileClient
Imports SQLLib.Serv
Imports UpgradeLogic
Imports UpgraderApp.Registration
Imports DAL.OBJ
Imports DebugTools
Partial Public Class ServiceBase
  Inherits CR.ThreadClasses.SafeNewThread
  Implements NMLogic.LogicServiceFuncs.IServiceFunctions, SQLLib.Serv.Init.IWinServFunctions, IRegGrandparent, IGrandParent

  Partial Public Class WalkthroughHandler
    Inherits MessageHandler.CurrentMessageHolderBase

    Private Sub AbandonRun(rs As RunState, failedIdx As Integer, reason As String, Optional markCurrentMissed As Boolean = True)
      ' Called when the user fails to advance — remaining steps are recorded
      ' as NotReached and the Run as Manually Abandoned.
      '
      ' If markCurrentMissed is True (normal case for TimeOut), the currently
      ' open RunStep is marked Missed here. If False (leaving walkthrough
      ' message — LeftWalk case), the current RunStep is left for the
      ' reversal handler to capture the actual NFC tag read time.
      If markCurrentMissed AndAlso rs.LiveRunStep IsNot Nothing Then
        rs.LiveRunStep.StepOutcome = WalkthroughStepOutcome.Missed
        rs.LiveRunStep.ClosedAt = Now
        DAL.OBJ.WalkthroughRunStep.DB.SaveObject(rs.LiveRunStep)
        rs.LiveRunStep = Nothing
      End If

      ' Writes a NotReached row for every step after the failed one, keeping the step's index as
      ' StepOrder. For example, with 4 steps and failedIdx = 1, rows are saved for indexes 2 and
      ' 3. If failedIdx is the last index, the loop does nothing.
      For i As Integer = failedIdx + 1 To rs.Steps.Count - 1
        Dim s = rs.Steps(i)
        Dim rstep As New DAL.OBJ.WalkthroughRunStep()
        rstep.WalkthroughRun_Parent = rs.Run
        rstep.WalkthroughStep_Parent = s
        rstep.StepOrder = CShort(i)
        rstep.StepName = s.DisplayName
        rstep.LocationName = s.LocationName
        rstep.NFCTagId = s.TagId
        rstep.StepOutcome = WalkthroughStepOutcome.NotReached
        DAL.OBJ.WalkthroughRunStep.DB.SaveObject(rstep)
      Next

      ' The run is closed only after all step rows are saved, so the stored run never shows as
      ' abandoned while its step rows are still missing.
      rs.Run.RunStatus = WalkthroughRunStatus.ManuallyAbandoned
      rs.Run.FinishedAt = Now
      rs.Run.AbandonReason = reason
      DAL.OBJ.WalkthroughRun.DB.SaveObject(rs.Run)

      ' Dropping the live message and removing the run from _runs (keyed by the walkthrough
      ' definition's primary key) stops any further handling of this run. A LiveRunStep left open
      ' when markCurrentMissed is False is not touched.
      rs.LiveCm = Nothing
      _runs.Remove(CInt(rs.Definition.PrimaryKey))
      DF.DebugWrite("Walkthrough '" & rs.Definition.WalkName & "' abandoned: " & reason)
    End Sub

    ''' <summary>
    ''' An in-flight walkthrough. LiveCm is null when the user is between
    ''' steps. LiveRunStep is null until the current step has been matched
    ''' (i.e. the user scanned a tag whose location name equals this step's
    ''' location name).
    ''' </summary>
    Private Class RunState
      Public Definition As DAL.OBJ.Walkthrough
      Public Steps As List(Of DAL.OBJ.WalkthroughStep)
      Public Run As DAL.OBJ.WalkthroughRun
      ''' <summary>
      ''' Starts at -1, which is not a valid index into Steps.
      ''' </summary>
      Public Index As Integer = -1
      Public LiveCm As DAL.OBJ.CurrentMessage
      Public LiveRunStep As DAL.OBJ.WalkthroughRunStep
      Public RaisedAt As Date = GPI.Dates.Standard.EMPTYDATE
      Public OwnerUa As DAL.OBJ.UserAvailable
      Public OwnerConfirmed As Boolean
      Public ForcedMiss As Boolean
      Public ForcedReason As String = ""
      Public NeedsNextStep As Boolean
    End Class

  End Class

  ''' <summary>
  ''' Turns scheduled events into CurrentMessage spawns. Recurring (non-calendar) events are loaded
  ''' by Refresh, and one-off events still incomplete are reloaded on a 30-second throttle. Init
  ''' must run before RunOnMainThread, because the recurring list is enumerated without a null
  ''' check.
  ''' </summary>
  Public Class ScheduleHandler
    Inherits MessageHandler.CurrentMessageHolderBase

    Public Interface ITimeDateGetter
      Function GetDateTime() As Date
    End Interface

    Private _SchEventList As List(Of DAL.OBJ.ScheduledEvent)
    Private _OneOffEvList As List(Of DAL.OBJ.ScheduledEvent)
    ''' <summary>
    ''' Created by Inst through the private constructor with no MessageHandler. On that instance,
    ''' due events are only logged: nothing is spawned and no list change is raised.
    ''' </summary>
    Private Shared _inst As ScheduleHandler
    Private _TimeDateGetter As ITimeDateGetter
    Private _lastincompletrefresh As Date = GPI.Dates.Standard.EMPTYDATE
    Private _th As System.Threading.Thread
    Private _shutdown As Boolean = False

    Public Property TimeDateGetter As ITimeDateGetter
      Get
        Return _TimeDateGetter
      End Get
      Set(value As ITimeDateGetter)
        _TimeDateGetter = value
      End Set
    End Property

    Public Shared ReadOnly Property Inst As ScheduleHandler
      Get
        If _inst Is Nothing Then
          _inst = New ScheduleHandler()
        End If
        Return _inst
      End Get
    End Property

    Friend Sub New(MessageHandler As MessageHandler)
      MyBase.New(MessageHandler)
    End Sub

    Private Sub New()
      MyBase.New(Nothing)
    End Sub

    Friend Overrides Sub Refresh()
      _SchEventList = DAL.OBJ.ScheduledEvent.DB.GetNonCalendarEvents()
      Updatelistsaver(_SchEventList)
    End Sub

    Public Overrides Sub Init()
      CreatOneoffevents()
      Refresh()
    End Sub

    ''' <summary>
    ''' Gives every event in the list the shared ServiceSaver instance as its ScheduledEventSaver.
    ''' It runs after each reload, because the newly loaded objects start without it.
    ''' </summary>
    Private Sub Updatelistsaver(lst As List(Of DAL.OBJ.ScheduledEvent))
      For Each sev In lst
        sev.ScheduledEventSaver = NMLogic.DataBaseSaver.ServiceSaver.Inst
      Next
    End Sub

    ''' <summary>
    ''' Tests every event against ServiceBase.SB.Getdate(), not against the time passed to
    ''' RunOnMainThread. Each due event spawns one message. RaiseListChanged fires once after the
    ''' loop, and only if something triggered and a handler exists.
    ''' </summary>
    Private Sub LocalCreateEvents(lst As List(Of DAL.OBJ.ScheduledEvent))
      Dim dtnow As Date = ServiceBase.SB.Getdate()
      Dim bTriggered As Boolean
      For Each sev In lst
        If sev.IsEventTime(dtnow) Then
          DF.DebugWrite(" scheduled event triggered " & sev.DebugValue(dtnow))
          bTriggered = True
          If _MessageHandler IsNot Nothing Then
            AddEventSpawn(sev)
          End If
        End If
      Next
      If bTriggered AndAlso _MessageHandler IsNot Nothing Then
        _MessageHandler.RaiseListChanged()
      End If
    End Sub

    Private Sub CreatOneoffevents()
      ' Reloads only when more than 30 seconds have passed since the last reload. For example, if
      ' the last load was at 10:00:00, a call at 10:00:20 keeps the old list, and a call at
      ' 10:00:31 reloads it. Because the comparison is strict, exactly 30 seconds does not reload.
      If _lastincompletrefresh + New TimeSpan(0, 0, 30) < Now Then
        _OneOffEvList = DAL.OBJ.ScheduledEvent.DB.GetIncompleteOneOffevents()
        Updatelistsaver(_OneOffEvList)
        _lastincompletrefresh = Now
      End If
    End Sub

    ''' <summary>
    ''' The dtnow argument is not used. Recurring events are checked first, then the one-off list is
    ''' refreshed if it is due and checked as well.
    ''' </summary>
    Public Overrides Sub RunOnMainThread(dtnow As Date)
      LocalCreateEvents(_SchEventList)
      CreatOneoffevents()
      If _OneOffEvList IsNot Nothing Then
        LocalCreateEvents(_OneOffEvList)
      End If
    End Sub

    ''' <summary>
    ''' Dereferences _MessageHandler and its parent's decoder, so it must not be called on an
    ''' instance without a handler; LocalCreateEvents guards this. The event's zone string is used
    ''' as the machine id only when SetMsgmachineId returns False and the zone is non-empty. The ZP
    ''' object is then looked up from whichever id string results.
    ''' </summary>
    Public Sub AddEventSpawn(sev As DAL.OBJ.ScheduledEvent)
      Dim cm As New DAL.OBJ.CurrentMessage(NMApp.OutMessageType.ScheduledEvent)
      cm.ScheduledEvent_Parent = sev
      cm.NotifyEvent_Parent = sev.NotifyEvent_Parent
      If Not sev.SetMsgmachineId(cm) AndAlso sev.Zone <> "" Then
        cm.Machine_IDString = sev.Zone
      End If
      cm.ZPObject = _MessageHandler._parent._MessageDecoder.ZpObjectGetter.GetZPObject(cm.Machine_IDString)
      cm.Time_Received = Now
      AddMessageSpawn(cm)
    End Sub

    Public Sub Start()
      _shutdown = False
      ' Runs WorkerThread on a new thread. Calling Start again while a thread is running starts a
      ' second loop and overwrites _th.
      _th = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf WorkerThread))
      _th.Start()
    End Sub

    Public Sub WorkerThread()
      While Not _shutdown
        RunOnMainThread(Now)
        System.Threading.Thread.Sleep(1000)
      End While
    End Sub

    ''' <summary>
    ''' Only sets the flag. The loop exits after its current pass and sleep, and nothing waits for
    ''' the thread to end.
    ''' </summary>
    Public Sub StopMe()
      _shutdown = True
    End Sub

    ''' <summary>
    ''' Resets and saves the recurring events only; the one-off list is left as it is.
    ''' </summary>
    Public Sub ResetToInitialDates(dtnow As Date)
      For Each sev In _SchEventList
        sev.ResetAndSave(dtnow)
      Next
    End Sub

    Friend Sub RemoveMarkedMessages()

    End Sub

    ''' <summary>
    ''' A message is taken out of _cmList only when it is flagged ToBeDeleted. Its one-off event is
    ''' marked completed whether or not that removal happened, and only the IsCompleted column is
    ''' saved.
    ''' </summary>
    Public Overrides Sub RemoveLocally(lstdelete As List(Of DAL.OBJ.CurrentMessage))
      For Each cm In lstdelete
        If _cmList.Contains(cm) AndAlso cm.ToBeDeleted Then
          _cmList.Remove(cm)
        End If
        Dim sev As DAL.OBJ.ScheduledEvent = cm.ScheduledEvent_Parent
        If sev IsNot Nothing AndAlso sev.Cycle = NMApp.service.EventCycle.OneOff Then
          sev.IsCompleted = True
          DAL.OBJ.ScheduledEvent.DB.SaveObjectOneProperty(sev, DAL.OBJ.ScheduledEvent.Prop.IsCompleted)
        End If
      Next
    End Sub

    ''' <summary>
    ''' Selects unacknowledged messages in the same zone whose reverse identifier equals the
    ''' incoming message's notify identifier. As a side effect, each one gets the incoming message
    ''' as ReverseCm and is flagged for deletion with source Reversed before being returned.
    ''' </summary>
    Public Overrides Function FindMessagesTobeReversed(cm As DAL.OBJ.CurrentMessage) As List(Of DAL.OBJ.CurrentMessage)
      Dim lst As New List(Of DAL.OBJ.CurrentMessage)
      For Each cmcheck In _cmList
        If cmcheck.NEReverseIdentifier = cm.NotifyIdentifier AndAlso cmcheck.ZoneId = cm.ZoneId AndAlso Not cmcheck.IsAcknowledged Then
          cmcheck.ReverseCm = cm
          cmcheck.SetToBedeleted(NMApp.Misc.CancelSources.Reversed)
          lst.Add(cmcheck)
        End If
      Next
      Return lst
    End Function

    Public Interface MessageAdder

      Sub AddEvent(sev As DAL.OBJ.ScheduledEvent)
    End Interface
  End Class

  ''' <summary> The cancel message the service loads; its group factory and ShouldCreateCancel are in Overides.CMCancelLogic. </summary>
  Public Class CMCancelLogic
    Inherits ServiceFuncs.Overides.CMCancelLogic

    Private _lstpk As List(Of Integer)

    ''' <summary>
    ''' Checks the group's loaded machine list first, then asks the database. If there is no group,
    ''' or its machine list is Nothing, it returns False without querying the database.
    ''' </summary>
    Public Function ContainsMachine(machineid As Integer) As Boolean
      If MyBase.NotifyMachineGroup_Parent IsNot Nothing AndAlso MyBase.NotifyMachineGroup_Parent.NMGMachine_List IsNot Nothing Then
        For Each nmgm In MyBase.NotifyMachineGroup_Parent.NMGMachine_List
          If nmgm.MachineId = machineid Then
            Return True
          End If
        Next
        If DAL.OBJ.NMGMachine.DB.ZFromgroupandId(MyBase.NotifyMachineGroup_Parent, machineid) IsNot Nothing Then
          Return True
        End If
      End If
      Return False
    End Function

    Public Function EventIsCorrectPlayerAlertType(ne As DAL.OBJ.NotifyEvent) As Boolean
      If ne Is Nothing Then
        Return False
      ElseIf MyBase.NotifyMachineGroup_Parent IsNot Nothing Then
        Return MyBase.NotifyMachineGroup_Parent.IscorrectPlayerAlertType(ne)
      Else
        Return False
      End If
    End Function

    ''' <summary>
    ''' The CancellationDataSaved flag makes this save at most once per message: a second call
    ''' returns False and writes nothing. The flag is set before the record is built.
    ''' </summary>
    Public Function CreateCancelDataSave(cm As DAL.OBJ.CurrentMessage) As Boolean
      If Not cm.CancellationDataSaved Then
        cm.CancellationDataSaved = True
      Else
        Return False
      End If
      Dim cmcd As New DAL.OBJ.CMCancelData()
      cmcd.MachineId = cm.Machine_ID
      cmcd.CancelDate = Now
      Dim mam As DAL.OBJ.MobileAppMessage = cm.Cancelling_Mam
      Dim esc As DAL.OBJ.Escalation
      If mam IsNot Nothing Then
        With mam
          cmcd.DefinitionResult = .ClosingComment
          cmcd.ContactTypeChoice = .ContactTypeChoice
          cmcd.Escalation_ID = .Escalation_ID
          If .NMUser_Parent IsNot Nothing Then
            cmcd.NMUser_ID = CInt(.NMUser_Parent.PrimaryKey)
          Else
            ' If the mobile message carries no user, the message's current user is recorded
            ' instead.
            cmcd.NMUser_ID = cm.NMCurrentUserPK
          End If
          cmcd.CancellingUser_ID = cm.NMCurrentUserPK
          cmcd.NFCMachineId = .NFCMachineId
        End With
      Else
        cmcd.NMUser_ID = cm.NMCurrentUserPK
        cmcd.CancellingUser_ID = cm.NMCurrentUserPK
        cmcd.ContactTypeChoice = NMApp.MobileApp.ContactTypeChoices.NotApplicable
      End If
      ' A last non-cancel escalation found on the message overrides any Escalation_ID copied from
      ' the mobile message.
      esc = cm.EH.LastNonCancelEscalation
      If esc IsNot Nothing Then
        cmcd.Escalation_ID = CInt(esc.PrimaryKey)
      End If
      cmcd.CMCancel_ID = CInt(Me.PrimaryKey)
      ' The machine-group id is recorded only when the message was removed by notify machine
      ' group.
      If cm.RemoveByType = DAL.OBJ.CurrentMessage.RemoveByTypes.NotifyMachineGroup Then
        cmcd.NotifyMachineGroup_ID = MyBase.NotifyMachineGroupPK
      End If
      cmcd.MemberId = cm.Memberid
      cmcd.MemberName = cm.MemberName
      cmcd.NotifyEvent_ID = cm.NotifyEventPK
      cmcd.SaveMe()
      Return True
    End Function

  End Class

  Private Class QueHandler
  End Class

  Public Class CustomMessageHandler

    Private _parent As ServiceBase

    Friend Sub New(Parent As ServiceBase)
      _parent = Parent
    End Sub

    ''' <summary>
    ''' Each unfinished custom message is either paged to its user, if that user is still logged on,
    ''' or paged through its connection with no user. It is then deleted whether paging succeeded,
    ''' was skipped or threw. If loading the list fails, the whole pass is skipped and logged.
    ''' </summary>
    Public Sub SendCustomMessages()
      Dim lst As List(Of DAL.OBJ.CustomMessage)
      Try
        lst = DAL.OBJ.CustomMessage.DB.GetUnfinishedMessages()
        For Each csm In lst
          Try
            If csm.NMUser_Parent IsNot Nothing Then
              Dim ua As DAL.OBJ.UserAvailable = _parent._Userhandler.SimpleGetUser(csm.NMUser_Parent)
              If ua IsNot Nothing Then
                _parent.NotifyConnectionFinder.BuildandPage(csm, ua)
              Else
                DF.DebugWrite("User no longer logged on for custom message " & csm.NMUser_Parent.NMUserName)
              End If
            ElseIf csm.NMConnection_Parent IsNot Nothing Then
              _parent.NotifyConnectionFinder.BuildandPage(csm, Nothing)
            Else
              DF.DebugWrite("No connection Parent " & csm.MessageInfo)
            End If
          Catch ex As Exception
            DF.WriteEX("", ex)
          End Try
          DeleteSend(csm)
        Next
      Catch ex As Exception
        DF.WriteEX("", ex)
      End Try
    End Sub

    ''' <summary>
    ''' A failed delete is logged and swallowed, so the remaining messages are still processed.
    ''' </summary>
    Private Sub DeleteSend(csm As DAL.OBJ.CustomMessage)
      Try
        DAL.OBJ.CustomMessage.DB.Delete(csm)
      Catch ex As Exception
        DF.DebugWrite("fail on delete message" & csm.MessageInfo)
      End Try
    End Sub
  End Class

  ''' <summary>
  ''' A lazily created singleton holding two caches: dicteg maps an escalation group key to its
  ''' group, and dictne maps a notify event key to the group used for that event.
  ''' </summary>
  Public Class EscalationGroupControl
    Private Shared _inst As EscalationGroupControl
    Private dicteg As New Dictionary(Of Integer, DAL.OBJ.EscalationGroup)
    Private dictne As New Dictionary(Of Integer, DAL.OBJ.EscalationGroup)

    Public Shared ReadOnly Property Inst As EscalationGroupControl
      Get
        If _inst Is Nothing Then
          _inst = New EscalationGroupControl()
        End If
        Return _inst
      End Get
    End Property

    Private Sub New()
    End Sub

    Public Sub BuildcheckEscalation(eg As DAL.OBJ.EscalationGroup, Optional ne As DAL.OBJ.NotifyEvent = Nothing)

      eg.BuildAutoEscalations(ne)
      eg.SetEscalationPeriods()
    End Sub

    ''' <summary>
    ''' Rebuilds both caches from scratch. Groups are loaded with their children first. Each notify
    ''' event then either runs its known group's BuildAutoEscalations, or gets a synthetic "Unknown
    ''' Escalation" group. Finally, every loaded group is built once more with no event.
    ''' </summary>
    Public Sub InitRefresh()
      dictne.Clear()
      dicteg.Clear()
      Dim lsteg As List(Of DAL.OBJ.EscalationGroup) = DAL.OBJ.EscalationGroup.DB.GetAllandChildren()
      Dim lstne As List(Of DAL.OBJ.NotifyEvent)
      Dim tempPk As Integer
      For Each eg In lsteg
        If Not dicteg.ContainsKey(CInt(eg.PrimaryKey)) Then
          dicteg.Add(CInt(eg.PrimaryKey), eg)
        End If
      Next
      lstne = DAL.OBJ.NotifyEvent.DB.GetNotifysandEscalationGroups()
      ' Synthetic groups take sequential keys from 99999. For example, the first event without a
      ' group gets 99999 and the next gets 100000.
      tempPk = 99999
      For Each ne In lstne
        Dim egParent As DAL.OBJ.EscalationGroup = ne.EscalationGroup_Parent
        If egParent IsNot Nothing Then
          ' If the event's group was not among the loaded groups, dictne still maps the event to
          ' the event's own group object, which is not built here.
          If dicteg.ContainsKey(CInt(egParent.PrimaryKey)) Then
            egParent = dicteg(CInt(egParent.PrimaryKey))
            egParent.BuildAutoEscalations(ne)
          End If
        Else
          egParent = New DAL.OBJ.EscalationGroup()
          ne.EscalationGroup_Parent = egParent
          ' The mapping is stored here, so the ContainsKey check below skips a second add for this
          ' event.
          dictne(CInt(ne.PrimaryKey)) = egParent
          egParent.PrimaryKey = tempPk
          tempPk += 1
          egParent.GroupName = "Unknown Escalation"
          egParent.BuildAutoEscalations(ne)
          egParent.SetEscalationPeriods()
          If Not dicteg.ContainsKey(CInt(egParent.PrimaryKey)) Then
            dicteg.Add(CInt(egParent.PrimaryKey), egParent)
          End If
        End If
        If Not dictne.ContainsKey(CInt(ne.PrimaryKey)) Then
          dictne.Add(CInt(ne.PrimaryKey), egParent)
        End If
      Next
      For Each eg In lsteg
        BuildcheckEscalation(eg, Nothing)
      Next
    End Sub

    ''' <summary>
    ''' Prefers the product's escalation group, taken from the cache or else from the database,
    ''' where it is built and cached. Otherwise it falls back to the notify event's group, again
    ''' from the cache or else from the database. If neither is found, EscalationGroup_Parent is
    ''' left unchanged.
    ''' </summary>
    Public Sub SetEscalationGroupChildren(cm As DAL.OBJ.CurrentMessage)
      Dim bFound As Boolean
      Dim productEgId As Integer = cm.EH.ProductEscGroupID
      If productEgId <> 0 Then
        If dicteg.ContainsKey(productEgId) Then
          cm.EscalationGroup_Parent = dicteg(productEgId)
          bFound = True
        Else
          DF.DebugWrite("Escalation Group not found by Product Escalation Group ID")
          Dim eg As DAL.OBJ.EscalationGroup = DAL.OBJ.EscalationGroup.DB.GetEscalationGroupandChildren(productEgId)
          If eg IsNot Nothing Then
            DF.DebugWrite("Escalation Group  found in database by Product Escalation Group ID and added to dictionary")
            BuildcheckEscalation(eg, Nothing)
            cm.EscalationGroup_Parent = eg
            dicteg.Add(CInt(eg.PrimaryKey), eg)
            bFound = True
          End If
        End If
      End If
      If Not bFound Or cm.EscalationGroup_Parent Is Nothing Then
        Dim egne As DAL.OBJ.EscalationGroup
        Dim nepk As Integer = cm.NotifyEventPK
        If dictne.ContainsKey(nepk) Then
          egne = dictne(nepk)
          cm.EscalationGroup_Parent = egne
          Return
        End If
        DF.DebugWrite("Notify event not found in escalations")
        Dim ne As DAL.OBJ.NotifyEvent = DAL.OBJ.NotifyEvent.DB.GetNotifyandEscalationGroupandList(nepk)
        If ne IsNot Nothing Then
          ' The database result is cached even when its group is Nothing, so later lookups for
          ' this event return Nothing without querying again.
          dictne.Add(nepk, ne.EscalationGroup_Parent)
          egne = ne.EscalationGroup_Parent
          If egne IsNot Nothing Then
            cm.EscalationGroup_Parent = egne
            DF.DebugWrite("Found Notify Event " & ne.NotName & " added to dictionary")
            If Not dicteg.ContainsKey(CInt(egne.PrimaryKey)) Then
              BuildcheckEscalation(egne, ne)
              dicteg.Add(CInt(egne.PrimaryKey), egne)
              DF.DebugWrite("escalation group added to dictionary")
            End If
          End If
        End If
      End If
    End Sub
  End Class

  Partial Friend Class MachineandMessages
    ''' <summary>
    ''' Live messages at one machine, keyed by NotifyEventPK, so each notify event has at most one
    ''' message here. Add throws on a second message for the same event.
    ''' </summary>
    Friend MachineId As Integer
    Friend Messagedict As New Dictionary(Of Integer, DAL.OBJ.CurrentMessage)
    Private _parent As MessageHandler

    Friend Sub New(machinid As Integer, parent As MessageHandler)
      MachineId = machinid

    End Sub


    ''' <summary>
    ''' Matches by primary key against the removal record's parent message and returns Nothing when
    ''' no message matches.
    ''' </summary>
    Friend Function GetMessageFromCMR(cmr As DAL.OBJ.CMRemove)
      For Each cm In Messagedict.Values
        If cm.PrimaryKey = cmr.CurrentMessage_Parent.PrimaryKey Then
          Return cm
        End If
      Next

      Return Nothing
    End Function
    Friend Function GetRemoveRelatedList(cmremove As DAL.OBJ.CurrentMessage) As List(Of DAL.OBJ.CurrentMessage) ''''''Remove related message

      Dim lst As New List(Of DAL.OBJ.CurrentMessage)
      For Each cm In Messagedict.Values
        ' Unacknowledged matches are linked to the removing message, flagged for deletion with
        ' source NERemove and logged with their call duration. The caller still has to remove them
        ' from the dictionary.
        If cm.ShouldRemoveFromId(cmremove.NotifyIdentifier) AndAlso Not cm.IsAcknowledged Then

          cm.ReverseCm = cmremove
          cm.SetToBedeleted(NMApp.Misc.CancelSources.NERemove)
          cm.LogCall(NMApp.AppLogging.AppLogLevel.Information, "MessageRemover",
                     $"[{cm.CallId}] Call closed by cancel/reverse call message. Reverse identifier: {cmremove.NotifyIdentifier}. Duration: {DAL.OBJ.CurrentMessage.FormatCallDuration(Now - cm.Time_Received)}.",
                     {"Call", "Closed"})
          lst.Add(cm)
        End If
      Next

      Return lst

    End Function
    Friend Sub RemoveFomList(lst As List(Of DAL.OBJ.CurrentMessage))

      For Each cm In lst

        ' Removal is by NotifyEventPK, so it takes out whatever message currently holds that
        ' event's slot.
        Messagedict.Remove(cm.NotifyEventPK)
      Next

    End Sub
    Public Sub Add(cm As DAL.OBJ.CurrentMessage)
      Messagedict.Add(cm.NotifyEventPK, cm)
    End Sub

    Public Function GetAllMessages(lst As List(Of DAL.OBJ.CurrentMessage)) As List(Of DAL.OBJ.CurrentMessage)
      For Each cm In Me.Messagedict.Values
        lst.Add(cm)
      Next
      Return lst
    End Function

    ''' <summary>
    ''' Returns the first message, in dictionary order, for a different event that has an assigned
    ''' user. bFirstatmachine is only ever set to True, and only if cmcheck itself is met before
    ''' that return, so the caller must initialise it.
    ''' </summary>
    Public Function FindMessageDifferentEvent(cmcheck As DAL.OBJ.CurrentMessage, ByRef bFirstatmachine As Boolean) As DAL.OBJ.CurrentMessage
      For Each cm As DAL.OBJ.CurrentMessage In Messagedict.Values

        If cm.PrimaryKey = cmcheck.PrimaryKey Then
          bFirstatmachine = True
        End If
        If cm.NotifyEventPK <> cmcheck.NotifyEventPK AndAlso cm.PrimaryKey <> cmcheck.PrimaryKey AndAlso
        cm.UserAvailable_Parent IsNot Nothing Then

          Return cm

        End If
      Next

      Return Nothing

    End Function

    ''' <summary>
    ''' Returns True with the first message found, but only when cmcheck's event has no entry here;
    ''' if that entry exists, the result is False.
    ''' </summary>
    Public Function HasOnlyOthertype(cmcheck As DAL.OBJ.CurrentMessage, ByRef cmresult As DAL.OBJ.CurrentMessage) As Boolean

      If Not Messagedict.ContainsKey(cmcheck.NotifyEventPK) Then
        For Each cm In Messagedict.Values
          If cm.NotifyEventPK <> cmcheck.NotifyEventPK Then
            cmresult = cm
            Return True
          End If

        Next
      End If

      Return False

    End Function

    Friend Sub AddtoDeleteListRemoveandLocally(lstDelete As List(Of DAL.OBJ.CurrentMessage))
      ' Copies the values first, because removing from a Dictionary while enumerating it throws.
      Dim lst As New List(Of DAL.OBJ.CurrentMessage)
      For Each cm In Messagedict.Values

        lst.Add(cm)

      Next
      For Each cmdel In lst
        If cmdel.ToBeDeleted Then
          Messagedict.Remove(cmdel.NotifyEventPK)
          lstDelete.Add(cmdel)

        End If

      Next
    End Sub

    Friend Function DictContains(cm As DAL.OBJ.CurrentMessage)

      Return Messagedict.ContainsKey(cm.NotifyEventPK)

    End Function

  End Class

End Class
