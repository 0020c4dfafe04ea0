' Keeps every active CurrentMessage in three stores and moves it through decoding, filtering,
' saving, escalation and removal. The stores are a per-machine dictionary of MachineandMessages
' keyed by Machine_ID, an ordered list of CurrentMessageHolderBase handlers, and a
' NonMachinMessageHolder. Incoming records are decoded by the parent's decoder and checked by its
' filter, then either admitted through HandleNewmessage3 or handed to the MessageRemover, and
' alert handlers may derive extra messages from them. The constructor builds the handlers and Init
' must run before use, because Init wipes saved messages and initializes each handler. Periodic
' main-thread passes then run the handlers, respawn escalations in sorted order and clear out
' removed messages.
Imports NMLogic.EscalationControl

Imports DAL.OBJ

Imports NMLogic
Imports DORMERIX.Objects

Imports DAL

Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions, SQLLib.Serv.Init.IWinServFunctions, UpgraderApp.Registration.IRegGrandparent, PelroLia.FileClient.IGrandParent


    Partial Public Class MessageHandler
        Inherits ADebug.FileWriterObject
        Implements Interfaces.IMessageHandler


        Private _NonMachinMessageHolder As NonMachinMessageHolder
        Private _CardInoutHandler As CardInoutHandler
        Private _CurMessageUpdateHandler As New CurMessageUpdateHandler(Me)
        Private _blistChange As Boolean
        Private _MobileAppMsgHandler As New MobileAppMsgHandler(Me)

        Friend _parent As ServiceBase
        ''' <summary>
        ''' Returns Nothing at once when the message does not ask for a check. A match from its own
        ''' machine's entry returns early. Otherwise every holder and then the non-machine holder
        ''' are searched, and each later match replaces an earlier one, so a non-machine match
        ''' outranks any holder match. bFirstatmachine is passed ByRef to every search, so any of
        ''' them may set it.
        ''' </summary>
        Public Function FindCMOtherType(cmcheck As CurrentMessage, ByRef bFirstatmachine As Boolean) As CurrentMessage Implements Interfaces.IMessageHandler.FindCMOtherType


            If Not cmcheck.ShouldCheckExistingUserAtMachine Then
                Return Nothing
            End If

            Dim cmFound As CurrentMessage
            Dim cmreturn As CurrentMessage = Nothing
            If DictMachine.ContainsKey(cmcheck.Machine_ID) Then
                cmFound = DictMachine(cmcheck.Machine_ID).FindMessageDifferentEvent(cmcheck, bFirstatmachine)
                If Not cmFound Is Nothing Then
                    Return cmFound

                End If
            End If

            For Each h In Me._LstCmHolder
                cmFound = h.FindCMOtherType(cmcheck, bFirstatmachine)
                If Not cmFound Is Nothing Then
                    cmreturn = cmFound
                End If
            Next

            cmFound = _NonMachinMessageHolder.FindCMOtherType(cmcheck, bFirstatmachine)
            If Not cmFound Is Nothing Then
                cmreturn = cmFound
            End If

            Return cmreturn
        End Function

        ''' <summary>
        ''' Holds one MachineandMessages per machine ID. Entries are created on demand by
        ''' AddnewMessage and deleted through the MessageRemover's DeleteZeroCountMMs during
        ''' UpdateCurrentMessages2.
        ''' </summary>
        Private DictMachine As New Dictionary(Of Integer, MachineandMessages)

        ''' <summary>
        ''' Runs the manual-dispatch check before anything else and stamps TimeDispatched with the
        ''' receive time. It then gets or creates the machine entry. For example, the first message
        ''' for machine 7 creates the entry and a second message for machine 7 reuses it.
        ''' </summary>
        Public Sub AddnewMessage(cm As CurrentMessage) Implements Interfaces.IMessageHandler.AddnewMessage

            Me._ManualDispatchHandler.CheckNeedsManualCallSetDelayed(cm)
            cm.TimeDispatched = cm.Time_Received
            Dim MM As MachineandMessages
            If Not Me.DictMachine.ContainsKey(cm.Machine_ID) Then
                MM = New MachineandMessages(cm.Machine_ID, Me)
                Me.DictMachine.Add(cm.Machine_ID, MM)
            Else
                MM = DictMachine(cm.Machine_ID)
            End If
            MM.Add(cm)

        End Sub


        Private _MessageRemover As MessageRemover

        Private LastCount As Integer

        Private lastUsalistCount As Integer

        Private _SCHMH As ScheduleHandler
        Private _WalkthroughHandler As WalkthroughHandler
        Private _TimeinZone As TimeinZoneHandler
        Private _QueCountWarnHandler As New QueCountWarnHandler(Me)
        Private _EscalationHandler As EscalationGroupControl

        ''' <summary>
        ''' Insertion order in the constructor fixes the order of Init, Refresh, RunOnMainThread,
        ''' searches and list building across these holders.
        ''' </summary>
        Private _LstCmHolder As New List(Of CurrentMessageHolderBase)
        ''' <summary>
        ''' Each handler may build a derived alert message from an incoming one (see
        ''' AddAlertMessages).
        ''' </summary>
        Private _LstAlertHandler As New List(Of AlertHandlerBase)


        Private _BirthDayHandler As BirthDayHandler
        Private _PersonsofInterestHandler As PersonsofInterestHandler
        Private _TierFirsttCardHandler As TierFirstCardhandler
        Private _ManualDispatchHandler As ManualDispatchHandler

        ''' <summary>
        ''' Every handler shares the one ServiceSaver instance rather than owning a saver.
        ''' </summary>
        Public ReadOnly Property MessageSaver As Interfaces.IMessageSaver Implements Interfaces.IMessageHandler.MessageSaver
            Get
                Return NMLogic.DataBaseSaver.ServiceSaver.Inst
            End Get
        End Property


        ''' <summary>
        ''' Read from the parent on every access, so this reflects whatever the parent currently
        ''' holds in _NCTargetFinder.
        ''' </summary>
        Public ReadOnly Property Pager As IPager Implements Interfaces.IMessageHandler.Pager
            Get
                Return Me._parent._NCTargetFinder
            End Get
        End Property

        Public ReadOnly Property UserHandler As IUserhandler Implements Interfaces.IMessageHandler.UserHandler
            Get
                Return Me._parent._Userhandler

            End Get
        End Property

        ''' <summary>
        ''' This flag is cleared by UpdateCurrentMessages2 before its escalation loops. Setting it
        ''' during those loops makes that pass raise OnListChange.
        ''' </summary>
        Public Sub SetListChange() Implements Interfaces.IMessageHandler.SetListChange
            Me._blistChange = True
        End Sub

        ''' <summary>
        ''' Gathers messages from all three stores and keeps the ones that have an empty UA parent
        ''' and are OK for saving. It then adds cm and sorts with CurrentMessage's own ordering,
        ''' returning True only when cm itself lands at index 0. If cm is already stored and passes
        ''' the filters it appears twice, which is harmless because the test compares references.
        ''' </summary>
        Private Function IsFirstUnallocatedinQue(cm As CurrentMessage) As Boolean Implements Interfaces.IMessageHandler.IsFirstUnallocatedinQue
            Dim lsAll As New List(Of CurrentMessage)
            For Each mm In Me.DictMachine.Values
                mm.GetAllMessages(lsAll)
            Next

            For Each holder In Me._LstCmHolder
                holder.AddAllToList(lsAll)
            Next


            Me._NonMachinMessageHolder.AddAllToList(lsAll)
            Dim lstCompare As New List(Of CurrentMessage)
            For Each c In lsAll
                If c.UaParentIsEmpty Then
                    If c.IsOkForSaving Then
                        lstCompare.Add(c)

                    End If
                End If
            Next

            ' cm is added whatever its own flags, so when no other message qualifies the result is
            ' True.
            lstCompare.Add(cm)
            lstCompare.Sort()

            If lstCompare(0) Is cm Then

                Return True
            End If
            Return False
        End Function

        Public ReadOnly Property Printer As CurrentMessage.IPrinter Implements Interfaces.IMessageHandler.Printer
            Get
                Return Products.DirectPrinter.Inst
            End Get
        End Property

        Public ReadOnly Property ServiceDeviceFinder As UserAvailable.IServiceDeviceFinder Implements Interfaces.IMessageHandler.ServiceDeviceFinder
            Get
                Return Nothing
            End Get
        End Property


        ''' <summary>
        ''' Holders added here go after the ones registered in the constructor, so they run and are
        ''' searched last among the holders.
        ''' </summary>
        Public Sub AddTomessageHolders(holder As CurrentMessageHolderBase)

            If Not _LstCmHolder Is Nothing Then
                Me._LstCmHolder.Add(holder)
            End If
        End Sub

        ''' <summary>
        ''' CInt rounds the Double to the nearest Integer, with halves going to the even neighbour
        ''' (12.5 becomes 12, 13.5 becomes 14), and throws OverflowException outside the Integer
        ''' range. The search goes through machines, then holders, then the non-machine holder, and
        ''' the first hit wins.
        ''' </summary>
        Public Function FindMessageByPk(cmpk As Double) As CurrentMessage
            Dim cm As CurrentMessage = Nothing
            For Each mm As MachineandMessages In DictMachine.Values
                cm = mm.GetMessageByPK(CInt(cmpk))
                If Not cm Is Nothing Then
                    Return cm
                End If
            Next


            For Each h In Me._LstCmHolder
                cm = h.GetMessageByPK(CInt(cmpk))
                If Not cm Is Nothing Then
                    Return cm
                End If
            Next


            cm = _NonMachinMessageHolder.GetMessageByPK(CInt(cmpk))
            Return cm
        End Function
        ''' <summary>
        ''' Unlike GetAllMessages, holder messages come first, then non-machine ones, then
        ''' per-machine ones read key by key from each Messagedict.
        ''' </summary>
        Friend Function GetCurrentList() As List(Of CurrentMessage)

            Dim lstAll As New List(Of CurrentMessage)
            For Each h In Me._LstCmHolder
                h.AddAllToList(lstAll)
            Next

            _NonMachinMessageHolder.AddAllToList(lstAll)
            Dim mm As MachineandMessages
            For Each pk In Me.DictMachine.Keys
                mm = Me.DictMachine(pk)


                For Each ws As String In mm.Messagedict.Keys
                    lstAll.Add(mm.Messagedict(CInt(ws)))
                Next
            Next

            Return lstAll

        End Function
        ''' <summary>
        ''' A holder is skipped only when its runtime type is exactly stype, so subclasses of stype
        ''' are still included. Machine and non-machine messages are always included. With
        ''' bonlyUnallocated set, only messages whose UA parent is empty are returned.
        ''' </summary>
        Public Function GetCMListExceptforCurrent(stype As System.Type, bonlyUnallocated As Boolean) As List(Of CurrentMessage)

            Dim lstAll As New List(Of CurrentMessage)

            For Each mm In Me.DictMachine.Values
                mm.GetAllMessages(lstAll)
            Next

            For Each holder In Me._LstCmHolder
                If holder.GetType Is stype Then

                Else
                    holder.AddAllToList(lstAll)
                End If
            Next


            Me._NonMachinMessageHolder.AddAllToList(lstAll)


            Dim lstReturn As New List(Of CurrentMessage)


            For Each cm As CurrentMessage In lstAll
                If bonlyUnallocated Then
                    If cm.UaParentIsEmpty Then

                        lstReturn.Add(cm)

                    End If
                Else
                    lstReturn.Add(cm)
                End If
            Next


            Return lstReturn

        End Function
        ''' <summary>
        ''' Each alert handler is asked with the current time. Only results that carry an
        ''' Alert_Parent are linked back to the original message and admitted through
        ''' HandleNewmessage3. bhandled is only ever set to True here, never reset.
        ''' </summary>
        Private Sub AddAlertMessages(cm As CurrentMessage, ByRef bhandled As Boolean)
            For Each AH In Me._LstAlertHandler
                Dim cmQ As CurrentMessage = AH.CreateMessageAlert(cm, Now)

                If Not cmQ Is Nothing Then
                    If Not cmQ.Alert_Parent Is Nothing Then

                        cmQ.Alert_Parent.OriginalCurrentMessage = cm
                        Me.HandleNewmessage3(cmQ)
                        bhandled = True
                    End If
                End If
            Next



        End Sub


        ''' <summary>
        ''' Prepares a message before it is stored: it sets escalation group children, copies
        ''' LastDefinition when a Memberid is present and a definition exists, and sets machine
        ''' group and cancel id. It then points IMH back at this handler. Both HandleNewmessage3 and
        ''' NonMachinMessageHolder.AddMessageSpawn call it.
        ''' </summary>
        Friend Sub InitMessage(cm As CurrentMessage)
            Me._EscalationHandler.SetEscalationGroupChildren(cm)
            If cm.Memberid <> "" Then
                Dim def = MemberDefinition.DB.GetDefinition(cm.Memberid)
                If Not def Is Nothing Then
                    cm.LastDefinition = def.LastDefinition
                End If
            End If

            Me._MessageRemover.Closecalls.SetMachineGroupandCancelId(cm)
            cm.IMH = Me


        End Sub

        ''' <summary>
        ''' A message whose machine entry already holds a matching message is logged and dropped
        ''' without raising a list change. Otherwise it is saved. Escalations start immediately only
        ''' when it sorts first among unallocated messages, and the others wait for the sorted pass
        ''' in UpdateCurrentMessages2. The queue position is checked before AddAndSave runs.
        ''' </summary>
        Friend Sub HandleNewmessage3(cm As CurrentMessage)

            Me.InitMessage(cm)
            Dim bSaved As Boolean
            If Me.MachineIDandEvent_PK_DoNotExist(cm) Then
                If Me.IsFirstUnallocatedinQue(cm) Then
                    cm.AddAndSave()

                    cm.SpawnEscalations()
                Else
                    cm.AddAndSave()

                End If


                bSaved = True

            Else
                DF.DebugWrite("Ignoring message of same type at same machine " & cm.DebugName)

            End If

            If bSaved Then
                _parent.OnListChange()
            End If
        End Sub

        ''' <summary>
        ''' Each record is decoded from its data row when present. Otherwise the raw string is
        ''' decoded and also handed to the pass-through with the decoded result, even if that result
        ''' is Nothing. Decoded messages are first recorded as card movements, then checked by the
        ''' filter. An added message goes through HandleNewmessage3 before alert handlers see it. A
        ''' removal message triggers related removal and skips alerts. Any other message only
        ''' reaches the alert handlers.
        ''' </summary>
        Public Sub HandleNewStringMessages(MessageList As List(Of PKStringDRQue.PKStringDR))


            Dim bhandled As Boolean
            Dim p As ServiceBase = _parent

            For Each d In MessageList
                bhandled = False
                Dim cm As CurrentMessage
                If Not d.dr Is Nothing Then
                    cm = p._MessageDecoder.Decode(d.dr, d.ConPK)
                Else
                    cm = p._MessageDecoder.Decode(d.MSG, d.ConPK, Nothing)

                    Me._parent._PassThroughInner.OnReceiveMessage(d.MSG, d.ConPK, cm)

                End If



                If cm Is Nothing Then
                    NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Warning, "MessageHandler", "Message decode returned nothing - raw message ignored.", New String() {"Message"}, Nothing, False)
                End If

                If Not cm Is Nothing Then
                    cm.LogCall(NMApp.AppLogging.AppLogLevel.Info, "MessageHandler", "Message received and decoded: " & cm.DebugName, New String() {"Message"}, Nothing)

                    Me._CardInoutHandler.AddMovement(cm)


                    ' A Machine_ID of -1 stops processing here, so such a message reaches only the
                    ' CardInoutHandler.
                    If cm.Machine_ID <> -1 Then

                        If p._Flter.ShouldAddMessage(cm) Then

                            Me.HandleNewmessage3(cm)
                            Me.AddAlertMessages(cm, bhandled)
                            bhandled = True

                        ElseIf p._Flter.ShouldRemoveMessage(cm) Then
                            Me._MessageRemover.RemoveRelatedMessages(cm)

                            bhandled = True
                        Else
                            Me.AddAlertMessages(cm, bhandled)

                        End If

                    End If
                End If
            Next

            p = Nothing

        End Sub

        ''' <summary>
        ''' One timestamp from the parent's Getdate is shared by every holder and then the
        ''' non-machine holder, so all of them see the same instant in this pass.
        ''' </summary>
        Friend Sub CreateScheduledEventsandAlerts()
            Dim i As Integer
            Dim dtnow As DateTime

            dtnow = _parent.Getdate

            i = 0
            For Each h In Me._LstCmHolder

                h.RunOnMainThread(dtnow)
                i = i + 1

            Next

            Me._NonMachinMessageHolder.RunOnMainThread(dtnow)

        End Sub


        ''' <summary>
        ''' Builds a fresh list each call in the order machines, holders, non-machine holder, with
        ''' no filtering.
        ''' </summary>
        Friend Function GetAllMessages() As List(Of CurrentMessage)

            Dim lstAll As New List(Of CurrentMessage)

            For Each mm In Me.DictMachine.Values
                mm.GetAllMessages(lstAll)
            Next


            For Each h In Me._LstCmHolder
                h.AddAllToList(lstAll)
            Next


            _NonMachinMessageHolder.AddAllToList(lstAll)

            Return lstAll


        End Function

        Public Function RaiseListChanged()
            _parent.OnListChange()
        End Function


        ''' <summary>
        ''' Returns True for a machine with no entry, otherwise the negation of DictContains. No
        ''' return type is declared, so the Boolean comes back as Object and callers rely on late
        ''' conversion in their If tests.
        ''' </summary>
        Public Function MachineIDandEvent_PK_DoNotExist(cmcheck As CurrentMessage)
            If Me.DictMachine.ContainsKey(cmcheck.Machine_ID) Then


                Return Not Me.DictMachine(cmcheck.Machine_ID).DictContains(cmcheck)
            Else
                Return True

            End If
        End Function

        Public ReadOnly Property MobileMH As MobileAppMsgHandler
            Get
                Return Me._MobileAppMsgHandler
            End Get
        End Property

        ''' <summary>
        ''' Clears each machine entry before emptying the dictionary, then asks the mobile handler
        ''' to close everything. The holders and the non-machine holder are left as they are.
        ''' </summary>
        Public Sub Clearall()
            For Each MM In Me.DictMachine.Values
                MM.Clear()

            Next
            Me.DictMachine.Clear()
            _MobileAppMsgHandler.CloseallonShutdown()
        End Sub

        ''' <summary>
        ''' The Add order sets the iteration order of the holders: time in zone, schedule,
        ''' walkthrough, queue-count warning, average call time, sensor alerts, the two CountMe
        ''' handlers, then card in/out. Alert handlers run in the order persons of interest,
        ''' birthday, tier first card. The escalation control is the shared instance. The birthday
        ''' handler receives the ServiceBase rather than this handler.
        ''' </summary>
        Public Sub New(parent As ServiceBase)
            Me._parent = parent
            Me._EscalationHandler = EscalationGroupControl.Inst

            Me._MessageRemover = New MessageRemover(Me)

            Me._TimeinZone = New TimeinZoneHandler(Me, parent)
            Me._LstCmHolder.Add(Me._TimeinZone)

            Me._SCHMH = New ScheduleHandler(Me)
            Me._LstCmHolder.Add(Me._SCHMH)
            Me._WalkthroughHandler = New WalkthroughHandler(Me)
            Me._LstCmHolder.Add(Me._WalkthroughHandler)
            Me._QueCountWarnHandler = New QueCountWarnHandler(Me)
            Me._LstCmHolder.Add(Me._QueCountWarnHandler)

            Me._PersonsofInterestHandler = New PersonsofInterestHandler(Me)
            Me._LstAlertHandler.Add(Me._PersonsofInterestHandler)

            Me._BirthDayHandler = New BirthDayHandler(parent)
            Me._LstAlertHandler.Add(Me._BirthDayHandler)


            Me._TierFirsttCardHandler = New TierFirstCardhandler(Me)
            Me._LstAlertHandler.Add(Me._TierFirsttCardHandler)


            Me._LstCmHolder.Add(New AverageCallTimeBuilder(Me))


            Dim wsah As New SensorAlertHandler2(Me)
            Me._LstCmHolder.Add(wsah)

            Me._LstCmHolder.Add(New CountMeFlowAlertHandler(Me))
            Me._LstCmHolder.Add(New CountmeNotificationHandler(Me))


            Me._ManualDispatchHandler = New ManualDispatchHandler(Me)
            ' The CardInoutHandler is both a holder and called directly for every decoded message
            ' in HandleNewStringMessages.
            Me._CardInoutHandler = New CardInoutHandler(Me)
            Me._LstCmHolder.Add(Me._CardInoutHandler)


            ' Kept outside _LstCmHolder, so every method that walks the holders reaches it
            ' separately.
            Me._NonMachinMessageHolder = New NonMachinMessageHolder(Me)

        End Sub

        ''' <summary>
        ''' Deletes all saved messages from the database before anything else, so messages from an
        ''' earlier run are not carried over. The remover is cleared before the holders initialize,
        ''' and the non-machine holder is initialized last.
        ''' </summary>
        Friend Sub Init()

            NMLogic.DataBaseSaver.ServiceSaver.Inst.DeletAllMessagesonStartup()

            Me._EscalationHandler.InitRefresh()

            Me._MessageRemover.ClearAll()
            For Each h In Me._LstCmHolder

                h.Init()

            Next

            For Each H In Me._LstAlertHandler
                H.Init()
            Next
            Me._ManualDispatchHandler.Init()
            Me._MessageRemover.Init()

            Me._NonMachinMessageHolder.Init()
        End Sub

        ''' <summary>
        ''' Unlike Init, nothing is deleted or cleared here. The non-machine holder is refreshed
        ''' before the alert handlers rather than after them.
        ''' </summary>
        Friend Sub Refresh()

            Me._EscalationHandler.InitRefresh()
            For Each h In Me._LstCmHolder

                h.Refresh()

            Next

            Me._NonMachinMessageHolder.Refresh()

            For Each h In Me._LstAlertHandler
                h.Refresh()

            Next
            Me._ManualDispatchHandler.Refresh()
            Me._MessageRemover.Refresh()

        End Sub

        ''' <summary>
        ''' Updated messages from the update handler are admitted through HandleNewmessage3 exactly
        ''' like incoming ones. Whether any arrived is passed on to HandlemanualuserChanges.
        ''' </summary>
        Friend Sub HandlemessageUdates()
            Dim lstchanged As Boolean
            Dim lstupdates As List(Of CurrentMessage)

            lstupdates = Me._CurMessageUpdateHandler.GetNewMessages
            If Not lstupdates Is Nothing Then
                For Each cm In lstupdates
                    lstchanged = True

                    Me.HandleNewmessage3(cm)
                Next
            End If

            Me._CurMessageUpdateHandler.HandlemanualuserChanges(lstchanged)
            Me._parent.OnListChange()

            If lstchanged Then
                Me._parent.OnListChange()
            End If

        End Sub

        ''' <summary>
        ''' The snapshot is taken before the alert handlers and manual dispatch run, so messages
        ''' they add in this pass are not in it. Unallocated messages are sorted and spawn
        ''' escalations in that order, and allocated ones spawn in list order. Cleanup then marks
        ''' manually removed messages, applies mobile status changes, removes messages from holders
        ''' and deletes empty machine entries. The non-machine holder runs last with the parent's
        ''' date, while the alert handlers used Now.
        ''' </summary>
        Friend Sub UpdateCurrentMessages2()

            Dim lstAll As List(Of CurrentMessage)


            lstAll = GetAllMessages()

            For Each H In Me._LstAlertHandler
                H.RunOnMainThread(Now)
            Next
            Me._ManualDispatchHandler.RunOnMainThread(Now)

            ' Cleared here so that only SetListChange calls made during the escalation loops below
            ' cause OnListChange.
            Me._blistChange = False
            Dim objs As New Dualmessagelist(lstAll)

            objs.lsUnalloc.Sort()


            For i = 0 To objs.lsUnalloc.Count - 1
                Dim cm = objs.lsUnalloc(i)


                cm.IMH = Me
                cm.SpawnEscalations()


            Next


            For Each cm In objs.lstAlloc

                Dim priority As Integer
                priority = cm.PriorityLevel


                cm.IMH = Me
                cm.SpawnEscalations()

            Next



            If Me._blistChange Then
                Me._parent.OnListChange()
            End If

            Me._MessageRemover.SetManuallyRemovedToBeDeleted()
            Me._MobileAppMsgHandler.HandleallStatusChanges()
            Me._MessageRemover.Removefromcmholders()
            Me._MessageRemover.DeleteZeroCountMMs()
            Me._NonMachinMessageHolder.RunOnMainThread(_parent.Getdate)
        End Sub
        Partial Public Class NonMachinMessageHolder
            ''' <summary>
            ''' Holds messages that have no machine, keyed by PrimaryKey. Dictionary.Add throws
            ''' ArgumentException when a key repeats.
            ''' </summary>
            Protected _parent As MessageHandler
            Protected _dictcm As New Dictionary(Of Long, CurrentMessage)

            ''' <summary>
            ''' The members are fixed at construction: an FRhandler and the zone dictionary. They
            ''' receive every Refresh, Init and RunOnMainThread call, in that order.
            ''' </summary>
            Private _lst As New List(Of IRefreshinit)

            Private _Zonedict As New Zonedict

            Private _FRhandler As FRhandler

            Friend Sub New(msgHandler As MessageHandler)

                Me._parent = msgHandler

                Me._lst.Add(New FRhandler(Me))
                Me._lst.Add(_Zonedict)


            End Sub

            Friend Sub Refresh()
                For Each RI In Me._lst
                    RI.Refresh()
                Next
            End Sub

            ''' <summary>
            ''' Empties the stored messages and then calls Refresh on each member, since members
            ''' offer no separate Init.
            ''' </summary>
            Public Sub Init()
                Me._dictcm.Clear()
                For Each RI In Me._lst
                    RI.Refresh()
                Next

            End Sub

            Public Sub RunOnMainThread(dtnow As DateTime)
                For Each RI In Me._lst
                    RI.RunOnMainThread(dtnow)
                Next
            End Sub


            ''' <summary>
            ''' The message is added to the dictionary before it is saved, so a repeated PrimaryKey
            ''' throws before UpdateMessageData and the save run. The save passes an empty
            ''' UserAvailCM list.
            ''' </summary>
            Protected Sub AddAndSave(cm As CurrentMessage)


                Me._dictcm.Add(cm.PrimaryKey, cm)

                cm.UpdateMessageData()
                NMLogic.DataBaseSaver.ServiceSaver.Inst.SaveMessage(cm, New List(Of UserAvailCM))


            End Sub

            ''' <summary>
            ''' Matches stored messages whose NEReverseIdentifier equals cm.NotifyIdentifier and
            ''' whose ZoneId equals cm.ZoneId. For example, with cm in zone 3, a stored zone-3
            ''' message with the matching reverse identifier is returned, but the same message in
            ''' zone 4 is not. Matches are marked for deletion with no cancel source while being
            ''' collected, but stay in the dictionary.
            ''' </summary>
            Public Overridable Function FindMessagesTobeReversed(cm As CurrentMessage) As List(Of CurrentMessage)
                Dim lst As New List(Of CurrentMessage)

                For Each mtest In Me._dictcm.Values

                    If Not mtest Is Nothing Then
                        If cm.NotifyIdentifier = mtest.NEReverseIdentifier Then
                            If mtest.ZoneId = cm.ZoneId Then
                                mtest.SetToBedeleted(NMApp.Misc.CancelSources.None)
                                lst.Add(mtest)
                            End If

                        End If
                    End If
                Next

                Return lst
            End Function


            ''' <summary>
            ''' Without a parent handler the message is neither initialized nor spawned, and no list
            ''' change is raised. A message without an EscalationGroup_Parent is not stored at all.
            ''' A receive time of 1900-01-01 counts as unset and is replaced with Now. Here the save
            ''' happens before the dictionary Add, so a repeated PrimaryKey throws only after the
            ''' message is saved.
            ''' </summary>
            Public Overridable Sub AddMessageSpawn(cm As CurrentMessage)

                If Not Me._parent Is Nothing Then
                    Me._parent.InitMessage(cm)
                    cm.IMH = Me._parent
                End If
                If Not cm.EscalationGroup_Parent Is Nothing Then

                    If cm.Time_Received = New DateTime(1900, 1, 1) Then
                        cm.Time_Received = Now

                    End If

                    cm.UpdateMessageData()
                    NMLogic.DataBaseSaver.ServiceSaver.Inst.SaveMessage(cm, New List(Of UserAvailCM))

                    Me._dictcm.Add(cm.PrimaryKey, cm)

                    If Not Me._parent Is Nothing Then

                        cm.SpawnEscalations()
                        Me._parent._parent.OnListChange()

                    End If
                End If
            End Sub

            ''' <summary>
            ''' Returns a fresh list of stored messages that report no UA parent through
            ''' HasUaparent.
            ''' </summary>
            Public Function GetUnallocated() As List(Of CurrentMessage)


                Dim lst As New List(Of CurrentMessage)

                For Each cm In Me._dictcm.Values
                    If Not cm.HasUaparent Then
                        lst.Add(cm)
                    End If

                Next

                Return lst

            End Function

        End Class


    End Class


End Class
