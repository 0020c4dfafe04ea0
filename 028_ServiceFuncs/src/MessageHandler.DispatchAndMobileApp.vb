' Nested handlers inside MessageHandler take pending work from database queues and apply it to the
' live CurrentMessage objects: manual reassignments and manual escalations from CurMessageUpdate
' rows, time-in-zone alerts built from each user's zone dwell times, and handset replies stored as
' MobileAppMessage rows. Each handler finds the live message by primary key through the parent
' MessageHandler, changes it, and persists single properties. It then marks the queued row
' handled, either by deleting the CurMessageUpdate row or by flagging the MobileAppMessage, so the
' row is not read again. ManualDispatchHandler and TimeinZoneHandler throttle themselves by
' wall-clock time, while MobileAppMsgHandler.HandleallStatusChanges runs its reply handlers in a
' fixed order.
Imports GPI.Dates
Imports NMApp.service
Imports DAL.OBJ
Imports DAL.Interfaces
Imports SQLLib
Imports NMApp.MobileApp
Imports nm = NMLogic.DataBaseSaver
Imports DORMERIX
Imports NMApp
Imports NMLogic.DataBaseSaver

Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread

    Partial Public Class MessageHandler
        Inherits ADebug.FileWriterObject



        Partial Public Class CurMessageUpdateHandler


            ''' <summary>
            ''' For each pending UserAvailableUpdate row, moves a live message from its current user
            ''' to the requested user: it clears the old user and all escalations, removes the
            ''' message from the old user, saves both, then assigns Manual_User and spawns
            ''' escalations again. ListChange is only ever set to True here, so the caller must
            ''' reset it; it stays unchanged when nothing moved.
            ''' </summary>
            Friend Sub HandlemanualuserChanges(ByRef ListChange As Boolean)
                Dim colupdates = CurMessageUpdate.DB.GetUserParent(NMApp.Messaging.CurrentMessageUpdateType.UserAvailableUpdate)
                Dim cmlist As New List(Of CurrentMessage)
                Dim svc As ServiceBase = _parent._parent
                For Each cmu In colupdates
                    ' A row whose message is no longer live skips all changes but is still deleted
                    ' below.
                    Dim cm As CurrentMessage = _parent.FindMessageByPk(cmu.CurrentMessage_ID)
                    If cm IsNot Nothing Then
                        Dim currentuser As UserAvailable = cm.UserAvailable_Parent
                        Dim manualuser As UserAvailable = _parent._parent.UsersHandler.GetUser(cmu.UserAvailable_Parent)
                        If currentuser IsNot Nothing Then
                            If manualuser IsNot Nothing Then
                                ' The old assignment is cleared and saved before Manual_User is
                                ' set, so the save reflects the cleared state rather than the new
                                ' user.
                                cm.ClearUserandAllEscalation(currentuser)
                                cm.UpdateMessageData()
                                ' The value returned by RemoveCm is handed to the saver together
                                ' with the user, message and message data.
                                Dim cmUA = currentuser.RemoveCm(cm)
                                nm.ServiceSaver.Inst.SaveMessageandUserAfterClear(currentuser, cm, cm.MessageData_Parent, cmUA)
                                cm.Manual_User = manualuser
                                cm.SpawnEscalations()
                                ListChange = True
                                ' The list-change notice goes to the user who lost the message.
                                svc.UsersHandler.NotifylistChange(currentuser)
                            Else
                                DF.DebugWrite("Cannot find user for manual user change")
                            End If
                        Else
                            DF.DebugWrite("No user attachd to message for manual user change")
                        End If
                    End If
                    ' The row is deleted whatever the outcome, so a request that failed on a
                    ' missing user or message is not retried.
                    CurMessageUpdate.DB.Delete(cmu)
                Next





            End Sub
        End Class


        ''' <summary>
        ''' Holds the ManualActivate settings per zone and applies manual-escalation requests from
        ''' the update queue.
        ''' </summary>
        Public Class ManualDispatchHandler

            ''' <summary>
            ''' Keyed by ZoneId; when several ManualActivate rows share a zone, only the first one
            ''' read is kept.
            ''' </summary>
            Private _dict As New Dictionary(Of Integer, ManualActivate)
            Private _parent As MessageHandler


            Public Sub New(ByVal mh As MessageHandler)
                _parent = mh

            End Sub

            ''' <summary>
            ''' Only zones not yet in the dictionary are added, so a refresh adds new zones but
            ''' neither replaces nor drops an entry already loaded.
            ''' </summary>
            Private Sub InitRefresh()
                For Each ma In ManualActivate.DB.Getall
                    If Not _dict.ContainsKey(ma.ZoneId) Then
                        _dict.Add(ma.ZoneId, ma)
                    End If

                Next
            End Sub

            ''' <summary>
            ''' Time of the last queue poll, compared with Now to throttle RunOnMainThread.
            ''' </summary>
            Private _lastRequest As Date = EMPTYDATE

            Public Sub Init()
                InitRefresh()
            End Sub
            ''' <summary>
            ''' dtnow is not used; throttling uses the wall clock and runs only when more than 2
            ''' seconds have passed, e.g. last poll 10:00:00, a call at exactly 10:00:02 is skipped
            ''' and one at 10:00:02.1 runs.
            ''' </summary>
            Public Sub RunOnMainThread(dtnow As Date)
                If _lastRequest.AddSeconds(2) < Now Then

                    _lastRequest = Now


                    ' For each ManualEscalation row: with a resolvable user, the message gets that
                    ' Manual_User and the ManualReassign delay; with no user parent, only the
                    ' delay is set; with a user parent that cannot be found, nothing changes. The
                    ' row is deleted in all cases.
                    Dim cms = CurMessageUpdate.DB.GetWithUserParents(Messaging.CurrentMessageUpdateType.ManualEscalation)
                    For Each cm In cms
                        Dim msg = _parent.FindMessageByPk(cm.CurrentMessage_ID)
                        If msg IsNot Nothing Then
                            If cm.UserAvailable_Parent IsNot Nothing Then
                                Dim ua = _parent._parent.UsersHandler.GetUser(cm.UserAvailable_Parent)
                                If ua IsNot Nothing Then
                                    msg.Manual_User = ua
                                    msg.EscalationDelayed = EscalationDelay.ManualReassign
                                    ' Only EscalationDelayed is written to the database here;
                                    ' Manual_User is changed in memory.
                                    CurrentMessage.DB.SaveObjectOneProperty(msg, CurrentMessage.Prop.EscalationDelayed)
                                End If
                            Else
                                msg.EscalationDelayed = EscalationDelay.ManualReassign
                                CurrentMessage.DB.SaveObjectOneProperty(msg, CurrentMessage.Prop.EscalationDelayed)
                            End If

                        End If
                        CurMessageUpdate.DB.Delete(cm)

                    Next


                End If
            End Sub

            Friend Sub Refresh()
                InitRefresh()
            End Sub

            ''' <summary>
            ''' Sets the ManualActivate delay only when the message's zone has an entry and that
            ''' entry lists the message's NotifyEventPK; otherwise the message is left alone.
            ''' Depends on Init or Refresh having filled the dictionary.
            ''' </summary>
            Public Sub CheckNeedsManualCallSetDelayed(cm As CurrentMessage)
                If _dict.ContainsKey(cm.ZoneId) Then
                    If _dict(cm.ZoneId).ContainsNotifyPK(cm.NotifyEventPK) Then
                        cm.EscalationDelayed = EscalationDelay.ManualActivate
                        CurrentMessage.DB.SaveObjectOneProperty(cm, CurrentMessage.Prop.EscalationDelayed)
                    End If
                End If
            End Sub

        End Class

        ''' <summary>
        ''' Splits a message list into unallocated messages (UaParentIsEmpty) and allocated ones,
        ''' keeping the original order in each.
        ''' </summary>
        Private Class Dualmessagelist
            Friend lstAlloc As New List(Of CurrentMessage)
            Friend lsUnalloc As New List(Of CurrentMessage)

            Sub New(lst As List(Of CurrentMessage))

                For Each cm In lst
                    If cm.UaParentIsEmpty Then
                        lsUnalloc.Add(cm)
                    Else
                        lstAlloc.Add(cm)
                    End If


                Next

            End Sub


        End Class


        ''' <summary>
        ''' Every few seconds, checks each TimeInZone alert against every user's zone dwell times
        ''' and spawns an alert message for each entry that is due.
        ''' </summary>
        Public Class TimeinZoneHandler
            Inherits CurrentMessageHolderBase
            Private _service As ServiceBase
            ''' <summary>
            ''' Zones loaded by Refresh and looked up in CreateMessage with the zone key of a
            ''' TimeInZone entry; Nothing until Refresh has run.
            ''' </summary>
            Private _dict As Dictionary(Of Integer, DAL.OBJ.Zone)


            Private _lastTime As Date = Now
            ''' <summary>
            ''' Returns True at most once per 3-second window; otherwise it reaches End Function and
            ''' returns False, the Boolean default. _lastTime starts at construction, so the first
            ''' run comes more than 3 seconds after the handler is created.
            ''' </summary>
            Private Function ShouldRun() As Boolean
                If (Now - _lastTime).TotalSeconds > 3 Then
                    _lastTime = Now
                    Return True

                End If
            End Function

            ''' <summary>
            ''' Filled by Refresh with all alerts of GetalertType.
            ''' </summary>
            Protected _AlertList As New List(Of Alert)

            Protected ReadOnly Property GetalertType As NMApp.AlertTypes
                Get
                    Return NMApp.AlertTypes.TimeInZone
                End Get

            End Property

            Friend Sub New(ByVal msgHandler As MessageHandler, ByVal parent As ServiceBase)
                MyBase.New(msgHandler)
                _service = parent
            End Sub

            Friend Overrides Sub Refresh()

                _dict = Zone.DB.GetAllDictPK(Of Integer)(Zone.Prop.Venue_Parent)

                _AlertList = Alert.DB.GetAllFromType(GetalertType)


            End Sub


            Public Overrides Sub Init()
                Refresh()

            End Sub

            ''' <summary>
            ''' The type is checked again per alert, and only TimeInZone alerts are processed.
            ''' </summary>
            Public Overrides Sub RunOnMainThread(dtnow As Date)
                If ShouldRun() Then
                    For Each al In _AlertList
                        Select Case al.AlertType
                            Case NMApp.AlertTypes.TimeInZone
                                SetTimeInzoneAlerts(al, dtnow)
                        End Select
                    Next

                End If
            End Sub

            ''' <summary>
            ''' For each user whose groups match the alert's UserGroupPKs, each time-in-zone entry
            ''' whose zone is in the alert's ZonePKs and that ShouldNotify accepts becomes a
            ''' message. The message is routed, spawned, and then the entry's attempt count is
            ''' raised. Both key lists are parsed again for every user.
            ''' </summary>
            Private Sub SetTimeInzoneAlerts(ByVal al As Alert, dtnow As Date)
                ' The time passed to IncAttemptCount is dtnow plus the time spent in this method,
                ' e.g. dtnow 12:00:00 with 0.4 s elapsed gives 12:00:00.4.
                Dim start = Now

                Dim cmsent As Boolean = False
                For Each us In _service._Userhandler.UserList
                    Dim nPklst As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(al.UserGroupPKs)
                    Dim ozlst As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(al.ZonePKs)
                    If us.ContainsGroupPK(nPklst) Then
                        Dim tmd = us.TimesInZoneDict(dtnow)
                        For Each tm In tmd.Values
                            If ozlst.Contains(tm.Zonepk) AndAlso tm.ShouldNotify(al, dtnow) Then

                                Dim cm = CreateMessage(tm, al, dtnow, us)
                                cmsent = True
                                ' Routing is built with the attempt count before IncAttemptCount
                                ' raises it below.
                                _service.NotifyConnectionFinder.BuildAlertMessage(cm, tm.NotifyAttemptCount)

                                AddMessageSpawn(cm)


                                tm.IncAttemptCount(dtnow + (Now - start))
                            End If

                        Next
                    End If

                Next
                ' OnListChange fires once per call, and only if at least one message was created.
                If cmsent Then
                    If _service IsNot Nothing Then
                        _service.OnListChange()

                    End If
                End If


            End Sub


            ''' <summary>
            ''' Builds an InZone message for the user and alert. Machine_IDString comes from the
            ''' alert when SetMsgmachineId succeeds; otherwise it falls back to the zone name, or to
            ''' "Alert" when the zone key is not in the dictionary.
            ''' </summary>
            Private Function CreateMessage(tz As UserAvailable.TimeInZone, al As Alert, dtnow As Date, us As UserAvailable) As CurrentMessage
                '1. create NMmobile object
                Dim cm As New CurrentMessage(NMApp.OutMessageType.InZone)

                DF.DebugWrite("creating alert for " & us.AttandantName & " " & al.NotName)
                cm.NotifyEvent_Parent = al.NotifyEvent_Parent
                If _dict.ContainsKey(tz.Zonepk) Then
                    cm.Zone_Parent = _dict(tz.Zonepk)
                Else
                    DF.DebugWrite("Connot find zone for " & tz.Zonepk)
                End If


                ' The count is copied before the caller increments the entry, so it matches the
                ' count used for routing.
                cm.AlertNotifycount = tz.NotifyAttemptCount
                If al.SetMsgmachineId(cm) = False Then
                    If cm.Zone_Parent IsNot Nothing Then
                        cm.Machine_IDString = cm.Zone_Parent.ZoneName
                    Else
                        cm.Machine_IDString = "Alert"
                    End If

                End If

                cm.Time_Received = dtnow
                ' The user who is in the zone travels with the message as its attachment.
                cm.AlertAttachment = us
                cm.Alert_Parent = al

                Return cm

            End Function


        End Class

        Partial Public Class MobileAppMsgHandler
            Private _parent As MessageHandler
            ''' <summary>
            ''' Creates the timeout handler with the same parent MessageHandler.
            ''' </summary>
            Public Sub New(ByVal parent As MessageHandler)

                _parent = parent
                _MsgTimeout = New MsgTimeout(parent)
            End Sub

            ''' <summary>
            ''' Confirmations are handled first, so accept and arrival times are set before closes,
            ''' rejects and escalation acks for the same poll act on the message.
            ''' </summary>
            Public Sub HandleallStatusChanges()
                HandleConFirmationArrival()
                HandleRejectedCalls()
                HandleClosecalls()
                HandleNFCAcknowledgedCalls()
                HandleClosecallswithComment()
                HandleEscalations()
                HandleClosecallsNoComment()

            End Sub

            ''' <summary>
            ''' Each unhandled Closecall reply that has a message ID and a live message records
            ''' itself as the cancelling reply and marks the message for deletion. Every reply is
            ''' flagged handled, even when no message was found.
            ''' </summary>
            Public Sub HandleClosecalls()
                Dim lst = MobileAppMessage.DB.GetUnrepondedByMessageType(AppStatusTypes.Closecall)
                For Each mam In lst
                    If mam.CurrentMessage_ID <> 0 Then
                        Dim cm = _parent.FindMessageByPk(mam.CurrentMessage_ID)
                        ' With cm Nothing, cm?.T yields Nothing, which If treats as False, so
                        ' missing messages are skipped.
                        If cm?.T Then
                            cm.Cancelling_Mam = mam
                            cm.SetToBedeleted(Misc.CancelSources.ConFirmation)

                        End If
                    End If


                    SaveResponseaction(mam, AppStatusTypes.Closecall)
                Next
            End Sub
            ''' <summary>
            ''' Acts only on acknowledged messages; the close-calls remover decides through bldelete
            ''' whether the message is deleted, using the IfNotSet variant.
            ''' </summary>
            Public Sub HandleClosecallsNoComment()
                Dim lst = MobileAppMessage.DB.GetUnrepondedByMessageType(AppStatusTypes.ClosecallwithCommentnoM)
                For Each mam In lst
                    If mam.CurrentMessage_ID <> 0 Then
                        Dim cm = _parent.FindMessageByPk(mam.CurrentMessage_ID)
                        If cm?.T Then
                            If cm.IsAcknowledged Then
                                Dim bldelete As Boolean
                                _parent._MessageRemover.Closecalls.SetRemoveFromMobileApp(cm, mam, bldelete)
                                If bldelete Then
                                    cm.SetToBedeletedIfNotSet(Misc.CancelSources.ConFirmation)
                                End If
                            End If
                        End If

                    End If
                    SaveResponseaction(mam, AppStatusTypes.ClosecallwithCommentnoM)
                Next
            End Sub

            ''' <summary>
            ''' Same flow as HandleClosecallsNoComment, but for ClosecallwithComment replies.
            ''' </summary>
            Public Sub HandleClosecallswithComment()
                Dim lst = MobileAppMessage.DB.GetUnrepondedByMessageType(AppStatusTypes.ClosecallwithComment)
                For Each mam In lst
                    If mam.CurrentMessage_ID <> 0 Then
                        Dim cm = _parent.FindMessageByPk(mam.CurrentMessage_ID)
                        If cm?.T Then
                            If cm.IsAcknowledged Then
                                Dim bldelete As Boolean
                                _parent._MessageRemover.Closecalls.SetRemoveFromMobileApp(cm, mam, bldelete)
                                If bldelete Then
                                    cm.SetToBedeletedIfNotSet(Misc.CancelSources.ConFirmation)
                                End If
                            End If
                        End If

                    End If
                    SaveResponseaction(mam, AppStatusTypes.ClosecallwithComment)
                Next
            End Sub
            ''' <summary>
            ''' For an acknowledged message, marks the acknowledged escalation complete, clears
            ''' Manual_User and looks up the escalation that follows it. If that one reserves, the
            ''' current user records and drops the message, and the message loses its user and
            ''' becomes unacknowledged. A following non-SMS escalation is set as the expedited one.
            ''' </summary>
            Public Sub HandleEscalations()
                Dim lst = MobileAppMessage.DB.GetUnrepondedByMessageType(AppStatusTypes.EscalationAck)
                For Each mam In lst
                    Dim cm = _parent.FindMessageByPk(mam.CurrentMessage_ID)
                    If cm?.T Then
                        If cm.IsAcknowledged Then
                            cm.EH.MarkEscalationComplete(mam.Escalation_ID)
                            cm.Manual_User = Nothing
                            Dim nextesc = cm.EscalationGroup_Parent.GetnextEscalation(mam.Escalation_ID)
                            If nextesc IsNot Nothing Then
                                If nextesc.ShouldReserve = ShouldReserve.yes Then
                                    Dim userava = cm.UserAvailable_Parent
                                    If userava IsNot Nothing Then
                                        userava.AddRejectedorEscalatedCurrentMessage(cm)
                                        userava.RemoveandDeleteCm(cm)
                                        cm.RemoveUserSetUnacknowledgedSave(userava)
                                    End If
                                End If
                                If nextesc.EscalationType <> EscalationType.SMS Then
                                    cm.EH.ExpeditedEscalation = nextesc
                                End If
                            End If
                        End If
                    End If
                    SaveResponseaction(mam, AppStatusTypes.EscalationAck)
                Next

            End Sub

            ''' <summary>
            ''' Rejections are grouped and processed by ApprejectInfo as user rejections.
            ''' </summary>
            Public Sub HandleRejectedCalls()
                Dim act = AppStatusTypes.Reject
                ApprejectInfo.Handlerejects(MobileAppMessage.DB.GetUnrepondedByMessageType(act), Me, ApprejectInfo.RejectType.User)
            End Sub

            ''' <summary>
            ''' Two passes. ConfirmationRecieved sets TimeAccepted only while it is not yet past
            ''' EMPTYDATE, while ConfirmationSent overwrites TimeArrived each time. Within a pass,
            ''' only the first reply per message ID changes the message, but every reply is flagged,
            ''' e.g. three ConfirmationSent replies for one message write TimeArrived once and flag
            ''' all three.
            ''' </summary>
            Public Sub HandleConFirmationArrival()

                Dim act = AppStatusTypes.ConfirmationRecieved
                Dim lst = MobileAppMessage.DB.GetUnrepondedByMessageType(act)
                Dim dict As New Dictionary(Of Integer, MobileAppMessage)
                For Each mam In lst
                    If Not dict.ContainsKey(mam.CurrentMessage_ID) Then
                        dict.Add(mam.CurrentMessage_ID, mam)
                        Dim cm = _parent.FindMessageByPk(mam.CurrentMessage_ID)
                        If cm?.T Then
                            If cm.TimeAccepted <= EMPTYDATE Then
                                cm.TimeAccepted = Now
                                If cm.MessageData_Parent?.T Then
                                    cm.MessageData_Parent.TimeAccepted = cm.TimeAccepted
                                    MessageData.DB.SaveObjectOneProperty(cm.MessageData_Parent, MessageData.Prop.TimeAccepted)
                                End If

                                CurrentMessage.DB.SaveObjectOneProperty(cm, CurrentMessage.Prop.TimeAccepted)
                            End If

                        End If

                    End If


                    SaveResponseaction(mam, act)

                Next
                ' The dictionary is cleared so the second pass removes duplicates independently of
                ' the first.
                dict.Clear()
                act = AppStatusTypes.ConfirmationSent
                lst = MobileAppMessage.DB.GetUnrepondedByMessageType(act)

                For Each mam In lst
                    If Not dict.ContainsKey(mam.CurrentMessage_ID) Then
                        dict.Add(mam.CurrentMessage_ID, mam)
                        Dim cm = _parent.FindMessageByPk(mam.CurrentMessage_ID)
                        If cm?.T Then
                            cm.TimeArrived = Now
                            If cm.MessageData_Parent?.T Then
                                cm.MessageData_Parent.TimeArrived = cm.TimeArrived
                                MessageData.DB.SaveObjectOneProperty(cm.MessageData_Parent, MessageData.Prop.TimeArrived)
                            End If

                            CurrentMessage.DB.SaveObjectOneProperty(cm, CurrentMessage.Prop.TimeArrived)
                        End If

                    End If

                    SaveResponseaction(mam, act)

                Next


            End Sub

            ''' <summary>
            ''' Logs one line per handset reply. Latency is the seconds from TimeSent to now, or
            ''' "unknown" when TimeSent is not past EMPTYDATE. The user comes from the reply itself
            ''' ("mam"), else from the roster by device ("roster"), else stays 0 ("none"), and a
            ''' lookup exception gives "lookupfailed". The outer Catch keeps any logging error from
            ''' reaching the caller.
            ''' </summary>
            Private Sub LogHandsetAck(mam As MobileAppMessage, stype As AppStatusTypes)
                Try
                    Dim latency As Double = -1
                    If mam.TimeSent > EMPTYDATE Then
                        latency = Now.Subtract(mam.TimeSent).TotalSeconds
                    End If
                    Dim usid As Integer = 0
                    Dim usidType As String = "none"
                    Try
                        If mam.NMUser_Parent IsNot Nothing Then
                            usid = mam.NMUser_Parent.PrimaryKey
                            usidType = "mam"
                        Else
                            Dim usv = _parent._parent._Userhandler.GetUserByDevicePk(DeviceTypes.MobileApp, mam.ServiceDevice_ID)
                            If usv IsNot Nothing Then
                                usid = usv.NMUserPK
                                usidType = "roster"
                            End If
                        End If
                    Catch

                        usidType = "lookupfailed"
                    End Try
                    DF.DebugWrite("MOBILE_ACK" _
                           & " mam=" & mam.PrimaryKey _
                           & " device=" & mam.ServiceDevice_ID _
                           & " user=" & usid & "(" & usidType & ")" _
                           & " action=" & CInt(stype) & "(" & stype.ToString & ")" _
                           & " sentAppEventType=" & mam.ActionEventType _
                           & " status=" & mam.Status _
                           & " latencySec=" & If(latency < 0, "unknown", CInt(latency).ToString))

                Catch
                    'not important
                End Try
            End Sub


            ''' <summary>
            ''' Delegates to the data layer's shutdown routine for handset messages.
            ''' </summary>
            Public Sub CloseallonShutdown()
                MobileAppMessage.DB.CloseallonShutdown()
            End Sub

            ''' <summary>
            ''' Marks the handset reply handled: its status flag goes into WinServAction, so
            ''' GetUnrepondedByMessageType does not return it again.
            ''' </summary>
            Private Sub SaveResponseaction(mam As MobileAppMessage, st As AppStatusTypes)
                ' The status is ORed in as a flag, so earlier flags remain set and repeating the
                ' same status changes nothing; CShort throws OverflowException if the combined
                ' value exceeds the Short range.
                mam.WinServAction = CShort(mam.WinServAction Or CInt(st))
                MobileAppMessage.DB.SaveObjectOneProperty(mam, MobileAppMessage.Prop.WinServAction)
            End Sub

            Partial Private Class ApprejectInfo

                ''' <summary>
                ''' Groups reject replies for one message: the message is looked up by ID and the
                ''' user by the reply's device. The reply is always kept, and the user only when
                ''' found.
                ''' </summary>
                Public Sub New(mam As MobileAppMessage, parent As MobileAppMsgHandler)
                    _parent = parent
                    _cm = parent._parent.FindMessageByPk(mam.CurrentMessage_ID)
                    _uh = parent._parent._parent.UsersHandler
                    Dim ua = _uh.GetUserByDevicePk(DeviceTypes.MobileApp, mam.ServiceDevice_ID)
                    If ua IsNot Nothing Then
                        lstua.Add(ua)
                    End If
                    lstmam.Add(mam)
                End Sub
                ''' <summary>
                ''' Users are added without duplicates, while replies are added every time.
                ''' </summary>
                Public Sub AddMam(mam As MobileAppMessage)
                    lstmam.Add(mam)
                    Dim ua = _uh.GetUserByDevicePk(DeviceTypes.MobileApp, mam.ServiceDevice_ID)
                    If ua IsNot Nothing AndAlso lstua.Contains(ua) = False Then
                        lstua.Add(ua)
                    End If
                End Sub


                Private _uh As UserHandler
                Private lstua As New List(Of UserAvailable)
                Private lstmam As New List(Of MobileAppMessage)
            End Class

            ''' <summary>
            ''' Not called from HandleallStatusChanges. A live message is marked parked from the
            ''' reply, gets the parked delay, and has its user and escalations cleared and saved.
            ''' The reply is closed through UpdateMessageStatus rather than the WinServAction flag.
            ''' </summary>
            Public Sub HandleParkedCalls()
                Dim act = AppStatusTypes.ParkedOnly
                Dim lst = MobileAppMessage.DB.GetUnrepondedByMessageType(act)
                For Each mam In lst
                    Dim cm = _parent.FindMessageByPk(mam.CurrentMessage_ID)
                    If cm?.T Then

                        cm.setParked(mam)
                        cm.EscalationDelayed = EscalationDelay.parked
                        ApprejectInfo.ClearUserandEscalationSave(_parent._parent, cm, mam)
                    End If

                    MobileAppMessage.DB.UpdateMessageStatus(mam, AppStatusTypes.ParkedOnly)

                Next
            End Sub

            ''' <summary>
            ''' Sets TimeAcknowleged only when the close-calls remover matches the message's machine
            ''' with the reply's NFC tag; unlike the other handlers, it checks only for Nothing, not
            ''' T. The reply's status is updated in every case.
            ''' </summary>
            Public Sub HandleNFCAcknowledgedCalls()
                Dim act = AppStatusTypes.NFCAcknowleged
                Dim lst = MobileAppMessage.DB.GetUnrepondedByMessageType(act)
                For Each mam In lst
                    Dim cm = _parent.FindMessageByPk(mam.CurrentMessage_ID)

                    If cm IsNot Nothing Then
                        If _parent._MessageRemover.Closecalls.ContainsMachineandNFCTag(cm, mam.NFCMachineId) Then
                            cm.TimeAcknowleged = Now
                            cm.SaveOneProperty(CurrentMessage.Prop.TimeAcknowleged)

                        End If

                    End If

                    MobileAppMessage.DB.UpdateMessageStatus(mam, AppStatusTypes.NFCAcknowleged)

                Next


            End Sub

            ''' <summary>
            ''' Created once in the constructor and exposed read-only through TimeoutHandler.
            ''' </summary>
            Private _MsgTimeout As MsgTimeout
            Public ReadOnly Property TimeoutHandler As MsgTimeout
                Get
                    Return _MsgTimeout
                End Get
            End Property

        End Class
    End Class

End Class
