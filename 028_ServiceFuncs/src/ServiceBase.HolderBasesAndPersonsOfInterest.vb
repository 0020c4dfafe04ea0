' Turns incoming current messages into alert messages and keeps per-type lists of live messages
' for the MessageHandler. AlertHandlerBase loads the alerts of one AlertTypes value and builds an
' alert message when an alert covers the message's zone and the subclass supplies an attachment.
' PersonsofInterestHandler attaches CustomerFirstCard rows on a member's first call and records
' that call as a TierCall; its MemberClearHandler clears the TierCall table on a per-day schedule.
' CurrentMessageHolderBase owns a list of CurrentMessage objects that are added, saved, flagged
' and later removed, and QueCountWarnHandler uses it to spawn alerts when the queue grows past
' per-alert thresholds. Init must run before the main-thread calls, and Refresh reloads from the
' database.
Imports NMLogic.DataBaseSaver
Imports SQLLib.Serv
Imports SQLLib.Utils
Imports GPI.Dates
Imports System.ServiceProcess
Imports DAL.OBJ
Imports DAL.Interfaces
Imports ADebug
Imports UpgraderApp
Imports PelroLia
Imports NMApp

Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions, SQLLib.Serv.Init.IWinServFunctions, UpgraderApp.Registration.IRegGrandparent, PelroLia.FileClient.IGrandParent

#Region "MessageHandler declaration"
    Partial Public Class MessageHandler
        Inherits FileWriterObject
        Implements IMessageHandler

        Partial Private Class MessageRemover
            Partial Public Class ClosingCalls

                ''' <summary>
                ''' Returns True at the first entry of _lst whose event type matches, whose machine
                ''' group's NFC tag equals cancellingMachineId, and which contains cm's machine. If
                ''' no entry passes all three checks, the two flags record the furthest check
                ''' reached by any entry and select the log message.
                ''' </summary>
                Public Function ContainsMachineandNFCTag(ByVal cm As CurrentMessage, ByVal cancellingMachineId As String) As Boolean
                    Dim eventmatched As Boolean
                    Dim nfccancelmatched As Boolean

                    For Each cml As CMCancelLogic In _lst
                        If cml.EventIsCorrectPlayerAlertType(cm.NotifyEvent_Parent) Then
                            eventmatched = True


                            ' The IsNot Nothing guard lets entries with no machine group fall
                            ' through instead of throwing.
                            If cml.NotifyMachineGroup_Parent IsNot Nothing AndAlso cml.NotifyMachineGroup_Parent.NFCTagId = cancellingMachineId Then
                                'check if machine id is in sequence
                                nfccancelmatched = True
                                If cml.ContainsMachine(cm.Machine_ID) Then
                                    Return True
                                End If
                            End If
                        End If
                    Next

                    ' Example: one entry matches the event but no entry has the NFC tag, so
                    ' eventmatched is True and nfccancelmatched is False, and the "Cannot find
                    ' cancellingMachineId" text is sent.
                    Dim errstring As String = " Machineid " & cm.Machine_ID & " cancellingMachineId " & cancellingMachineId
                    If Not eventmatched Then
                        SB.Send("CancelGroupsContain ,Cannot find eventype for " & errstring)
                    ElseIf Not nfccancelmatched Then
                        SB.Send("CancelGroupsContain ,Cannot find cancellingMachineId for " & errstring)
                    Else
                        SB.Send("CancelGroupsContain ,Cannot find MachineId in cancel group for" & errstring)
                    End If

                    Return False

                End Function


            End Class
        End Class


        ''' <summary>
        ''' Holds one alert type's Alert rows. Subclasses supply the type, the object to attach and
        ''' the periodic work.
        ''' </summary>
        Public MustInherit Class AlertHandlerBase
            Protected _MessageHandler As MessageHandler
            Protected _AlertList As New List(Of Alert)

            ' Abstract properties and methods
            Protected MustOverride ReadOnly Property GetalertType As AlertTypes
            Protected MustOverride Function GetAttach(ByVal cm As CurrentMessage, ByVal dtnow As Date) As Object
            Public MustOverride Sub RunOnMainThread(ByVal dtnow As Date)

            Friend Sub New(ByVal msgHandler As MessageHandler)
                _MessageHandler = msgHandler
            End Sub

            Friend Overridable Sub Refresh()
                ' Replaces the whole list, so alerts removed from the database disappear here too.
                _AlertList = Alert.DB.GetAllFromType(GetalertType)
            End Sub

            Public Overridable Sub Init()
                _AlertList = Alert.DB.GetAllFromType(GetalertType)
            End Sub

            ''' <summary>
            ''' Returns Nothing unless both an alert covers the zone and GetAttach gives a non-null
            ''' object. Subclasses decide through GetAttach whether a message qualifies.
            ''' </summary>
            Public Overridable Function CreateMessageAlert(ByVal cm As CurrentMessage, ByVal dtnow As Date) As CurrentMessage
                Dim foundAlert = GetAlert(cm, dtnow)
                If foundAlert IsNot Nothing Then
                    Dim fct = GetAttach(cm, dtnow)
                    If fct IsNot Nothing Then
                        Return cm.BuildAlertMessage(fct, foundAlert, Now)
                    End If

                End If
                Return Nothing
            End Function

            ''' <summary>
            ''' The first alert in list order that contains the zone wins, so when alerts overlap on
            ''' a zone, the later ones are never chosen.
            ''' </summary>
            Protected Overridable Function GetAlert(ByVal cm As CurrentMessage, ByVal dtnow As Date) As Alert
                For Each ale As Alert In _AlertList
                    If ale.ContainsZonepk(cm.ZoneId) Then
                        Return ale
                    End If
                Next
                Return Nothing
            End Function


        End Class

        ''' <summary>
        ''' Owns the in-memory list of messages for one holder type. Subclasses fill it through
        ''' AddAndSave or AddMessageSpawn and reload it in Init and Refresh.
        ''' </summary>
        Public MustInherit Class CurrentMessageHolderBase
            Protected _MessageHandler As MessageHandler

            Protected _cmList As New List(Of CurrentMessage)

            Friend MustOverride Sub Refresh()
            Public MustOverride Sub Init()
            Public MustOverride Sub RunOnMainThread(ByVal dtnow As Date)

            Friend Sub New(ByVal msgHandler As MessageHandler)
                _MessageHandler = msgHandler
            End Sub

            ''' <summary>
            ''' Adds the message to the list, then persists it with an empty user-availability list.
            ''' </summary>
            Protected Sub AddAndSave(ByVal cm As CurrentMessage)
                _cmList.Add(cm)
                cm.UpdateMessageData()
                ServiceSaver.Inst.SaveMessage(cm, New List(Of UserAvailCM))

            End Sub


            ''' <summary>
            ''' Flags each match for deletion as a side effect but leaves it in _cmList.
            ''' AddtoDeleteListRemoveandLocally or RemoveLocally removes it later because they check
            ''' ToBeDeleted. A match needs the same zone and a reverse identifier equal to cm's
            ''' notify identifier.
            ''' </summary>
            Public Overridable Function FindMessagesTobeReversed(ByVal cm As CurrentMessage) As List(Of CurrentMessage)
                Dim lstOut As New List(Of CurrentMessage)
                For Each c As CurrentMessage In _cmList
                    If c IsNot Nothing AndAlso cm.NotifyIdentifier = c.NEReverseIdentifier AndAlso c.ZoneId = cm.ZoneId Then 'as this called form acknowledge function, user has acknowledged
                        c.SetToBedeleted(Misc.CancelSources.deleteall)
                        lstOut.Add(c)
                    End If
                Next
                Return lstOut
            End Function

            ''' <summary>
            ''' used to add new messages from escaltions or other host event triggered  messages
            ''' </summary>
            ''' <param name="cm"></param>
            Public Overridable Sub AddMessageSpawn(ByVal cm As CurrentMessage)
                ' Without a handler the message is neither initialised nor linked back, and no
                ' escalations or list-change notice follow.
                If _MessageHandler IsNot Nothing Then
                    _MessageHandler.InitMessage(cm)
                    cm.IMH = _MessageHandler
                End If

                ' Only messages with an escalation group are kept and saved. Any other message is
                ' dropped without notice.
                If cm.EscalationGroup_Parent IsNot Nothing Then
                    _cmList.Add(cm)
                    cm.UpdateMessageData()
                    ServiceSaver.Inst.SaveMessage(cm, New List(Of UserAvailCM))

                    If _MessageHandler IsNot Nothing Then
                        ' Escalations are spawned only after the message is listed and saved, and
                        ' then the parent is told the list changed.
                        cm.SpawnEscalations()
                        _MessageHandler._parent.OnListChange()
                    End If
                End If
            End Sub


            ''' <summary>
            ''' Messages without a UA parent. GetAllocated returns the complement, so together the
            ''' two split _cmList.
            ''' </summary>
            Public Function GetUnallocated() As List(Of CurrentMessage)
                Dim lstout As New List(Of CurrentMessage)
                For Each cm As CurrentMessage In _cmList
                    If Not cm.HasUaparent Then
                        lstout.Add(cm)
                    End If
                Next
                Return lstout
            End Function

            Public Function GetAllocated() As List(Of CurrentMessage)
                Dim lstout As New List(Of CurrentMessage)
                For Each cm As CurrentMessage In _cmList
                    If cm.HasUaparent Then
                        lstout.Add(cm)
                    End If
                Next
                Return lstout
            End Function

            ''' <summary>
            ''' Returns Nothing when no message has the key, because the function ends without a
            ''' Return.
            ''' </summary>
            Public Function GetMessageByPK(ByVal cmpk As Integer) As CurrentMessage
                For Each cm As CurrentMessage In _cmList
                    If cm.PrimaryKey = cmpk Then
                        Return cm
                    End If
                Next
            End Function


            ''' <summary>
            ''' Appends to the caller's list without clearing it, so repeated calls across holders
            ''' collect every holder's messages.
            ''' </summary>
            Public Overridable Sub AddAllToList(ByVal lst As List(Of CurrentMessage))
                For Each cm As CurrentMessage In _cmList
                    lst.Add(cm)
                Next
            End Sub

            ''' <summary>
            ''' A message is removed only if it is both in the list and flagged ToBeDeleted. Others
            ''' in lstdelete stay.
            ''' </summary>
            Public Overridable Sub RemoveLocally(ByVal lstdelete As List(Of CurrentMessage))
                For Each cm As CurrentMessage In lstdelete
                    If _cmList.Contains(cm) AndAlso cm.ToBeDeleted Then
                        _cmList.Remove(cm)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Iterates over a copy, because removing from _cmList inside a For Each over it would
            ''' throw InvalidOperationException. Flagged messages move from the list to lstdelete.
            ''' </summary>
            Public Overridable Sub AddtoDeleteListRemoveandLocally(ByVal lstdelete As List(Of CurrentMessage))
                'lstdelete is a list of currentmessages that must be deleted or to be removed
                Dim lst As New List(Of CurrentMessage)
                For Each cm As CurrentMessage In _cmList
                    lst.Add(cm)
                Next
                For Each cm As CurrentMessage In lst
                    If cm.ToBeDeleted Then
                        _cmList.Remove(cm)
                        lstdelete.Add(cm)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' IndexOf compares with Equals, so this returns the stored instance equal to cm, or
            ''' Nothing when absent.
            ''' </summary>
            Public Function FindMessage(ByVal cm As CurrentMessage) As Object
                Dim i As Integer = _cmList.IndexOf(cm)
                If i > -1 Then
                    Return _cmList(i)
                End If
            End Function

            ''' <summary>
            ''' used to the next level for an automatic escalation
            ''' </summary>
            ''' <param name="cmcheck"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Overridable Function FindCMOtherType(ByVal cmcheck As CurrentMessage, ByRef bFirstatmachine As Boolean) As CurrentMessage
                ' Looks on cmcheck's machine for an allocated message with a different event and
                ' key. bFirstatmachine is only ever set to True here, so the caller must
                ' initialise it. Because the method returns early, the flag is set only if cmcheck
                ' comes before the match in list order.
                For Each cm As CurrentMessage In _cmList
                    If cm.Machine_ID = cmcheck.Machine_ID Then
                        If cm.PrimaryKey = cmcheck.PrimaryKey Then
                            bFirstatmachine = True
                        End If
                        If cm.NotifyEventPK <> cmcheck.NotifyEventPK AndAlso cm.PrimaryKey <> cmcheck.PrimaryKey Then
                            If cm.HasUaparent Then
                                Return cm
                            End If
                        End If
                    End If
                Next
                Return Nothing
            End Function


        End Class

        ''' <summary>
        ''' Persons-of-interest alerts. A message qualifies only on a member's first card call and
        ''' only when that member has a CustomerFirstCard row, which becomes the attachment.
        ''' </summary>
        Public Class PersonsofInterestHandler
            Inherits AlertHandlerBase
            Private _dictCFCard As New Dictionary(Of String, CustomerFirstCard)
            Private _MemberClearHandler As New MemberClearHandler 'handler to clear out members for member paged agents.

            Friend Sub New(ByVal msgHandler As MessageHandler)
                MyBase.New(msgHandler)

            End Sub


            Public ReadOnly Property dictCFCard As Dictionary(Of String, CustomerFirstCard)
                Get
                    Return _dictCFCard
                End Get

            End Property
            Protected Overrides ReadOnly Property GetalertType As AlertTypes
                Get
                    Return AlertTypes.PersonofInterest
                End Get
            End Property

            Public Overrides Sub Init()
                MyBase.Init()
                UpdateDictFC()
            End Sub

            ''' <summary>
            ''' Rebuilds the MemberId-keyed card map from the database. The first row per member is
            ''' kept and later duplicates are only logged.
            ''' </summary>
            Private Sub UpdateDictFC()
                Dim laf As List(Of CustomerFirstCard) = CustomerFirstCard.DB.Getall()

                _dictCFCard.Clear()
                For Each alf As CustomerFirstCard In laf
                    If Not _dictCFCard.ContainsKey(alf.MemberId) Then
                        _dictCFCard.Add(alf.MemberId, alf)
                    Else
                        DF.DebugWrite("Duplicate memberid in Custmer First Card Table " & alf.MemberId)
                    End If
                Next
            End Sub


            ''' <summary>
            ''' The only periodic work is the schedule check that may clear TierCall rows.
            ''' </summary>
            Public Overrides Sub RunOnMainThread(ByVal dtnow As Date)
                _MemberClearHandler.ClearTiersatTime(dtnow)
            End Sub

            Public Function ReverseFirstCard(ByVal cm As DAL.OBJ.CurrentMessage) As Boolean

            End Function

            ''' <summary>
            ''' Reloads alerts, then the site settings used for clearing, then the card map.
            ''' </summary>
            Friend Overrides Sub Refresh()
                MyBase.Refresh()


                _MemberClearHandler.Refresh()

                UpdateDictFC()
            End Sub

            ''' <summary>
            ''' A MemberidInt of -1 returns early, leaving FirstCardFound as it was. When the
            ''' database reports a first call, an incomplete TierCall stamped Now is saved for the
            ''' member and group.
            ''' </summary>
            Friend Sub UpdateFirstCardCheck(ByVal cm As CurrentMessage)
                Dim mg As MemberGroup = cm.MemberGroup_Parent

                Dim iCurMemberid As Integer = cm.MemberidInt
                If iCurMemberid = -1 Then Exit Sub

                cm.FirstCardFound = TierCall.DB.IsFirstMemberCall(iCurMemberid)


                'first card check
                If cm.FirstCardFound Then
                    Dim tc As New TierCall
                    tc.VisitTime = Now
                    tc.MemberGroup_Parent = mg

                    tc.Memberid = iCurMemberid
                    tc.IsComplete = False

                    TierCall.DB.SaveObject(tc)
                End If

            End Sub


            ''' <summary>
            ''' UpdateFirstCardCheck runs, and may save a TierCall, even when the member has no
            ''' card. The card is returned only if it exists and FirstCardFound is True.
            ''' </summary>
            Protected Overrides Function GetAttach(ByVal cm As CurrentMessage, ByVal dtnow As Date) As Object
                If cm.Memberid = "" Then Return Nothing

                UpdateFirstCardCheck(cm)
                If _dictCFCard.ContainsKey(cm.Memberid) Then
                    Dim cf As CustomerFirstCard = _dictCFCard(cm.Memberid)
                    If cm.FirstCardFound Then
                        Return cf
                    End If
                End If

                Return Nothing

            End Function

            ''' <summary>
            ''' Keeps a SiteInfo snapshot taken at construction and on Refresh, and runs the
            ''' tier-clearing schedule against it.
            ''' </summary>
            Public Class MemberClearHandler

                Private _si As SiteInfo
                Private _LastClear As Date = EMPTYDATE

                Private _TimeGetter As ITimeGetter
                Public Sub New()
                    _si = SiteInfo.DB.GetSiteInfo
                End Sub

                Public Sub Refresh()
                    _si = SiteInfo.DB.GetSiteInfo
                End Sub


                Friend Function ClearTiersatTime(ByVal dtnow As Date) As Boolean
                    Return ClearTiersatTime(dtnow, _si)
                End Function

                ''' <summary>
                ''' MemberClearsPerDay of 0 disables clearing. Otherwise the interval is one day
                ''' divided by that count, for example 4 per day gives 6 hours. Returns True only
                ''' when TierCall was cleared.
                ''' </summary>
                Public Shared Function ClearTiersatTime(ByVal dtnow As Date, ByVal si As SiteInfo) As Boolean
                    If si.MemberClearsPerDay = 0 Then Return False
                    ' Once a last clear time exists, clearing happens when a full interval has
                    ' passed since it. Example: last 06:00 with a 6-hour interval exits at 11:59
                    ' and clears at 12:00 or later, stamping dtnow.
                    If si.LastClearTime > EMPTYDATE Then
                        Dim ts As New TimeSpan(1, 0, 0, 0)
                        Dim tsNext As New TimeSpan(CLng(ts.Ticks / si.MemberClearsPerDay))

                        ' Exit Function returns the Boolean default, False.
                        If si.LastClearTime + tsNext > dtnow Then Exit Function

                        si.LastClearTime = dtnow

                        SiteInfo.DB.SaveObjectOneProperty(si, SiteInfo.Prop.LastClearTime)
                        TierCall.DB.Clearall()
                        Return True
                    Else
                        ' With no last clear time, the schedule is anchored on the time of day of
                        ' TimeMemberClear.
                        Dim ts As New TimeSpan(1, 0, 0, 0)

                        ts = New TimeSpan(CLng(ts.Ticks / si.MemberClearsPerDay))
                        Dim tsticks As Long = ts.Ticks
                        Dim dtstart As Date
                        dtstart = dtnow.Date + si.TimeMemberClear.TimeOfDay

                        ' Before today's anchor time, the anchor moves back to yesterday's, so the
                        ' elapsed time below is never negative.
                        If dtnow < dtstart Then
                            dtstart -= New TimeSpan(1, 0, 0, 0)

                        End If
                        ts = (dtnow - dtstart)

                        ' tstotal is the offset into the current interval. Example: anchor 03:00,
                        ' 6-hour interval, now 09:01 gives 6h01m elapsed, and mod 6h leaves 1
                        ' minute.
                        Dim tstotal As Long = ts.Ticks Mod tsticks


                        ' Clears only in the first two minutes after an interval boundary. An
                        ' offset of exactly zero is excluded, so 09:00 sharp does not clear but
                        ' 09:01 does.
                        If (tstotal < New TimeSpan(0, 2, 0).Ticks) And (tstotal > 0) Then
                            si.LastClearTime = dtnow
                            SiteInfo.DB.SaveObjectOneProperty(si, SiteInfo.Prop.LastClearTime)
                            TierCall.DB.Clearall()
                            Return True
                        Else
                            ' Records the start of the current interval, for example 09:00 at
                            ' 10:00. Later calls normally take the first branch and clear one
                            ' interval after it.
                            si.LastClearTime = dtnow - New TimeSpan(tstotal)
                            SiteInfo.DB.SaveObjectOneProperty(si, SiteInfo.Prop.LastClearTime)


                        End If
                    End If
                    Return False
                End Function

                ''' <summary>
                ''' Splits minutes into days, hours and minutes with truncation. Example: 1500 gives
                ''' 1 day, 60 minutes left, then 1 hour and 0 minutes.
                ''' </summary>
                Private Function GetTsFromMinutes(ByVal mins As Integer) As TimeSpan

                    Dim ndays As Integer = CInt(Fix(mins / 1440))
                    mins -= ndays * 60 * 24
                    Dim hr As Integer = CInt(Fix(mins / 60))
                    mins -= hr * 60

                    Return New TimeSpan(ndays, hr, mins, 0)

                End Function

                ''' <summary>
                ''' Falls back to the system clock when no ITimeGetter is set.
                ''' </summary>
                Private Function gettime() As Date
                    If TimeGetter Is Nothing Then
                        Return Now
                    Else
                        Return TimeGetter.GetTime
                    End If
                End Function

                Public Property TimeGetter As ITimeGetter
                    Get
                        Return _TimeGetter
                    End Get
                    Set(value As ITimeGetter)
                        _TimeGetter = value
                    End Set
                End Property

                ''' <summary>
                ''' Supplies the time that gettime reads in place of Now.
                ''' </summary>
                Public Interface ITimeGetter
                    ReadOnly Property GetTime() As Date
                End Interface
            End Class

        End Class

        Partial Friend Class QueCountWarnHandler
            Inherits CurrentMessageHolderBase

            ''' <summary>
            ''' One counter per GroupCount alert, rebuilt by Init.
            ''' </summary>
            Private _AlertwithCountList As New List(Of AlertwithCount)

            Friend Sub New(ByVal parent As MessageHandler)
                MyBase.New(parent)
            End Sub

            ''' <summary>
            ''' Each pass resets every alert's total and finds the smallest threshold. If the other
            ''' holders' messages reach it, each alert counts them and may spawn an alert message.
            ''' </summary>
            Public Overrides Sub RunOnMainThread(dtnow As Date)


                'Get number that is minimum total over all alert its quecounts, go over the current messages list. we calculate total count for eact alert(so if 8 messages are there in the lsit and alert count is 5 for the current one, nadd 6 for the previous one (as it happens for the next active message, next call cannot take the next call instruction) and add 5 for the next one.., if the total count for any alert goes above threshold, we need to put an alert. Then reset the count only if the number of messages end up below the count total recounted(not actual total coount) for that alert, would work

                'As there is no clean way to up count for calls, we will have to run qrtz for each call in the queui to count the total . so eact call will be queried to see if there are enough ncalls in the que, that would be one way. then we will have to reset it after an alert sent out . Nah, dont need to reset,cos the alert could act only once as que wll drop below the threshold, as long as nmg qrtz is good.

                Dim mincount As Integer = Integer.MaxValue
                'we need to set minimum count for checking. >=maxcount 
                For Each alc As AlertwithCount In _AlertwithCountList
                    ' Zeroes the alert's TotalValue and lowers mincount to its MaxValue. Example:
                    ' thresholds 8 and 5 give 5. With no alerts mincount stays Integer.MaxValue
                    ' and the count check never passes.
                    alc.clearcountgetmin(mincount)
                Next
                ' Collects the messages of the other holders, not this one, as the count source.
                Dim lst As List(Of CurrentMessage) = _MessageHandler.GetCMListExceptforCurrent(Me.GetType, True)
                'get the messages that contain the event we are trying to send the count for and jsut count.But wed use the latest machine que count. 

                'Mapped object on each alert; que count alert type, the counting messages are CurrentMessages not on workbenchList, so we can ignore them. So each CM in the List has cmwith Count object attached. These are holders of the count for each assigned alert and when and count reached, it creates a new message nad deletes the counter for the commessage. Just count the que count for each non misc message apart from the current message. 

                If lst.Count >= mincount Then
                    ' Every alert counts the same message list. Each alert then decides from its
                    ' own total and dtnow whether to fire, and resets afterwards.
                    For Each alc As AlertwithCount In _AlertwithCountList
                        For Each cm As CurrentMessage In lst
                            alc.Incquecount(cm)
                        Next
                        If alc.ShouldCreateAlert(dtnow) Then
                            Dim cmalert As CurrentMessage = BuildQueCountAlert(alc, dtnow)
                            ' AddMessageSpawn keeps and saves the new alert only if it has an
                            ' escalation group parent.
                            AddMessageSpawn(cmalert)
                        End If


                        alc.ResetifbelowCount()

                    Next
                End If


            End Sub


            ''' <summary>
            ''' Clears before reloading so no stale counters survive. Refresh calls this, so
            ''' per-alert state such as the alert date is lost on refresh.
            ''' </summary>
            Public Overrides Sub Init()
                _AlertwithCountList.Clear()
                For Each al As Alert In Alert.DB.GetAllFromType(AlertTypes.GroupCount)
                    _AlertwithCountList.Add(New AlertwithCount(al))
                Next
            End Sub

            Friend Overrides Sub Refresh()
                Init()
            End Sub

            ''' <summary>
            ''' When the alert cannot set a machine id, the message shows the alert name with
            ''' machine id 0. Zone and sequence come from the counter's stored message.
            ''' </summary>
            Private Function BuildQueCountAlert(ByVal alc As AlertwithCount, ByVal dtnow As Date) As CurrentMessage


                Dim cm As New CurrentMessage(OutMessageType.Alert)
                DF.DebugWrite("creating QueCountAlert for " & alc.Alert.NotName)


                If Not alc.Alert.SetMsgmachineId(cm) Then
                    cm.Machine_IDString = alc.Alert.NotName
                    cm.Machine_ID = 0
                End If


                cm.NotifyEvent_Parent = alc.Alert.NotifyEvent_Parent

                cm.Zone_Parent = alc.CM.Zone_Parent
                cm.ZoneSequence_Parent = alc.CM.ZoneSequence_Parent


                cm.Time_Received = dtnow
                cm.Alert_Parent = alc.Alert

                Return cm

            End Function

            Partial Private Class AlertwithCount
                ''' <summary>
                ''' The alert whose TotalValue and MaxValue hold this counter's running count and
                ''' threshold.
                ''' </summary>
                Private _Alert As Alert
                Private _dateAlerted As Date = EMPTYDATE
                Private _cm As CurrentMessage

                Public Sub New(ByVal alert As Alert)
                    _Alert = alert
                End Sub

                ''' <summary>
                ''' Called once per alert per pass. mincount passes through by reference so it ends
                ''' as the lowest MaxValue.
                ''' </summary>
                Friend Sub clearcountgetmin(ByRef mincount As Integer)
                    _Alert.TotalValue = 0
                    mincount = Math.Min(_Alert.MaxValue, mincount)
                End Sub

                Public ReadOnly Property Alert() As Alert
                    Get
                        Return _Alert
                    End Get
                End Property

            End Class

        End Class
    End Class
#End Region
End Class
