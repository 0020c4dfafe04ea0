' Tracks one logged-in user's live availability (device string, zone and notification lists, calls
' held, break state, online status) and decides whether that user may take a message under a given
' escalation. Routing goes through CheckCanHandle or CanHandleQMessage, which gate on
' CheckAvaiable or break state and then chain CheckNots, CheckZones or CheckVenue, and
' CheckUserGroup. Those checks read string arrays split lazily from the comma-separated Zones and
' NotifyEvents text, so ResetZoneList and ResetNotificationList must run whenever that text
' changes. Calls held are UserAvailCM links in _UserAvailCM_List; AddCurrentmessage, RemoveCm,
' RemoveCall and RemoveAllCMS keep that list and the message side in step. SetOnline and
' SetOnline2 derive device availability and online state from a position-keyed device lookup,
' while UpdateFromLoginUSA applies login-status changes, saves them through the user handler and
' pages a summary.
Imports GPI
Imports ADebug
Imports DebugSettings
Imports SQLLib
Imports NMApp.Formatting
Imports NMApp.DeviceTypes
Imports System.Drawing

Imports DORMERIX.Dicts
Imports NMApp
Imports NMApp.EscalationType


Namespace OBJ
''' <summary>
''' Sorting a list of these with the default comparer uses CompareTo, which orders by
''' LastAvailableTime, so the user who has been available longest comes first.
''' </summary>
Public Class UserAvailable : Inherits SqlObject : Implements NMApp.IDeviceHolder : Implements IComparable(Of UserAvailable) : Implements DAL.Interfaces.IHasdevice2 : Implements NMApp.Users.IUsericonNames

    ''' <summary>
    ''' Keys of queued messages this user has already been matched to by CanHandleQMessage; created
    ''' on first add, and an entry blocks a second match for the same message until
    ''' RemoveFromQMHandled drops it.
    ''' </summary>
    Public _lstQMessagePK As List(Of Integer)

    ''' <summary>
    ''' Cached split of Zones; entries stay strings, so every lookup converts the message key with
    ''' CStr and needs an exact text match. It is Nothing until first read or a reset.
    ''' </summary>
    Private _ZonePKList() As String
    ''' <summary>
    ''' Cached split of NotifyEvents, built and compared the same way as the zone array.
    ''' </summary>
    Private _NotifyPKLIst() As String
    ''' <summary>
    ''' Integer form of _NotifyGroups, parsed on the first read of NotifyGroupPkLIst.
    ''' </summary>
    Private _NotifyGroupPkLIst As List(Of Integer)
    ''' <summary>
    ''' Keys of messages this user rejected or passed up the escalation chain;
    ''' HasRejectedOrSentToEscalation reads it so CheckCanHandle and AlreadyAtmachineCanHandle
    ''' refuse those messages again.
    ''' </summary>
    Private _lstCMPksRejectedOrEscalated As List(Of Integer)
    ''' <summary>
    ''' Set only by SetOnline and SetOnline2; while it is False, CanHandleQMessage refuses every
    ''' message and CheckAvaiable applies its mobile-only online test.
    ''' </summary>
    Private _HasDevicesAvailable As Boolean

    ''' <summary>
    ''' Zone key to TimeInZone, built by UpdateTimeinZoneDictionary and handed out by
    ''' TimesInZoneDict; it stays Nothing until the first update.
    ''' </summary>
    Dim _dictTiz As Dictionary(Of Integer, TimeInZone)
    ''' <summary>
    ''' Display text of device names, assembled through ClearNames, AppendToName and
    ''' AddOtherDatatoDeviceNames.
    ''' </summary>
    Private _ServiceDevices As String
#Region "Members"

    Dim _userName As String = ""
    ''' <summary>
    ''' Comma-separated device keys laid out by position, where DeviceHelper.GetStringPos gives each
    ''' device type's slot; an empty or non-numeric slot means no device of that type. Example
    ''' ",12,,7": slot 1 holds 12 and slot 3 holds 7.
    ''' </summary>
    Protected _Devices As String = ""
    Protected _ServiceDevice_Parent As ServiceDevice
    ''' <summary>
    ''' Stays False until the first SetOnlineIfDifferent call, so that first call always takes the
    ''' value and reports a change.
    ''' </summary>
    Dim _OnlinestatusSet As Boolean = False
    Private _UserHandler As IUserhandler
    ''' <summary>
    ''' Shared name list created on first read of Prop.
    ''' </summary>
    Private Shared _Prop As XProp
    Protected _NMUser_Parent As NMUser
    Private Shared _nProp As ndProp
#End Region

    ''' <summary>
    ''' Returns False when nothing has been recorded yet, so a fresh user is never blocked here.
    ''' </summary>
    Private Function IsQMAlreadyDone(cm As CurrentMessage) As Boolean
        If _lstQMessagePK Is Nothing Then Return False
        Return _lstQMessagePK.Contains(cm.PrimaryKey)
    End Function

    ''' <summary>
    ''' Creates the list on first use and adds each key at most once.
    ''' </summary>
    Private Function AddtoQuedMesssageHandled(cm As CurrentMessage)
        If _lstQMessagePK Is Nothing Then _lstQMessagePK = New List(Of Integer)
        If Not _lstQMessagePK.Contains(cm.PrimaryKey) Then _lstQMessagePK.Add(cm.PrimaryKey)
    End Function

    ''' <summary>
    ''' Without this call the user stays excluded from the same queued message for as long as the
    ''' object lives.
    ''' </summary>
    Public Sub RemoveFromQMHandled(cm As CurrentMessage)
        If _lstQMessagePK Is Nothing Then Return
        If _lstQMessagePK.Contains(cm.PrimaryKey) Then _lstQMessagePK.Remove(cm.PrimaryKey)
    End Sub

    ''' <summary>
    ''' Check order: already matched, no device available, then on a break, break pending or logging
    ''' out after the call, then notification, zone unless the type is Any_Zone, then group. A True
    ''' result records the message, so an immediate second call for the same message returns False.
    ''' Unlike CheckCanHandle it does not look at the rejected list, reservation or target type.
    ''' </summary>
    Public Function CanHandleQMessage(cm As CurrentMessage, esc As Escalation, logger As IDebugBase) As Boolean

        If IsQMAlreadyDone(cm) Then Return False


        If Not _HasDevicesAvailable Then Return False
        Dim bret As Boolean = False
        ' VB Or evaluates all three operands; each is a plain field or property read, so any one
        ' being set refuses the message.
        If _Break_Parent IsNot Nothing Or BreakIsPending Or Log_Out_After_Call Then Return bret

        ' Any_Zone skips the zone test, so a user logged into any zone qualifies once notification
        ' and group match.
        If esc.EscalationType = NMApp.EscalationType.Any_Zone Then
            If CheckNots(cm) Then bret = CheckUserGroup(cm, esc, logger)
        Else
            If CheckNots(cm) Then If CheckZones(cm) Then bret = CheckUserGroup(cm, esc, logger)
        End If
        If bret Then AddtoQuedMesssageHandled(cm)
        Return bret
    End Function

    ''' <summary>
    ''' When no escalation is passed, the message's first escalation is used, and a message without
    ''' one is refused with a debug line. A message this user rejected or escalated is refused next,
    ''' then CheckAvaiable must pass before the escalation type picks the checks. Example: a zones
    ''' escalation, message event 5, NotifyEvents "3,5", message zone 9, Zones "9": both text
    ''' matches succeed and the result comes from CheckUserGroup.
    ''' </summary>
    Public Function CheckCanHandle(cm As CurrentMessage, esc As Escalation, logger As IDebugBase, Optional serviceDeviceFinder As IServiceDeviceFinder = Nothing) As Boolean
        If esc Is Nothing Then esc = cm.FirstEscalation
        If esc Is Nothing Then
            ADebug.DebugBase.Current?.DebugWrite("No elscalation checkcanHandle")
            Return False

        End If


        If Me.HasRejectedOrSentToEscalation(cm) Then Return False
        If CheckAvaiable(cm, esc, serviceDeviceFinder) Then

            Select Case esc.EscalationType
                ' Type value 3 tests notification and group only, with no zone or venue test.
                Case 3
                    If CheckNots(cm) Then Return CheckUserGroup(cm, esc, logger)
                Case EscalationType.zones
                    If CheckNots(cm) AndAlso CheckZones(cm) Then
                            Return CheckUserGroup(cm, esc, logger)
                        End If
                ' Venue escalation matches on the venue of the message zone, via _dictVenue,
                ' instead of the zone itself.
                Case EscalationType.Venue
                    If CheckNots(cm) Then If CheckVenue(cm) Then Return CheckUserGroup(cm, esc, logger)
                ' Repeat calls go only to the user already attached to the message; a message with
                ' no user yet is refused and logged.
                Case repeatcall
                    If cm.HasUaparent Then
                        Return cm.IsSameUser(Me)
                    Else
                        DebugBase.Current?.DebugWrite("Attempting to add repeat call message before user allocated")
                        Return False
                    End If
                ' Priority callouts also need the attached user, but a message without one falls
                ' through to the final False without logging.
                Case EscalationType.prioritycallout
                    If cm.HasUaparent Then
                        Return cm.IsSameUser(Me)
                    End If
            End Select
        End If
        ' Reached when availability fails, a type check fails, or the escalation type matches none
        ' of the cases.
        Return False


    End Function

    Public Function ShouldIgnoreonlinestatus(serviceDeviceFinder As IServiceDeviceFinder) As Boolean


    End Function

    ''' <summary>
    ''' With no device available, a user whose only device sits in the SMS slot is refused while
    ''' offline; a finder, when given, is asked for that device first. Otherwise the result depends
    ''' on reservation and target type. The ByRef order matters: HasOnlyMobileDevice fills di with
    ''' the key and ids with the slot, and GetServiceDevice takes slot then key.
    ''' </summary>
    Protected Overridable Function CheckAvaiable(cm As CurrentMessage, esc As Escalation, serviceDeviceFinder As IServiceDeviceFinder) As Boolean
        If Not _HasDevicesAvailable Then

            Dim di As Integer = -1
            Dim ids As Integer
            If HasOnlyMobileDevice(di, ids) Then
                If (serviceDeviceFinder IsNot Nothing) Then
                    If di <> -1 Then
                        Dim sd As ServiceDevice = serviceDeviceFinder.GetServiceDevice(ids, di)
                        If Not IsOnline And Not sd.IgnoreOnlineStatus Then
                            Return False
                        End If
                    End If
                End If
                If Not IsOnline Then Return False
            End If

        End If
        ' A reserving escalation accepts only a fully free user: no break, none pending, no logout
        ' after call and no calls held. A user free apart from holding calls marks the message
        ' UserLoggedInButBusy so callers can tell busy from unavailable.
        If esc.ShouldReserve = ShouldReserve.true Then
            If _Break_Parent Is Nothing And Not BreakIsPending And Not Log_Out_After_Call Then
                If Not HasCurrentMessages Then Return True
                cm.UserLoggedInButBusy = True
            End If
            Return False
        End If
        ' NextAvailable needs no break or pending break and no calls, but unlike reservation it
        ' ignores Log_Out_After_Call. Attendant and UserGroup always pass, and Machine passes only
        ' for the user already on the message.
        Select Case esc.UserTargetType
            Case UserTargetType.NextAvailable

                If _Break_Parent Is Nothing And Not BreakIsPending Then
                    If Not HasCurrentMessages Then Return True
                End If
                Return False

            Case UserTargetType.Attendant
                Return True
            Case UserTargetType.Machine
                Return cm.IsSameUser(Me)
            Case UserTargetType.UserGroup
                Return True
        End Select
        Return False

    End Function

    ''' <summary>
    ''' Needs BuildVenueDictionary to have run, since it reads _dictVenue directly with the venue id
    ''' of the message zone.
    ''' </summary>
    Private Function CheckVenue(cm As CurrentMessage) As Boolean


        If _dictVenue.ContainsKey(cm.Zone_Parent.Venue_Id) Then
            Return True


        End If


        Return False
    End Function
    ''' <summary>
    ''' Group membership is decided by the NMUser; with no NMUser attached the user never qualifies.
    ''' </summary>
    Private Function CheckUserGroup(cm As CurrentMessage, esc As Escalation, logger As IDebugBase) As Boolean


        If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.ContainsGroup(esc)


        Return False
    End Function

    ''' <summary>
    ''' Compares the zone key as text against the split Zones entries, so Zones "3,12" matches zone
    ''' 12 but not zone 1.
    ''' </summary>
    Private Function CheckZones(cm As CurrentMessage) As Boolean

        If ZonePKList.Contains(CStr(cm.Zone_Parent.PrimaryKey)) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same exact text match as CheckZones, here against the notification event key of the message.
    ''' </summary>
    Private Function CheckNots(cm As CurrentMessage) As Boolean


        If NotifyPKList.Contains(CStr(cm.NotifyEventPK)) Then

            Return True
        End If


        Return False
    End Function

    ''' <summary>
    ''' For a user already at the machine: skips availability and break checks but still refuses
    ''' rejected or escalated messages. It needs _NMUser_Parent to be set, since the group check
    ''' reads it without a null test.
    ''' </summary>
    Function AlreadyAtmachineCanHandle(cm As CurrentMessage, esc As Escalation) As Boolean
        If HasRejectedOrSentToEscalation(cm) Then Return False

        If (CheckNots(cm)) Then
            If CheckZones(cm) Then Return _NMUser_Parent.ContainsGroup(esc)

        End If
        Return False
    End Function

    ''' <summary>
    ''' Rebuilds the cached zone array after Zones changes; without it, zone and venue checks keep
    ''' using the old list.
    ''' </summary>
    Private Sub ResetZoneList()
        _ZonePKList = Zones.Split(",")

    End Sub

    ''' <summary>
    ''' Rebuilds the cached notification array after NotifyEvents changes.
    ''' </summary>
    Private Sub ResetNotificationList()
        _NotifyPKLIst = NotifyEvents.Split(",")


    End Sub


    ''' <summary>
    ''' Splits Zones on first use; an empty Zones gives one empty entry, which no numeric key
    ''' matches.
    ''' </summary>
    Private ReadOnly Property ZonePKList() As String()
        Get
            If _ZonePKList Is Nothing Then _ZonePKList = Zones.Split(",")
            Return _ZonePKList
        End Get
    End Property
    Private ReadOnly Property NotifyPKList() As String()
        Get
            If _NotifyPKLIst Is Nothing Then _NotifyPKLIst = NotifyEvents.Split(",")
            Return _NotifyPKLIst
        End Get
    End Property


    ''' <summary>
    ''' Parsed once from _NotifyGroups on first access.
    ''' </summary>
    Private ReadOnly Property NotifyGroupPkLIst() As List(Of Integer)
        Get

            If _NotifyGroupPkLIst Is Nothing Then _NotifyGroupPkLIst = CR.PropertyConverter.GetIntlistFromString(_NotifyGroups)

            Return _NotifyGroupPkLIst
        End Get
    End Property

    ''' <summary>
    ''' The last numeric entry in the device string wins: "4,,9" gives key 9, which is loaded
    ''' through the service device service. A string with no numeric entry returns Nothing.
    ''' </summary>
    Private Function GetServiceDevice() As ServiceDevice

        Dim pk As Integer = -1


        Dim dev = _Devices.Split(",")
        For N As Integer = 0 To dev.Length - 1
            If IsNumeric(dev(N)) Then
                pk = CInt(dev(N))
            End If
        Next
        If pk <> -1 Then
            Return Serv.ServiceDeviceSv.Inst.GetOneByPk(pk)

        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' When online is required, an offline user still passes if a device is found and that device
    ''' ignores online status; offline with no device is refused. A break, pending break or pending
    ''' logout blocks in every case.
    ''' </summary>
    Public Function CanHandleManualCall(bonlinerequired As Boolean) As Boolean

        If bonlinerequired Then
            If Not IsOnline Then
                Dim sd As ServiceDevice = GetServiceDevice()
                If sd IsNot Nothing Then
                    If Not sd.IgnoreOnlineStatus Then Return False
                Else
                    Return False
                End If
            End If

        End If
        If _Break_Parent IsNot Nothing Or BreakIsPending Or Log_Out_After_Call Then Return False
        Return True
    End Function


    ''' <summary>
    ''' Text match of a notification event key against NotifyEvents, used by
    ''' GetCreateCallCallWarning.
    ''' </summary>
    Function CheckNotspk(npk As Integer) As Boolean
        Return NotifyPKList.Contains(CStr(npk))

    End Function
    ''' <summary>
    ''' Tests the escalation's UserGroup_Parent rather than the escalation itself, and needs
    ''' _NMUser_Parent set.
    ''' </summary>
    Private Function CheckUserGroup(esc As Escalation) As Boolean
        Return _NMUser_Parent.ContainsGroup(esc.UserGroup_Parent)


    End Function

    ''' <summary>
    ''' Integer overload of the zone check, with the same exact text match.
    ''' </summary>
    Private Function CheckZones(zonepk As Integer) As Boolean

        If ZonePKList.Contains(CStr(zonepk)) Then
            Return True
        End If
        Return False
    End Function

    Public Function BuildUserGroupDictionary(nmu As NMUser) As Dictionary(Of Integer, UserGroup)
        Return Nothing

    End Function
    ''' <summary>
    ''' Loads the user's group links from the database and collects the distinct groups by key, then
    ''' returns True as soon as any escalation in the group lists one of them. Example: user in
    ''' groups 2 and 7, an escalation with UserGroupPKs "4,7": True.
    ''' </summary>
    Private Function egContainsUsergroup(eg As EscalationGroup) As Boolean

        Dim dictug As New Dictionary(Of Integer, UserGroup)
        dictug = New Dictionary(Of Integer, UserGroup)
        For Each nml In NMUserUGroup.DB.GetNMUserUGroups(NMUser_Parent)

            If Nothing IsNot nml.UserGroup_Parent Then
                If dictug.ContainsKey(nml.UserGroup_Parent.PrimaryKey) = False Then
                    dictug.Add(nml.UserGroup_Parent.PrimaryKey, nml.UserGroup_Parent)


                End If
            Else


            End If


        Next
        For Each esc In eg.Escalation_List
            Dim lsug = CR.CSV.Converter.Getlist(esc.UserGroupPKs)
            For Each ug In dictug.Values
                If lsug.Contains(ug.PrimaryKey) Then
                    Return True

                End If

            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' Parses Zones to integers on every call instead of using the cached array; a message with no
    ''' zone never matches.
    ''' </summary>
    Private Function CheckUserisinZone(cm As CurMessageUpdate) As Boolean
        Dim llst = CR.CSV.Converter.Getlist(Zones)
        For Each n In llst
            If cm.Zone_Parent IsNot Nothing Then
                If n = cm.Zone_Parent.PrimaryKey Then
                    Return True
                End If
            End If
        Next
        Return False


    End Function
    ''' <summary>
    ''' Collects each reason the user is unsuited and joins them into serr; returns True only when
    ''' there is no reason. Example, two reasons: "Name is already handling a call and does not
    ''' handle this type of call"; three reasons: "Name A, B and C". With no reasons serr stays as
    ''' the name plus a space.
    ''' </summary>
    Public Function GetCreateCallCallWarning(cm As CurMessageUpdate, eg As EscalationGroup, ByRef serr As String) As Boolean

        Dim lstmess As New List(Of String)
        serr = Me.NMUserName & " "

        If Me._UserAvailCM_List.Count > 1 Then
            lstmess.Add("is already handling calls")

        Else
            If _UserAvailCM_List.Count > 0 Then

                lstmess.Add("is already handling a call")

            End If


        End If
        If cm.Zone_Parent IsNot Nothing AndAlso Not CheckUserisinZone(cm) Then

            lstmess.Add("is not logged into " & cm.Zone_Parent.DisplayName)
        End If
        If Not CheckNotspk(cm.NotifyEvent_Parent.PrimaryKey) Then

            lstmess.Add("does not handle this type of call")
        End If

        ' egContainsUsergroup walks Escalation_List, so it is loaded here first when missing.
        If eg.Escalation_List Is Nothing Then eg.GetEscalationList()
        Dim bo = egContainsUsergroup(eg)
        If Not bo Then
            lstmess.Add("does not belong to user groups which handle any of the escalations for this type of call")

        End If
        ' The first reason gets the name prefix, middle ones get a comma, and the last one after
        ' the first gets "and".
        For N As Integer = 0 To lstmess.Count - 1

            If N = 0 Then

                serr = NMUserName & " " & lstmess(0)
            Else

                If N < lstmess.Count - 1 Then

                    serr &= ", " & lstmess(N)
                Else
                    serr &= " and " & lstmess(N)
                End If
            End If
        Next

        Return lstmess.Count = 0
    End Function

    ''' <summary>
    ''' Creates the list on first use and appends without a duplicate check;
    ''' RemoveRejectedorEscalated takes the key back out.
    ''' </summary>
    Public Sub AddRejectedorEscalatedCurrentMessage(cm As CurrentMessage)
        If _lstCMPksRejectedOrEscalated Is Nothing Then
            _lstCMPksRejectedOrEscalated = New List(Of Integer)
        End If
        _lstCMPksRejectedOrEscalated.Add(cm.PrimaryKey)
    End Sub


    ''' <summary>
    '''set when cm is rejected or sent to another level of escalation
    '''when dealing with further escalation levels due to not answering within timeframe
    '''each escalation has a parent cm. This is not the same cmas the one first sent to the user
    ''' hen checking against this list ,against cms already sent to userthe 
    ''' user is released from that cm
    ''' otherwise we geta user prfmance back earlier up the escalation tree
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveRejectedorEscalated(cm As CurrentMessage)
        If _lstCMPksRejectedOrEscalated Is Nothing Then
            Return
        End If
        If _lstCMPksRejectedOrEscalated.Contains(cm.PrimaryKey) Then
            _lstCMPksRejectedOrEscalated.Remove(cm.PrimaryKey)

        End If
    End Sub


    ''' <summary>
    ''' Being the default property, ua(cm) reads as this check; a Nothing message or an empty
    ''' history gives False.
    ''' </summary>
    Default Public ReadOnly Property HasRejectedOrSentToEscalation(cm As CurrentMessage) As Boolean
        Get
            If _lstCMPksRejectedOrEscalated Is Nothing Then

                Return False
            End If
            If cm IsNot Nothing Then
                Return _lstCMPksRejectedOrEscalated.Contains(cm.PrimaryKey)
            End If
            Return False

        End Get
    End Property

    ''' <summary>
    ''' Deletes this user's row and all of its link rows, then saves escalation and user on each
    ''' former message so the database matches. It takes the links as a parameter because
    ''' RemoveAllCMS empties _UserAvailCM_List before a save.
    ''' </summary>
    Public Sub LogoutandSave(UacmList As List(Of UserAvailCM))
        DB.Delete(Me)
        UserAvailCM.DB.DeletAllFromUA(Me)
        Dim cm As CurrentMessage

        For Each uacm In UacmList

            cm = uacm.CurrentMessage_Parent
            If cm IsNot Nothing Then
                CurrentMessage.DB.SaveObjectTwoProperties(cm, CurrentMessage.Prop.Escalation_Parent, CurrentMessage.Prop.UserAvailable_Parent)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Works on a copy, because removing items from _UserAvailCM_List while looping over it would
    ''' throw. Each message then allows escalation again for its link and drops this user, and
    ''' ReallocatedCm keeps the first such message unless one is already set. Returns the removed
    ''' links for saving.
    ''' </summary>
    Public Function RemoveAllCMS() As List(Of UserAvailCM)
        Dim uacmlist = GetUACMRemovelist()
        For Each uacm In uacmlist
            _UserAvailCM_List.Remove(uacm)
        Next
        Dim cm As CurrentMessage
        For Each uacm In uacmlist
            cm = uacm.CurrentMessage_Parent
            'remove user from cm
            cm.ReallowEscalation(uacm)
            If ReallocatedCm Is Nothing Then ReallocatedCm = cm
            cm.RemoveUser(Me)
        Next
        Return uacmlist
    End Function


    ''' <summary>
    ''' Links message and user in memory only; nothing is saved, and adding the same message twice
    ''' gives two links.
    ''' </summary>
    Friend Function AddCurrentmessage(cm As CurrentMessage, esc As Escalation) As UserAvailCM

        Dim ucm As New UserAvailCM

        ucm.CurrentMessage_Parent = cm
        ucm.UserAvailable_Parent = Me
        ucm.NotifyEvent_ID = cm.NotifyEventPK
        ucm.EscalationPk = esc.PrimaryKey

        If _UserAvailCM_List Is Nothing Then

            _UserAvailCM_List = New List(Of UserAvailCM)


        End If
        _UserAvailCM_List.Add(ucm)
        Return ucm
    End Function

    ''' <summary>
    ''' Loops over a copy so the match can be removed from the live list mid-loop; returns the first
    ''' link for the message, or Nothing.
    ''' </summary>
    Public Function RemoveCurrentmessage(cm As CurrentMessage) As UserAvailCM
        Dim ual As UserAvailCM = Nothing
        If _UserAvailCM_List Is Nothing Then Return Nothing
        Dim uacmlist = GetUACMRemovelist()
        For Each uac As UserAvailCM In uacmlist
            If uac.CurrentMessage_Parent.PrimaryKey = cm.PrimaryKey Then

                _UserAvailCM_List.Remove(uac)

                Return uac

            End If

        Next
        Return Nothing

    End Function


    ''' <summary>
    ''' Starts the break now and clears the pending flag, in memory only; SetBreakStartSave is the
    ''' variant that also saves.
    ''' </summary>
    Public Sub SetBreakStartandParent(uau As UserAvailUpdate)
        Break_Parent = uau.Break_Parent
        BreakStartTime = Now
        BreakIsPending = False

    End Sub

#Region "Interface functions"

    ''' <summary>
    ''' Resets IM text and the online flag directly, bypassing SetOnlineIfDifferent and its change
    ''' tracking.
    ''' </summary>
    Public Sub ClearImStatus()
        _IMStatus = "Offline"
        IsOnline = False

    End Sub

    Public ReadOnly Property IM_UserandDomain() As String
        Get
            If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.IM_UserandDomain

            Return ""

        End Get
    End Property

    Public WriteOnly Property ServerHostName() As String
        Set(value As String)
            If _NMUser_Parent IsNot Nothing Then _NMUser_Parent.ServerHostname = value


        End Set
    End Property
#End Region

#Region "Integration"

    ''' <summary>
    ''' Messages in link-list order, so index 0 matches GetFirstMessage.
    ''' </summary>
    Public Function GetCMList() As List(Of CurrentMessage)
        Dim lst As New List(Of CurrentMessage)
        For Each ua In Me.UserAvailCM_List
            lst.Add(ua.CurrentMessage_Parent)
        Next
        Return lst

    End Function
    ''' <summary>
    ''' Resets each held message's user side but leaves _UserAvailCM_List itself unchanged.
    ''' </summary>
    Public Sub FreeLeftOverCMs()
        If _UserAvailCM_List.Count > 0 Then
        End If
        Dim cmold As CurrentMessage
        For Each ua In _UserAvailCM_List
            cmold = ua.CurrentMessage_Parent
            cmold.ResetClearUser()
        Next
    End Sub

    ''' <summary>
    ''' removes in memory list
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function RemoveCm(cm As CurrentMessage) As UserAvailCM
        ' If several links name the message, the last one is the one removed and returned.
        Dim ual As UserAvailCM = Nothing
        If _UserAvailCM_List Is Nothing Then Return Nothing

        For Each uac As UserAvailCM In _UserAvailCM_List
            If uac.CurrentMessage_Parent.PrimaryKey = cm.PrimaryKey Then
                ual = uac
            End If
        Next

        If ual IsNot Nothing Then

            _UserAvailCM_List.Remove(ual)


        End If
        Return ual


    End Function

    Public Sub UpdateCallsCompleted()
        _CallsCompleted += 1
    End Sub
    Public Sub UpdateCallsReceived()
        _CallsReceived += 1

    End Sub
    ''' <summary>
    ''' Counts numeric slots only: ",12,,7" gives 2.
    ''' </summary>
    Public ReadOnly Property DeviceCount() As Integer
        Get
            Dim lngth As Integer = 0

            Dim dev = _Devices.Split(",")
            For N As Integer = 0 To dev.Length - 1
                If IsNumeric(dev(N)) Then
                    lngth += 1

                End If
            Next
            Return lngth


        End Get

    End Property
    ''' <summary>
    ''' The dictionary is looked up by slot n and key. Countdev counts numeric slots, posindev those
    ''' found in the lookup, and tot those found online. Devices count as available if any slot is
    ''' missing from the lookup or any found one is online; online means at least one is online.
    ''' Example "3,8", with 3 found offline and 8 missing: available, offline.
    ''' </summary>
    Public Function SetOnline2(dict As HTDict(Of Integer, Integer, ConnectionList.Devicepospk), logger As IDebugBase) As Boolean
        Dim dev = _Devices.Split(",")
        Dim pk, posindev, Countdev As Integer

        Dim pair As ConnectionList.Devicepospk = Nothing
        Dim tot As Integer
        Dim lst As New List(Of ConnectionList.Devicepospk)
        Dim bisonline As Boolean


        For n As Integer = 0 To dev.Length - 1
            If IsNumeric(dev(n)) Then
                Countdev += 1



                ' Implicit string-to-integer conversion; the IsNumeric test above keeps it from
                ' failing.
                pk = dev(n)

                If dict.ContainsKeyA(n) Then
                    posindev += 1

                    If dict.TryGetValue(n, pk, pair) Then
                        If pair.sdTestObject.Isonline Then tot += 1
                    End If
                End If
            End If

        Next

        ' A device the lookup does not know is treated as available.
        If Countdev > posindev Then
            _HasDevicesAvailable = True
        ElseIf tot > 0 Then
            _HasDevicesAvailable = True
        Else
            _HasDevicesAvailable = False
        End If
        bisonline = tot > 0
        If SetOnlineIfDifferent(bisonline, logger) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Same counting as SetOnline2, but when every numeric slot is found in the lookup, a device
    ''' that ignores online status also makes the user available without making them online.
    ''' Example: one device found, offline, ignoring online status: available, offline.
    ''' </summary>
    Public Function SetOnline(dict As HTDict(Of Integer, Integer, ConnectionList.Devicepospk), logger As IDebugBase) As Boolean
        Dim dev = _Devices.Split(",")
        Dim pk, posindev, Countdev As Integer

        Dim pair As ConnectionList.Devicepospk = Nothing
        Dim lst As New List(Of ConnectionList.Devicepospk)
        Dim bisonline As Boolean


        For n As Integer = 0 To dev.Length - 1
            If IsNumeric(dev(n)) Then
                Countdev += 1



                pk = dev(n)

                If dict.ContainsKeyA(n) Then
                    posindev += 1

                    If dict.TryGetValue(n, pk, pair) Then
                        lst.Add(pair)
                    End If
                End If
            End If

        Next

        Dim bon As Boolean
        If Countdev > posindev Then
            _HasDevicesAvailable = True
            bisonline = lst.Exists(Function(p) p.sdTestObject.Isonline)
        Else
            For Each pr In lst

                If pr.sdTestObject.Isonline Then
                    bon = True
                    bisonline = True
                Else
                    If pr.sdTestObject.IgnoreOnlineStatus Then bon = True
                End If
            Next
            _HasDevicesAvailable = bon
        End If

        ' The return value reports a change of online state, not availability.
        If SetOnlineIfDifferent(bisonline, logger) Then Return True
        Return False
    End Function

#End Region

    ''' <summary>
    ''' Before returning, each zone start moves up to the last break end if that is later, so time
    ''' in zone counts from the break's end. Needs UpdateTimeinZoneDictionary to have created the
    ''' dictionary.
    ''' </summary>
    Public ReadOnly Property TimesInZoneDict(dtnow As Date) As Dictionary(Of Integer, TimeInZone)
        Get

            For Each tiz In _dictTiz.Values
                tiz.SetlastBreak(Me)

            Next
            Return _dictTiz

        End Get
    End Property

    ''' <summary>
    ''' The first build starts every zone at DateTimeAdded. Later builds keep existing entries,
    ''' start newly added zones at dtnow and drop zones no longer in Zones. Example: the dictionary
    ''' holds 1 and 2 and Zones becomes "2,3": 2 is kept, 3 starts at dtnow, 1 is removed.
    ''' </summary>
    Public Sub UpdateTimeinZoneDictionary(dtnow As Date)
        Dim ts = CR.PropertyConverter.GetIntlistFromString(Zones)

        Dim bfirst As Boolean
        Dim ltodelete As New List(Of Integer)

        Dim dt As Date
        ' Every existing key is marked for deletion first and then spared when it is still listed.
        If _dictTiz IsNot Nothing Then
            For Each tz As TimeInZone In _dictTiz.Values
                ltodelete.Add(tz.Zonepk)
            Next
        Else
            _dictTiz = New Dictionary(Of Integer, TimeInZone)
            bfirst = True
        End If
        For Each pk In ts
            If bfirst Then

                dt = dictDate(Dateavail.DateTimeAdded)
                _dictTiz.Add(pk, New TimeInZone(dt, pk))
            Else
                If _dictTiz.ContainsKey(pk) Then
                    ltodelete.Remove(pk)
                Else
                    _dictTiz.Add(pk, New TimeInZone(dtnow, pk))
                End If
            End If
        Next
        For Each pk In ltodelete
            _dictTiz.Remove(pk)
        Next

    End Sub

#Region "Nullables"

    ''' <summary>
    ''' Delegates to the NMUser; with no user the answer is False.
    ''' </summary>
    Public Function ContainsGroupPK(pklst As List(Of Integer)) As Boolean


        If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.ContainsGroupPK(pklst)
        Return False
    End Function


    ''' <summary>
    ''' 0 when no NMUser is attached.
    ''' </summary>
    Public ReadOnly Property NMUserPK As Integer
        Get
            If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.PrimaryKey

            Return 0
        End Get

    End Property

    ''' <summary>
    ''' Replaces the device string only; availability and online state keep their old values until
    ''' SetOnline or SetOnline2 runs again.
    ''' </summary>
    Public Overridable Sub SetDevicestring(str As String) Implements NMApp.IDeviceHolder.SetDevicestring
        _Devices = str

    End Sub

    Public ReadOnly Property ServiceDeviceNames() As String
        Get
            Return _ServiceDevices


        End Get


    End Property

    ''' <summary>
    ''' True when any non-empty slot is not the IM slot; the count advances for empty slots too, so
    ''' positions stay aligned.
    ''' </summary>
    Private Function HasNonIMDEvice() As Boolean
        Dim dev = _Devices.Split(",")
        Dim imdevleft = DeviceHelper.GetStringPos(IM)

        Dim count As Integer
        For Each dv In dev
            If dv <> "" Then
                If Not count = imdevleft Then Return True
            End If
            count += 1

        Next
        Return False
    End Function

    ''' <summary>
    ''' Reads fixed slot 5 directly, returning -1 when the string is shorter or the slot is not
    ''' numeric.
    ''' </summary>
    Public Function GetMobileApppk() As Integer
        Dim dev = _Devices.Split(",")
        If dev.Count > 5 Then
            If IsNumeric(dev(5)) Then Return CInt(dev(5))
        End If
        Return -1

    End Function

    ''' <summary>
    ''' pk is in array always 
    ''' </summary>
    ''' <param name="pk"></param>
    ''' <param name="devstringpos"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HasOnlyMobileDevice(ByRef pk As Integer, ByRef devstringpos As Integer) As Boolean
        ' devstringpos is always set to the SMS slot, while pk is written only when that slot is
        ' numeric; otherwise it keeps the caller's value.
        Dim dev = _Devices.Split(",")
        devstringpos = DeviceHelper.GetStringPos(SMS)

        Dim count As Integer

        Dim hasothers As Boolean
        For Each dv In dev
            If dv <> "" Then
                If Not count = devstringpos Then

                    hasothers = True
                Else
                    If IsNumeric(dv) Then pk = CInt(dv)
                End If

            End If
            count += 1

        Next
        ' True only when no other slot is non-empty and the SMS key is positive; an SMS-only user
        ' with an empty slot returns False unless pk came in positive.
        If Not hasothers Then Return pk > 0


        Return False

    End Function
    ''' <summary>
    ''' For each distinct device type, the key in that type's slot is looked up in dict; types whose
    ''' slot is negative, past the end, empty, non-numeric or unknown to dict are left out.
    ''' </summary>
    Public Function GetAlldevices(dict As Dictionary(Of Integer, ServiceDevice)) As Dictionary(Of NMApp.DeviceTypes, ServiceDevice)
        Dim dictdev As New Dictionary(Of NMApp.DeviceTypes, ServiceDevice)

        Dim dev = _Devices.Split(",")
        Dim stringposdevexists, pk As Integer
        Dim bfound As Boolean

        For Each n In [Enum].GetValues(GetType(DeviceTypes)).Cast(Of DeviceTypes).Distinct()

            Dim d As DeviceTypes = CInt(n)
            bfound = False
            stringposdevexists = DeviceHelper.GetStringPos(d)
            If dev.Count > stringposdevexists And stringposdevexists >= 0 Then
                If dev(stringposdevexists) <> "" Then

                    If IsNumeric(dev(stringposdevexists)) Then
                        pk = CInt(dev(stringposdevexists))
                        If dict.ContainsKey(pk) Then
                            dictdev.Add(d, dict(pk))
                            bfound = True
                        End If
                    End If
                End If
            End If
        Next

        Return dictdev
    End Function
    ''' <summary>
    ''' Takes the address of the IM device when there is one; otherwise the previous name is
    ''' returned unchanged.
    ''' </summary>
    Public Function SetUserName(dict As Dictionary(Of Integer, ServiceDevice)) As String


        Dim sd = GetOneDevicedevice(DeviceTypes.IM, dict)
        If sd IsNot Nothing Then
            _userName = sd.DeviceAddress

        End If
        Return _userName

    End Function


    ''' <summary>
    ''' Reads the slot for devtype, returning the matching device from dict or Nothing for a
    ''' missing, empty, non-numeric or unknown entry.
    ''' </summary>
    Public Function GetOneDevicedevice(devtype As DeviceTypes, dict As Dictionary(Of Integer, ServiceDevice)) As ServiceDevice
        Dim dev = _Devices.Split(",")
        Dim stringposdevexists, pk As Integer
        Dim bfound As Boolean = False

        stringposdevexists = DeviceHelper.GetStringPos(devtype)
        If dev.Count > stringposdevexists And stringposdevexists >= 0 Then
            If dev(stringposdevexists) <> "" Then
                If IsNumeric(dev(stringposdevexists)) Then
                    pk = CInt(dev(stringposdevexists))
                    If dict.ContainsKey(pk) Then
                        Return dict(pk)
                    End If

                End If

            End If
        End If

        Return Nothing

    End Function

#End Region

    Public Overridable Property Devices() As String Implements IDeviceHolder.Devices

        Get
            Return _Devices

        End Get
        Set(value As String)
            _Devices = value
        End Set
    End Property


    Public Overridable Property ServiceDevice_Parent() As ServiceDevice


        Get
            Return _ServiceDevice_Parent

        End Get
        Set(value As ServiceDevice)
            _ServiceDevice_Parent = value
        End Set
    End Property

#Region "nullable"

    ''' <summary>
    ''' True only when the devtype slot exists, is numeric and equals pk.
    ''' </summary>
    Public Function HasDevice(devtype As DeviceTypes, pk As Integer) As Boolean

        Dim posi As Integer
        Dim dev = _Devices.Split(",")
        posi = DeviceHelper.GetStringPos(devtype)
        If dev.Length > posi Then
            If IsNumeric(dev(posi)) Then
                If CInt(dev(posi)) = pk Then Return True

            End If

        End If
        Return False
    End Function

    ''' <summary>
    ''' devcount counts every numeric slot, not just the requested one; the key comes from the
    ''' devtype slot, or -1 when that slot is not numeric.
    ''' </summary>
    Public Function GetDevicepk(devtype As DeviceTypes, ByRef devcount As Integer) As Integer
        Dim posi As Integer
        Dim dev = _Devices.Split(",")
        posi = DeviceHelper.GetStringPos(devtype)
        Dim pk As Integer = -1
        devcount = 0
        For N As Integer = 0 To dev.Length - 1
            If IsNumeric(dev(N)) Then
                devcount += 1
                If N = posi Then
                    pk = CInt(dev(posi))

                End If
            End If
        Next


        Return pk

    End Function
    ''' <summary>
    ''' -1 when the devtype slot is past the end or not numeric.
    ''' </summary>
    Public Function GetDevicepk(devtype As DeviceTypes) As Integer Implements NMApp.IDeviceHolder.GetDevicepk
        Dim posi As Integer
        Dim dev = _Devices.Split(",")
        posi = DeviceHelper.GetStringPos(devtype)
        If dev.Length > posi Then
            If IsNumeric(dev(posi)) Then
                Return CInt(dev(posi))
            End If
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Labels the user "SMS Only" when no device names were appended but the NMUser has a device
    ''' address.
    ''' </summary>
    Public Sub AddOtherDatatoDeviceNames() Implements NMApp.IDeviceHolder.AddOtherDatatoDeviceNames
        If _ServiceDevices = "" Then
            If Nothing IsNot _NMUser_Parent Then
                If _NMUser_Parent.DeviceAddress <> "" Then _ServiceDevices = "SMS Only"


            End If
        End If
    End Sub
#End Region

    Public Sub AppendToName(str As String) Implements NMApp.IDeviceHolder.AppendToName
        _ServiceDevices &= str


    End Sub
    Public Sub ClearNames() Implements NMApp.IDeviceHolder.ClearNames
        _ServiceDevices = ""


    End Sub


    ''' <summary>
    ''' Logs when an online user goes offline, but only when a logger is passed, and writes to the
    ''' current debug writer. The first call always stores the value and returns True; later calls
    ''' return True only on a change. Example: online, then False: logged and True; False again:
    ''' False.
    ''' </summary>
    Public Function SetOnlineIfDifferent(bisonline As Boolean, logger As IDebugBase) As Boolean
        If _IsOnline Then
            If Not bisonline Then

                If logger IsNot Nothing Then
                    ADebug.DebugBase.Current?.DebugWrite(NMUserName + " went offline  at " + GPI.Dates.Standard.GetAusLongDate(Now))

                End If
            End If
        End If


        If Not _OnlinestatusSet Then
            _IsOnline = bisonline
            _OnlinestatusSet = True
            Return True
        Else
            If _IsOnline = bisonline Then
            Else
                _IsOnline = bisonline
                Return True
            End If
        End If
        Return False

    End Function

    Public Property UserHandler() As IUserhandler
        Get
            Return _UserHandler
        End Get
        Set(value As IUserhandler)
            _UserHandler = value
        End Set
    End Property

    ''' <summary>
    ''' Applies one login-status change to memory, then saves through UserSaver with the original
    ''' status, then pages a summary for zone, notification, group and device changes. A Logout
    ''' removes the user from the handler and strips all calls, collecting them for the saver;
    ''' LoggingOut only sets Log_Out_After_Call.
    ''' </summary>
    Public Sub UpdateFromLoginUSA(uau As UserAvailUpdate)
        ' Captured up front because most branches overwrite uau.LoginStatus, and both the save and
        ' the second Select need the original value.
        Dim ls = uau.LoginStatus
        Dim Cmrem As New List(Of UserAvailCM)
        Dim cmbad As String

        Select Case ls
            Case Users.LoginStatus.ChangeZones, Users.LoginStatus.AddZones
                _Zones = uau.Zones
                ' Must run before BuildVenueDictionary, which walks ZonePKList, so venues come
                ' from the new zones.
                ResetZoneList()
                Me.BuildVenueDictionary(UserHandler.dictZone)
                UpdateTimeinZoneDictionary(Now)
                uau.LoginStatus = Users.LoginStatus.Idle

                ResetZoneList()
            Case Users.LoginStatus.ChangeNotifyEvents, Users.LoginStatus.AdddNotifyEvents, Users.LoginStatus.ddNotifyGroups
                ' Resetting the notification array afterwards lets CheckNots see the new events at
                ' once.
                _NotifyEvents = uau.NotifyEvents
                _NotifyGroups = uau.NotifyGroups
                uau.LoginStatus = Users.LoginStatus.Idle

                ResetNotificationList()


            Case Users.LoginStatus.ChangedDevices
                ' Refreshes the NMUser's group data before the device parents are swapped in.
                _NMUser_Parent.GetGroupsUpdateDictionary()
                _ServiceDevice_Parent = uau.ServiceDevice_Parent
                _Servicedevice2_Parent = uau.ServiceDevice2_Parent
                uau.LoginStatus = Users.LoginStatus.Idle

            Case Users.LoginStatus.ChangedGroups
                _NMUser_Parent.GetGroupsUpdateDictionary()
                uau.LoginStatus = Users.LoginStatus.Idle
            Case Users.LoginStatus.Logout

                'allowescalations for cms
                'remove user from cms
                'remove uacms from cms

                UserHandler.RemoveUserBYNMU(_NMUser_Parent)

                ' RemoveAllCMS detaches every message, and the removed links go to the saver in
                ' Cmrem.
                For Each u In RemoveAllCMS()
                    Cmrem.Add(u)
                Next

                uau.Break_Parent = Nothing
                uau.BreakStatus = BreakStatus.None
                uau.LoginStatus = Users.LoginStatus.LoggedOut
            Case Users.LoginStatus.LoggingOut

                Log_Out_After_Call = True
                uau.LoginStatus = Users.LoginStatus.WillLog

        End Select
        _UserHandler.UserSaver.SaveUAFromLoginstatus(ls, Me, uau, Cmrem)

        cmbad = ""

        ' AddZones and AdddNotifyEvents change state but fall outside these cases, so no page is
        ' sent for them.
        Select Case ls
            Case Users.LoginStatus.ChangeZones

                Dim str = CR.PropertyConverter.GetNameStrings(Of Zone)(_UserHandler.dictZone, Zones, ",")

                cmbad = "Zones Changed to " & str


            Case Users.LoginStatus.ChangeNotifyEvents


                Dim str = CR.PropertyConverter.GetNameStrings(Of NotifyEvent)(_UserHandler.dictNE, NotifyEvents, ",")
                cmbad = "Notifications Changed to " & str

            Case Users.LoginStatus.ChangedGroups, Users.LoginStatus.ChangedDevices


                Dim str = GetNotificationGroupString(_UserHandler.dictNE)

                cmbad = "Notification Groups Changed to " & str


        End Select
        If cmbad <> "" Then

            UserHandler.Pager.BuildandPage(Me, cmbad, OutMessageType.CMError)

        End If

    End Sub

    ''' <summary>
    ''' Collects the distinct notification groups of the listed events in first-seen order, joined
    ''' with commas. Example: events 4 and 6 in group "Bar" and 9 in group "Floor" give "Bar,Floor".
    ''' </summary>
    Private Function GetNotificationGroupString(dict As Dictionary(Of Integer, NotifyEvent)) As String
        Dim s As String = ""
        Dim d As New Dictionary(Of Integer, String)
        Dim ng As NotifyGroup
        For Each pk In CR.PropertyConverter.GetIntlistFromString(NotifyEvents)
            If dict.ContainsKey(pk) Then
                ng = dict(pk).NotifyGroup_Parent
                If ng IsNot Nothing Then
                    If d.ContainsKey(ng.PrimaryKey) = False Then
                        d.Add(ng.PrimaryKey, ng.DisplayName)
                        If s = "" Then
                            s = ng.DisplayName
                        Else
                            s &= "," & ng.DisplayName
                        End If


                    End If
                End If

            End If
        Next

        Return s

    End Function

    ''' <summary>
    ''' Stamps the finish time and drops the link. With a logout pending and no calls left, the user
    ''' is removed from the handler and paged the logged-out text. The completed count rises only
    ''' when the message says so, and the result is saved.
    ''' </summary>
    Public Sub RemoveCall(cm As CurrentMessage)

        CallFinishedTime = Now
        RemoveCm(cm)
        If Log_Out_After_Call Then
            If Not HasCurrentMessages Then

                UserHandler.RemoveUserBYNMU(_NMUser_Parent)

                UserHandler.Pager.BuildandPage(Me, LoggedOutMessage, OutMessageType.CMError)
            End If

        End If

        If cm.ShoulUpdateCallsCompleted Then UpdateCallsCompleted()
        _UserHandler.UserSaver.SaveRemovedFromCall(Me)
    End Sub

    ''' <summary>
    ''' Shared name list built on first access.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' Table name used by the base SqlObject for this row type.
    ''' </summary>
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "UserAvailables"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "UserAvailable_ID"
        End Get
    End Property

    Public Shared ReadOnly Property NProp() As ndProp
        Get
            If _nProp Is Nothing Then _nProp = New ndProp
            Return _nProp
        End Get
    End Property

    ''' <summary>
    ''' Seeds all three dates with EMPTYDATE so LastAvailableTime always has values to sort and
    ''' TimeInZone.SetlastBreak can index BreakEndedTime without a key check.
    ''' </summary>
    Public Sub New()
        dictDate.Add(Dateavail.DateTimeAdded, GPI.Dates.Standard.EMPTYDATE)
        dictDate.Add(Dateavail.BreakEndedTime, GPI.Dates.Standard.EMPTYDATE)
        dictDate.Add(Dateavail.CallFinishedTime, GPI.Dates.Standard.EMPTYDATE)
    End Sub

#Region "Declarations Properties"

    ''' <summary>
    ''' Backing store for DateTimeAdded, CallFinishedTime and BreakEndedTime, keyed by Dateavail.
    ''' </summary>
    Dim dictDate As New Dictionary(Of Dateavail, Date)
    Private _CallsReceived As Integer
    Private _NotifyGroups As String = ""
    Private _IsOnline As Boolean = False
    Private _IMStatus As String = "Offline"
    Private _ServiceDevice2_ID As Integer
    Private _CallsCompleted As Integer
    Private _BreakStartTime As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _Break_Parent As Break
    Private _UserAvailCM_List As New List(Of UserAvailCM)
    Protected _Zones As String = ""
    Private _Zone_List As List(Of Zone)
    Private _NotifyEvent_List As List(Of NotifyEvent)
    Private _Servicedevice2_Parent As ServiceDevice
    ''' <summary>
    ''' When set, the user takes no new messages and is logged out by RemoveCall once the last call
    ''' ends.
    ''' </summary>
    Public Log_Out_After_Call As Boolean = False
    Private _WasWarned As Boolean = False
    ''' <summary>
    ''' First message released by RemoveAllCMS, kept until something outside this class clears it.
    ''' </summary>
    Public ReallocatedCm As CurrentMessage
    ''' <summary>
    ''' Venue key to venue, filled by BuildVenueDictionary and read by CheckVenue.
    ''' </summary>
    Private _dictVenue As Dictionary(Of Integer, Venue)

    Public Property CallsReceived() As Integer
        Get
            Return _CallsReceived
        End Get
        Set(value As Integer)
            _CallsReceived = value
        End Set
    End Property

    Public Property NotifyGroups() As String
        Get
            Return _NotifyGroups
        End Get
        Set(value As String)
            _NotifyGroups = value
        End Set
    End Property

    Public Property IsOnline() As Boolean
        Get
            Return _IsOnline

        End Get
        Set(value As Boolean)
            _IsOnline = value
        End Set
    End Property

    Public Property IMStatus() As String

        Get
            Return _IMStatus

        End Get
        Set(value As String)
            _IMStatus = value
        End Set
    End Property

    Public Property ServiceDevice2_ID() As Integer Implements DAL.Interfaces.IHasdevice2.ServiceDevice2_ID
        Get
            Return _ServiceDevice2_ID
        End Get
        Set(value As Integer)
            _ServiceDevice2_ID = value
        End Set
    End Property

    ''' <summary>
    ''' True while a break is requested but not started; it blocks new messages just like an active
    ''' break.
    ''' </summary>
    Public Property BreakIsPending As Boolean = False

    Public Property CallsCompleted() As Integer
        Get
            Return _CallsCompleted
        End Get
        Set(value As Integer)
            _CallsCompleted = value
        End Set
    End Property

    Public Property BreakStartTime() As Date
        Get
            Return _BreakStartTime
        End Get
        Set(value As Date)
            _BreakStartTime = value
        End Set
    End Property

    Public Property Break_Parent() As Break
        Get
            Return _Break_Parent
        End Get
        Set(value As Break)
            _Break_Parent = value
        End Set
    End Property

    Public Overridable Property NMUser_Parent() As NMUser
        Get
            Return _NMUser_Parent
        End Get
        Set(value As NMUser)
            _NMUser_Parent = value
        End Set
    End Property

    Public Property UserAvailCM_List() As List(Of UserAvailCM)
        Get
            Return _UserAvailCM_List
        End Get
        Set(value As List(Of UserAvailCM))
            _UserAvailCM_List = value
        End Set
    End Property

    Public ReadOnly Property HasCurrentMessages() As Boolean
        Get
            If _UserAvailCM_List Is Nothing Then Return False
            Return _UserAvailCM_List.Count > 0
        End Get
    End Property

    Public Overridable Property Zones() As String
        Get
            Return _Zones
        End Get
        Set(value As String)
            _Zones = value
        End Set
    End Property

    Public Property NotifyEvents As String = ""

    ''' <summary>
    ''' Add-or-update pattern shared with the other date properties; the constructor seeds the key,
    ''' so the read normally finds it.
    ''' </summary>
    Public Property DateTimeAdded() As Date
        Get
            If dictDate.ContainsKey(Dateavail.DateTimeAdded) Then Return dictDate(Dateavail.DateTimeAdded)
            Return GPI.Dates.Standard.EMPTYDATE
        End Get
        Set(value As Date)
            If Not dictDate.ContainsKey(Dateavail.DateTimeAdded) Then
                dictDate.Add(Dateavail.DateTimeAdded, value)
            Else
                dictDate(Dateavail.DateTimeAdded) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Loaded from _Zones on first read and kept afterwards.
    ''' </summary>
    Public ReadOnly Property Zone_List() As List(Of Zone)
        Get
            If _Zone_List Is Nothing Then _Zone_List = Zone.DB.GetZones(_Zones)
            Return _Zone_List
        End Get
    End Property

    Public ReadOnly Property NotifyEvent_List() As List(Of NotifyEvent)
        Get
            ' _NotifyEvents is the backing field of the NotifyEvents auto-property.
            If _NotifyEvent_List Is Nothing Then _NotifyEvent_List = NotifyEvent.DB.GetNotifyEvents(_NotifyEvents)
            Return _NotifyEvent_List
        End Get
    End Property

    Public Property CallFinishedTime() As Date
        Get
            If dictDate.ContainsKey(Dateavail.CallFinishedTime) Then Return dictDate(Dateavail.CallFinishedTime)
            Return GPI.Dates.Standard.EMPTYDATE
        End Get
        Set(value As Date)
            If Not dictDate.ContainsKey(Dateavail.CallFinishedTime) Then
                dictDate.Add(Dateavail.CallFinishedTime, value)
            Else
                dictDate(Dateavail.CallFinishedTime) = value
            End If
        End Set
    End Property

    Public Property BreakEndedTime() As Date
        Get
            If dictDate.ContainsKey(Dateavail.BreakEndedTime) Then Return dictDate(Dateavail.BreakEndedTime)
            Return GPI.Dates.Standard.EMPTYDATE
        End Get
        Set(value As Date)
            If Not dictDate.ContainsKey(Dateavail.BreakEndedTime) Then
                dictDate.Add(Dateavail.BreakEndedTime, value)
            Else
                dictDate(Dateavail.BreakEndedTime) = value
            End If
        End Set
    End Property

    Public Shared ReadOnly Property DB() As Serv.UserAvailableSv
        Get
            Return Serv.UserAvailableSv.Inst
        End Get
    End Property

    Public ReadOnly Property AttandantName() As String
        Get
            If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.Name
            Return ""
        End Get
    End Property

    Public ReadOnly Property NMUserName() As String
        Get
            If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.Name
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Keeps ServiceDevice2_ID in step with the object; Nothing sets it to 0.
    ''' </summary>
    Public Property ServiceDevice2_Parent() As ServiceDevice Implements DAL.Interfaces.IHasdevice2.ServiceDevice2_Parent
        Get
            Return _Servicedevice2_Parent
        End Get
        Set(value As ServiceDevice)
            _Servicedevice2_Parent = value
            If value IsNot Nothing Then
                _ServiceDevice2_ID = value.PrimaryKey
            Else
                _ServiceDevice2_ID = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Compares LastAvailableTime only. Example: A at 10:05 and B at 09:50 gives 1 for A against B,
    ''' so B sorts first.
    ''' </summary>
    Public Function CompareTo(other As UserAvailable) As Integer Implements IComparable(Of UserAvailable).CompareTo
        If LastAvailableTime > other.LastAvailableTime Then
            Return 1
        ElseIf LastAvailableTime = other.LastAvailableTime Then
            Return 0
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Joins the first and second device names with " , ", or uses whichever exists; with neither,
    ''' the NMUser supplies its empty-device text.
    ''' </summary>
    Public ReadOnly Property DeviceName() As String
        Get
            Dim s As String = ""
            If _ServiceDevice_Parent IsNot Nothing Then
                s &= _ServiceDevice_Parent.DeviceName
                If _Servicedevice2_Parent IsNot Nothing Then s = s & " , " & ServiceDevice2_Parent.DeviceName
            Else
                If _Servicedevice2_Parent IsNot Nothing Then s &= _Servicedevice2_Parent.DeviceName
            End If
            If s = "" Then
                If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.GetEmptyDeviceName()
            End If
            Return s
        End Get
    End Property

    Public ReadOnly Property Device2NMCon() As NMConnection
        Get
            If _Servicedevice2_Parent IsNot Nothing Then Return _Servicedevice2_Parent.NMConnection_Parent
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Venues() As String
        Get
            Return Serv.ZoneSv.Inst.GetVenueNames(_Zones)
        End Get
    End Property

    ''' <summary>
    ''' The latest of DateTimeAdded, CallFinishedTime and BreakEndedTime, which marks when the user
    ''' last became free. The three seeded keys keep the list from being empty.
    ''' </summary>
    Public ReadOnly Property LastAvailableTime() As Date
        Get
            Dim lst As New List(Of Date)
            For Each dt In dictDate.Values
                lst.Add(dt)
            Next
            lst.Sort()
            Return lst(lst.Count - 1)
        End Get
    End Property

    ''' <summary>
    ''' Parses Zones fresh each time and skips non-numeric entries.
    ''' </summary>
    Public ReadOnly Property ZonePKIntList() As List(Of Integer)
        Get
            Dim lst As New List(Of Integer)
            If _Zones IsNot Nothing Then
                Dim zs = _Zones.Split(",")
                For Each s In zs
                    If IsNumeric(s) Then lst.Add(CInt(s))
                Next
            End If
            Return lst
        End Get
    End Property

    ''' <summary>
    ''' Empty unless NotifyEvent_List has been read once; the loop adds a trailing comma, which is
    ''' then cut off.
    ''' </summary>
    Public ReadOnly Property NotifyEventNames() As String
        Get
            Dim s As String
            If _NotifyEvent_List IsNot Nothing Then
                s = ""
                For Each ne In _NotifyEvent_List
                    s = s & ne.DisplayName & ","
                Next
                If s.Length > 0 Then Return s.Remove(s.Length - 1)
                Return s
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property ZoneName() As String
        Get
        End Get
    End Property

    ''' <summary>
    ''' Reading Zone_List triggers the lazy load, so names appear even on first use.
    ''' </summary>
    Public ReadOnly Property ZoneNames() As String
        Get
            Dim s As String
            If Zone_List IsNot Nothing Then
                s = ""
                For Each z In _Zone_List
                    s = s & z.ShortName & ","
                Next
                If s.Length > 0 Then Return s.Remove(s.Length - 1)
                Return s
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Earliest Time_Notified1 among held calls as a time string; empty when no calls are held.
    ''' </summary>
    Public ReadOnly Property CallStartTime() As String
        Get
            Dim dtmin As Date = Date.MaxValue
            Dim bfound As Boolean
            For Each uacm In _UserAvailCM_List
                If uacm.CurrentMessage_Parent.Time_Notified1 < dtmin Then
                    dtmin = uacm.CurrentMessage_Parent.Time_Notified1
                    bfound = True
                End If
            Next
            If bfound Then Return DateFMT.Time(dtmin)
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Date form of CallStartTime, with EMPTYDATE when no calls are held.
    ''' </summary>
    Private ReadOnly Property CallStartTimeDate() As Date
        Get
            Dim dtmin As Date = Date.MaxValue
            Dim bfound As Boolean
            For Each uacm In _UserAvailCM_List
                If uacm.CurrentMessage_Parent.Time_Notified1 < dtmin Then
                    dtmin = uacm.CurrentMessage_Parent.Time_Notified1
                    bfound = True
                End If
            Next
            If bfound Then Return dtmin
            Return GPI.Dates.Standard.EMPTYDATE
        End Get
    End Property

    Public ReadOnly Property DateAddedString() As String
        Get
            If DateTimeAdded = GPI.Dates.Standard.EMPTYDATE Then Return ""
            Return DateFMT.Time(DateTimeAdded)
        End Get
    End Property

    ''' <summary>
    ''' Shows the finish time only when it is later than the earliest current call start, so a
    ''' finish from before the present call stays hidden.
    ''' </summary>
    Public ReadOnly Property CallFinishTimeString() As String
        Get
            If CallFinishedTime = GPI.Dates.Standard.EMPTYDATE Then Return ""
            If CallFinishedTime > CallStartTimeDate Then Return DateFMT.Time(CallFinishedTime)
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Machine id of the first message, else of the first link that has a message.
    ''' </summary>
    Public ReadOnly Property Machine() As String
        Get
            Dim cm As CurrentMessage = GetFirstMessage()
            If cm IsNot Nothing Then Return cm.Machine_IDString
            For Each uacm In _UserAvailCM_List
                If uacm.CurrentMessage_Parent IsNot Nothing Then Return uacm.CurrentMessage_Parent.Machine_IDString
            Next
            Return ""
        End Get
    End Property

    Public ReadOnly Property UserGroups() As String
        Get
            If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.UserGroups
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Free users (no break, no calls) come first, sorted longest-available first by CompareTo.
    ''' Then come users holding calls, with or without a break, then users on break without calls.
    ''' Example: free B and A, busy C, break-only D give A or B order by CompareTo, then C, then D.
    ''' </summary>
    Public Shared Function GetDisplayList(lst As List(Of UserAvailable)) As List(Of UserAvailable)
        Dim lstret As New List(Of UserAvailable)
        Dim lstbusy As New List(Of UserAvailable)
        For Each ua As UserAvailable In lst
            If ua._Break_Parent Is Nothing Then
                If Not ua.HasCurrentMessages Then
                    lstret.Add(ua)
                Else
                    lstbusy.Add(ua)
                End If
            Else
                lstbusy.Add(ua)
            End If
        Next
        lstret.Sort()
        For Each ua As UserAvailable In lstbusy
            If ua.HasCurrentMessages Then lstret.Add(ua)
        Next
        For Each ua As UserAvailable In lstbusy
            If Not ua.HasCurrentMessages Then
                If ua._Break_Parent IsNot Nothing Then lstret.Add(ua)
            End If
        Next
        Return lstret
    End Function

    Public Property Images As String = ""

    ''' <summary>
    ''' Distinct notification groups for listed events found in dictne; events not in dictne are
    ''' skipped.
    ''' </summary>
    Public Function GetNeGroups(dictne As Dictionary(Of Integer, NotifyEvent)) As Dictionary(Of Integer, NotifyGroup)
        Dim dict As New Dictionary(Of Integer, NotifyGroup)
        Dim pk As Integer
        Dim ne As NotifyEvent
        For Each s In NotifyEvents.Split(",")
            If IsNumeric(s) Then
                pk = CInt(s)
                If dictne.ContainsKey(pk) Then
                    ne = dictne(pk)
                    pk = ne.NotifyGroup_Parent.PrimaryKey
                    If Not dict.ContainsKey(pk) Then dict.Add(pk, ne.NotifyGroup_Parent)
                End If
            End If
        Next
        Return dict
    End Function

    ''' <summary>
    ''' An empty Zones matches any list; otherwise True when any numeric entry appears in lst.
    ''' </summary>
    Public Function ContainsZone(lst As List(Of Integer))
        If _Zones = "" Then Return True
        For Each s In Zones.Split(",")
            If IsNumeric(s) Then
                If lst.Contains(CInt(s)) Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Different key or call counters return True at once; zone, event, device, break, online and
    ''' link-list differences set the flag. Link lists are compared by position, so the same links
    ''' in another order count as a difference.
    ''' </summary>
    Public Function FoundDiff(ua As UserAvailable) As Boolean
        Dim bdiff As Boolean = False
        Dim n As Integer
        If PrimaryKey <> ua.PrimaryKey Then Return True
        If _CallsCompleted <> ua._CallsCompleted Then Return True
        If _CallsReceived <> ua._CallsReceived Then Return True
        If Zones <> ua.Zones Then bdiff = True
        If NotifyEvents <> ua.NotifyEvents Then bdiff = True
        If _Devices <> ua._Devices Then bdiff = True
        If Break_Parent Is Nothing Then
            If ua.Break_Parent IsNot Nothing Then bdiff = True
        Else
            If ua.Break_Parent Is Nothing Then
                bdiff = True
            Else
                If Not ua.Break_Parent.Equals(Break_Parent) Then bdiff = True
            End If
        End If
        If ua._IsOnline <> _IsOnline Then bdiff = True
        If _UserAvailCM_List IsNot Nothing Then
            If ua._UserAvailCM_List IsNot Nothing Then
                If ua._UserAvailCM_List.Count = _UserAvailCM_List.Count Then
                    n = 0
                    For Each uacm In ua._UserAvailCM_List
                        If uacm.PrimaryKey <> _UserAvailCM_List(n).PrimaryKey Then bdiff = True
                        n += 1
                    Next
                Else
                    bdiff = True
                End If
            Else
                Return True
            End If
        Else
            If ua._UserAvailCM_List IsNot Nothing Then Return True
        End If
        Return bdiff
    End Function

    ''' <summary>
    ''' Adds a comparison of the first message of each side on top of FoundDiff.
    ''' </summary>
    Public Function FoundDiffForUserView(ua As UserAvailable) As Boolean
        If Me.FoundDiff(ua) Then Return True
        Dim cm As CurrentMessage = GetFirstMessage()
        Dim cmother As CurrentMessage = ua.GetFirstMessage()
        If cm IsNot Nothing Then
            If cmother IsNot Nothing Then
                If cm.IsDifferent(cmother) Then Return True
            Else
                Return True
            End If
        Else
            If cmother IsNot Nothing Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Lists are compared index by index, so reordering alone counts as a change.
    ''' </summary>
    Public Shared Function FoundDiff(lstold As List(Of UserAvailable), lstnew As List(Of UserAvailable)) As Boolean
        If lstold.Count <> lstnew.Count Then Return True
        For N As Integer = 0 To lstnew.Count - 1
            If lstold(N).FoundDiffForUserView(lstnew(N)) Then Return True
        Next
        Return False
    End Function

    Public ReadOnly Property UserGroupImages() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property ZoneImages() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Page text sent by RemoveCall when a pending logout completes.
    ''' </summary>
    Public ReadOnly Property LoggedOutMessage() As String
        Get
            If NMUser_Parent IsNot Nothing Then Return "User " & NMUser_Parent.Name & " has been logged out "
            Return "User has been logged out "
        End Get
    End Property

    ''' <summary>
    ''' Passes the break start and dtnow to the default property of Break; it needs an active break.
    ''' </summary>
    Public ReadOnly Property IsBreakOver(dtnow As Date) As Boolean
        Get
            Return _Break_Parent(_BreakStartTime, dtnow)
        End Get
    End Property

    Public ReadOnly Property WasWarned() As Boolean
        Get
            Return _WasWarned
        End Get
    End Property

    ''' <summary>
    ''' Once MarkasBreakOverWarned runs this stays False until SetBreakOverUnwarned; it needs an
    ''' active break when not yet warned.
    ''' </summary>
    Public ReadOnly Property ShouldWarn(dtnow As Date) As Boolean
        Get
            If Not _WasWarned Then Return _Break_Parent.ShouldWarn(_BreakStartTime, dtnow)
            Return False
        End Get
    End Property

    Public Function GetBreakWarningMessage() As String
        If _Break_Parent IsNot Nothing Then Return _Break_Parent.BreakWarningMessage(_BreakStartTime)
        Return ""
    End Function

    Public Function GetBreakFinishMessage() As String
        If _Break_Parent IsNot Nothing Then Return _Break_Parent.BreakfinishMessage()
        Return ""
    End Function

    Public Sub MarkasBreakOverWarned()
        _WasWarned = True
    End Sub

    Public Sub SetBreakOverUnwarned()
        _WasWarned = False
    End Sub

    ''' <summary>
    ''' A pending break shows as "1"; an active one shows its display name.
    ''' </summary>
    Public ReadOnly Property BreakName() As String
        Get
            If _Break_Parent IsNot Nothing Then
                If BreakIsPending Then Return CStr(1)
                Return _Break_Parent.DisplayName
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Recording the end time lets TimesInZoneDict move zone start times past the break.
    ''' </summary>
    Public Sub SetBreakFinished(breakend As Date)
        _Break_Parent = Nothing
        BreakEndedTime = breakend
        BreakIsPending = False
    End Sub

    ''' <summary>
    ''' Sets the break and saves just the three break fields.
    ''' </summary>
    Public Sub SetBreakStartSave(brk As Break, breakstart As Date)
        Break_Parent = brk
        BreakStartTime = breakstart
        BreakIsPending = False
        DB.SaveObjectThreeProperties(Me, Prop.Break_Parent, Prop.BreakStartTime, Prop.BreakIsPending)
    End Sub

    Public ReadOnly Property BreakCountDown() As String
        Get
            Dim ts As TimeSpan
            If _Break_Parent IsNot Nothing Then
                If BreakIsPending Then Return ""
                Try
                    ' Remaining time = start + break length - now; if that throws, ts keeps its
                    ' zero default.
                    ts = _BreakStartTime + _Break_Parent.BreakTimeSpan - Now
                Catch ex As Exception
                End Try
                Return NMApp.Formatting.Message.GetshortTimeSpanString(ts)
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Empty while on break, holding calls or never available; otherwise the time since
    ''' LastAvailableTime.
    ''' </summary>
    Public ReadOnly Property IdleTimeString() As String
        Get
            Dim dt As Date = LastAvailableTime
            If dt = GPI.Dates.Standard.EMPTYDATE Then Return ""
            If _Break_Parent IsNot Nothing Then Return ""
            If _UserAvailCM_List.Count > 0 Then Return ""
            Return NMApp.Formatting.Message.GetshortTimeSpanString(Now - dt)
        End Get
    End Property

    ''' <summary>
    ''' Maps each zone in ZonePKList that dict knows to its venue. Entries are only added here, so
    ''' venues accumulate across calls.
    ''' </summary>
    Public Sub BuildVenueDictionary(dict As Dictionary(Of Integer, Zone))
        If _dictVenue Is Nothing Then _dictVenue = New Dictionary(Of Integer, Venue)
        Dim v As Venue
        Dim pk As Integer
        For Each s In ZonePKList
            If IsNumeric(s) Then
                pk = CInt(s)
                If dict.ContainsKey(pk) Then
                    v = dict(pk).Venue_Parent
                    If Not _dictVenue.ContainsKey(v.PrimaryKey) Then _dictVenue.Add(v.PrimaryKey, v)
                End If
            End If
        Next
    End Sub

    Public Property EscalationLevel As Integer

    ''' <summary>
    ''' Colour of the first held message, or white when idle.
    ''' </summary>
    Public ReadOnly Property Colour() As Color Implements NMApp.Users.IUsericonNames.Colour
        Get
            Dim cm As CurrentMessage = GetFirstMessage()
            If cm IsNot Nothing Then Return cm.Colour
            Return Color.White
        End Get
    End Property

    Private Sub Logerror(cm As CurrentMessage, cmalready As CurrentMessage, logger As IDebugBase)
    End Sub

    ''' <summary>
    ''' Matches the link's NotifyEvent_ID against the message's NotifyIdentifier.
    ''' </summary>
    Private Function GetSameNotificationCM(cm As CurrentMessage) As CurrentMessage
        For Each uacm In _UserAvailCM_List
            If uacm.NotifyEvent_ID = cm.NotifyIdentifier Then Return uacm.CurrentMessage_Parent
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' First link's message, or Nothing when the list is missing or empty.
    ''' </summary>
    Public Function GetFirstMessage() As CurrentMessage
        If _UserAvailCM_List IsNot Nothing Then
            If _UserAvailCM_List.Count > 0 Then Return _UserAvailCM_List(0).CurrentMessage_Parent
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Counts the call as completed and saves the counter and finish time before the link is found
    ''' or not. Returns True when no link matches; otherwise returns the result of deleting the link
    ''' row.
    ''' </summary>
    Public Function RemoveandDeleteCm(cm As CurrentMessage) As Boolean
        Dim ual As UserAvailCM = Nothing
        Dim bret As Boolean
        If _UserAvailCM_List Is Nothing Then Return True
        For Each uac As UserAvailCM In _UserAvailCM_List
            If uac.CurrentMessage_Parent.PrimaryKey = cm.PrimaryKey Then ual = uac
        Next
        _CallsCompleted += 1
        CallFinishedTime = Now
        bret = DB.SaveObjectTwoProperties(Me, Prop.CallsCompleted, Prop.CallFinishedTime)
        If ual IsNot Nothing Then
            _UserAvailCM_List.Remove(ual)
            bret = UserAvailCM.DB.Delete(ual)
            Return bret
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Snapshot copy, so callers can remove from _UserAvailCM_List while looping over it.
    ''' </summary>
    Private Function GetUACMRemovelist() As List(Of UserAvailCM)
        Dim lst As New List(Of UserAvailCM)
        For Each uacm In _UserAvailCM_List
            lst.Add(uacm)
        Next
        Return lst
    End Function

    Private Sub ClearUserSave(uacm As UserAvailCM)
    End Sub

    ''' <summary>
    ''' Same NotifyEvent_ID to NotifyIdentifier match as GetSameNotificationCM, as a yes or no.
    ''' </summary>
    Public Function AlreadyHasSameEvent(cm As CurrentMessage) As Boolean
        For Each uacm In _UserAvailCM_List
            If uacm.NotifyEvent_ID = cm.NotifyIdentifier Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when another held message, not cm itself, sits at the same escalation level.
    ''' </summary>
    Public Function HasotherMessagesatSamlevel(cm As CurrentMessage)
        Dim cmother As CurrentMessage
        For Each uacm In _UserAvailCM_List
            cmother = uacm.CurrentMessage_Parent
            If cmother IsNot Nothing Then
                If cmother.PrimaryKey = cm.PrimaryKey Then
                Else
                    If cm.EscalationLevel = cmother.EscalationLevel Then Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' A dictionary of any other type gives an empty list.
    ''' </summary>
    Public Function GetNEGroupIconNames(dict As IDictionary) As List(Of String) Implements NMApp.Users.IUsericonNames.GetNEGroupIconNames
        Dim lst As New List(Of String)
        Dim dictne = TryCast(dict, Dictionary(Of Integer, NotifyEvent))
        If dictne IsNot Nothing Then
            For Each ng In GetNeGroups(dictne).Values
                lst.Add(ng.ImageName)
            Next
        End If
        Return lst
    End Function

    ''' <summary>
    ''' Needs NMUser_Parent set; one image per group.
    ''' </summary>
    Public Function GetUsergroupIconNames() As List(Of String) Implements NMApp.Users.IUsericonNames.GetUsergroupIconNames
        Dim lst As New List(Of String)
        For Each ug In NMUser_Parent.UserGroupList
            lst.Add(ug.ImageName)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Reading Zone_List loads the zones on first use.
    ''' </summary>
    Public Function GetZoneImageNames() As List(Of String) Implements NMApp.Users.IUsericonNames.GetZoneImageNames
        Dim lst As New List(Of String)
        For Each z In Zone_List
            lst.Add(z.ImageName)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Recognised names are the IsOnline property name and "HasCurrentMessages"; any other name
    ''' gives an empty string.
    ''' </summary>
    Public Function GetBoolString(sname As String) As String Implements NMApp.Users.IUsericonNames.GetBoolString
        If sname = Prop.IsOnline Then Return _IsOnline.ToString()
        If sname = "HasCurrentMessages" Then Return HasCurrentMessages.ToString()
        Return ""
    End Function

    Private Enum Dateavail

        DateTimeAdded
        CallFinishedTime
        BreakEndedTime
    End Enum
#End Region

    ''' <summary>
    ''' Per-zone timer: when the user entered the zone, counting from the last break end, and how
    ''' many alerts have been sent.
    ''' </summary>
    Public Class TimeInZone

        Public Zonepk As Integer
        Public ZoneStartTime As Date
        Public NotifyAttemptCount As Integer = 0
        Dim LastattemptNotifyAttempt As Date = GPI.Dates.Standard.EMPTYDATE

        Public Sub New(ZoneStartTime As Date, pk As Integer)
            Zonepk = pk
            Me.ZoneStartTime = ZoneStartTime
        End Sub

        Public Sub SetlastBreak(parent As UserAvailable)

            ' Relies on the constructor having seeded BreakEndedTime in dictDate.
            Dim dt As Date = parent.dictDate(Dateavail.BreakEndedTime)

            If dt > Me.ZoneStartTime Then ZoneStartTime = dt

        End Sub
        Public Sub IncAttemptCount(dtnow As Date)


            NotifyAttemptCount += 1
            LastattemptNotifyAttempt = dtnow


        End Sub

        ''' <summary>
        ''' Only after the alert's MaxTimeinZone has passed: the first attempt fires at once, and
        ''' later ones fire when attempts are below PromptCount and PromptDelay has passed since the
        ''' last one. Example: PromptCount 2, one attempt made, delay exceeded: True.
        ''' </summary>
        Public Function ShouldNotify(al As Alert, dtnow As Date)
            If al.MaxTimeinZone < dtnow - Me.ZoneStartTime Then
                If NotifyAttemptCount <= al.PromptCount Then

                    If NotifyAttemptCount = 0 Then
                        Return True

                    ElseIf LastattemptNotifyAttempt <> GPI.Dates.Standard.EMPTYDATE Then
                        If al.PromptCount > NotifyAttemptCount Then
                            If al.PromptDelay < dtnow - LastattemptNotifyAttempt Then Return True
                        End If
                    End If
                End If
            End If

            Return Nothing
        End Function


    End Class

    ''' <summary>
    ''' Property-name strings used with the partial save calls, such as SaveObjectThreeProperties,
    ''' and GetBoolString.
    ''' </summary>
    Public Class XProp : Inherits PropListBase

        Public NMUser_Parent As String = "NMUser_Parent"
        Public Zones As String = "Zones"
        Public NotifyEvents As String = "NotifyEvents"
        Public DateTimeAdded As String = "DateTimeAdded"
        Public ServiceDevice_Parent As String = "ServiceDevice_Parent"

        Public CallFinishedTime As String = "CallFinishedTime"
        Public BreakEndedTime As String = "BreakEndedTime"

        Public Break_Parent As String = "Break_Parent"
        Public BreakStartTime As String = "BreakStartTime"
        Public CallsCompleted As String = "CallsCompleted"
        Public BreakIsPending As String = "BreakIsPending"
        Public ServiceDevice2_ID As String = "ServiceDevice2_ID"
        Public IMStatus As String = "IMStatus"
        Public IsOnline As String = "IsOnline"
        Public Devices As String = "Devices"

        Public NotifyGroups As String = "NotifyGroups"
        Public CallsReceived As String = "CallsReceived"
        Public UserAvailCM_List As String = "UserAvailCM_List"

    End Class
    ''' <summary>
    ''' Names of display-only values.
    ''' </summary>
    Public Class ndProp

        Public Images As String = "Images"
        Public UserGroupImages As String = "UserGroupImages"
        Public ZoneImages As String = "ZoneImages"
        Public HasCurrentMessages As String = "HasCurrentMessages"
    End Class

    ''' <summary>
    ''' As coded, orders only by LastAvailableTime, the same way CompareTo does.
    ''' </summary>
    Public Class HascurrentMessageSorter
        Implements IComparer(Of UserAvailable)
        Public Function Compare(x As UserAvailable, other As UserAvailable) As Integer Implements IComparer(Of UserAvailable).Compare
            If x.HasCurrentMessages Then


                If other.HasCurrentMessages Then



                End If

            End If
            If x._Break_Parent IsNot Nothing Then


            End If
            If x.LastAvailableTime > other.LastAvailableTime Then
                Return 1
            ElseIf x.LastAvailableTime = other.LastAvailableTime Then
                Return 0

            Else
                Return -1
            End If


        End Function

    End Class

#Region "Enumerations and Interfaces"
    ''' <summary>
    ''' CheckAvaiable passes the device's slot first, then its key.
    ''' </summary>
    Public Interface IServiceDeviceFinder
        Function GetServiceDevice(devicestringpos As Integer, pk As Integer) As ServiceDevice

    End Interface
    ''' <summary>
    ''' CanHandle is 1, and each following value counts up by one from there.
    ''' </summary>
    Public Enum HandleMessageREsult

        CanHandle = 1
        Not_In_User_Zones

        Not_In_NotifyEvents
        Neither_Event_nor_Zone_Authorised
        CannotHandleEscalationLevel
    End Enum

#End Region
End Class

End Namespace
