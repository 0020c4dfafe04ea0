' Holds and processes the service's non-machine and card in/out messages inside the message
' handler. NonMachinMessageHolder finds, lists and prunes CurrentMessage entries kept in a
' dictionary keyed by primary key. Its FRhandler turns pending facial recognition notification
' rows into messages, using zones cached by Zonedict and its own camera cache, and deletes each
' row once handled. CardInoutHandler records card in and card out movements as messages arrive. On
' the main thread it also totals each member's time from stored movements against card in/out
' alerts, spawns one alert message per alert and member, and clears movement data once a day after
' the site opens. MessageRemover builds its closing calls helper in the constructor but creates
' its three removers only when Init runs.
Imports System.Threading
Imports ADebug
Imports CR.ThreadClasses
Imports DAL.Interfaces
Imports DAL.OBJ
Imports GPI.Dates
Imports NMApp
Imports NMApp.AppLogging.AppLogger
Imports NMLogic.LogicServiceFuncs
Imports SQLLib.Serv.Init

Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions, SQLLib.Serv.Init.IWinServFunctions, UpgraderApp.Registration.IRegGrandparent, PelroLia.FileClient.IGrandParent

    Partial Public Class MessageHandler
        Inherits ADebug.FileWriterObject
        Implements DAL.Interfaces.IMessageHandler

        Partial Public Class NonMachinMessageHolder

            ''' <summary>
            ''' Collects only the held messages whose HasUaparent is true, into a new list that
            ''' callers can change without touching the dictionary.
            ''' </summary>
            Public Function GetAllocated() As List(Of CurrentMessage)
                Dim lst As New List(Of CurrentMessage)
                For Each cm As CurrentMessage In _dictcm.Values
                    If cm.HasUaparent Then lst.Add(cm)
                Next
                Return lst
            End Function

            ''' <summary>
            ''' Scans the values rather than using the key; if no held message has that primary key
            ''' the loop ends and the function returns Nothing.
            ''' </summary>
            Public Function GetMessageByPK(ByVal cmpk As Integer) As CurrentMessage
                For Each cm As CurrentMessage In _dictcm.Values
                    If cm.PrimaryKey = cmpk Then Return cm
                Next
            End Function

            ''' <summary>
            ''' Appends to the caller's list without clearing it first, so calling twice with the
            ''' same list adds every message twice.
            ''' </summary>
            Public Overridable Sub AddAllToList(ByVal lst As List(Of CurrentMessage))
                For Each cm As CurrentMessage In _dictcm.Values
                    lst.Add(cm)
                Next
            End Sub

            ''' <summary>
            ''' A message is removed only if its key is held and the passed object itself is flagged
            ''' ToBeDeleted; entries in lstdelete without the flag stay held.
            ''' </summary>
            Public Overridable Sub RemoveLocally(lstdelete As List(Of CurrentMessage))
                For Each cm As CurrentMessage In lstdelete
                    If _dictcm.ContainsKey(cm.PrimaryKey) AndAlso cm.ToBeDeleted Then

                        _dictcm.Remove(cm.PrimaryKey)
                    End If

                Next
            End Sub

            ''' <summary>
            ''' Values are copied to a separate list first because removing from a Dictionary while
            ''' enumerating its Values throws InvalidOperationException.
            ''' </summary>
            Public Overridable Sub AddtoDeleteListRemoveandLocally(ByVal lstdelete As List(Of CurrentMessage))

                Dim lstcm As New List(Of CurrentMessage)

                For Each cm As CurrentMessage In _dictcm.Values
                    lstcm.Add(cm)
                Next

                For Each cm In lstcm

                    If cm.ToBeDeleted Then
                        _dictcm.Remove(cm.PrimaryKey)

                        lstdelete.Add(cm)

                    End If
                Next

            End Sub
            ''' <summary>
            ''' Looks up by the key of cm and returns the held instance for that key, which need not
            ''' be the same object as cm, or Nothing when the key is absent.
            ''' </summary>
            Public Function FindMessage(ByVal cm As CurrentMessage)
                If _dictcm.ContainsKey(cm.PrimaryKey) Then
                    Return _dictcm(cm.PrimaryKey)
                Else
                    Return Nothing
                End If
            End Function

            ''' <summary>
            ''' bFirstatmachine is only ever set to True here, never reset, so the caller must pass
            ''' False. It is set only if cmcheck's own key is reached before a match returns,
            ''' because dictionary order decides which comes first.
            ''' </summary>
            Public Overridable Function FindCMOtherType(ByVal cmcheck As CurrentMessage, ByRef bFirstatmachine As Boolean) As CurrentMessage
                For Each cm As CurrentMessage In _dictcm.Values
                    If cm.Machine_ID = cmcheck.Machine_ID Then
                        If cm.PrimaryKey = cmcheck.PrimaryKey Then bFirstatmachine = True

                        If cm.NotifyEventPK <> cmcheck.NotifyEventPK _
                            AndAlso cm.PrimaryKey <> cmcheck.PrimaryKey _
                            AndAlso cm.HasUaparent Then
                            Return cm
                        End If
                    End If
                Next
                Return Nothing
            End Function

            ''' <summary>
            ''' Caches facial recognition cameras by primary key and, on each main thread pass,
            ''' converts pending notification rows into messages for the holder.
            ''' </summary>
            Public Class FRhandler
                Implements IRefreshinit
                Private _dictCamera As New Dictionary(Of Integer, FRCamera)
                Private _mh As MessageHandler
                Private _parent As NonMachinMessageHolder
                ''' <summary>
                ''' These two flags keep a failed camera or notification load from being logged on
                ''' every pass; a later successful load clears them so the next failure is logged
                ''' again.
                ''' </summary>
                Private _bCameraLoadFailLogged As Boolean
                Private _bNotificationLoadFailLogged As Boolean

                Public Sub New(ByVal parent As NonMachinMessageHolder)
                    _parent = parent
                    ' The message handler is reached through the holder's own parent, and it gives
                    ' access to the notify event lookup.
                    _mh = parent._parent
                End Sub


                ''' <summary>
                ''' Each notification becomes a message only when both its zone and its notify event
                ''' resolve; the row is deleted either way, so an unresolved notification is dropped
                ''' rather than retried. Machine_IDString is set only when the camera is in the
                ''' cache loaded by Refresh.
                ''' </summary>
                Public Sub RunOnMainThread(dtnow As Date) Implements IRefreshinit.RunOnMainThread
                    Dim dict = FRNotification.DB.GetpkOrder(Of FrNotlogic)
                    If dict Is Nothing Then
                        If Not _bNotificationLoadFailLogged Then
                            _bNotificationLoadFailLogged = True
                            Inst.Log(NMApp.AppLogging.AppLogLevel.Warning, "FRhandler", "FRNotifications load returned nothing - facial recognition notifications not processed." _
                                     , {"Database"} _
                                     , "The select against FRNotifications failed and the SQL error was suppressed by the error handler. Check the FRNotifications table exists in this database with columns FRNotification_ID, Categories, PersonName, Zone_ID, Camera_ID, FREvent_ID, and that the service login can read it." _
                                     , False)
                        End If
                        Exit Sub
                    End If
                    ' A successful load re-arms the failure log for later passes.
                    _bNotificationLoadFailLogged = False
                    For Each fn In dict.Values
                        Dim cm As New CurrentMessage()
                        cm.Zone_Parent = _parent._Zonedict.GetZone(fn.Zone_ID)
                        ' The notify event is found from the first comma-separated category of the
                        ' notification.
                        cm.NotifyEvent_Parent = _mh._parent.MessageDecoder.NotGetter.GetNotifyEvent(fn.FirsttIdentifier)
                        cm.Camera_ID = fn.Camera_ID
                        cm.MemberName = fn.PersonName
                        cm.FREvent_ID = fn.FREvent_ID
                        cm.Time_Received = dtnow
                        If _dictCamera.ContainsKey(fn.Camera_ID) Then cm.Machine_IDString = _dictCamera(fn.Camera_ID).SName
                        If cm.Zone_Parent IsNot Nothing AndAlso cm.NotifyEvent_Parent IsNot Nothing Then
                            _parent.AddMessageSpawn(cm)
                            ' Sleeps one second on the calling thread after each spawned message,
                            ' so ten spawned notifications hold up the pass by about ten seconds.
                            Thread.Sleep(1000)
                        End If
                        ' Deletion happens after the message is spawned or skipped, so a row is
                        ' not picked up again on the next pass.
                        FRNotification.DB.Delete(fn)


                    Next

                End Sub
                ''' <summary>
                ''' The cache is cleared before loading, so if the load fails it stays empty and
                ''' notifications get no machine name until a later refresh succeeds.
                ''' </summary>
                Public Sub Refresh() Implements IRefreshinit.Refresh
                    _dictCamera.Clear()
                    Dim dict = FRCamera.DB.GetAlldict()
                    If dict Is Nothing Then
                        If Not _bCameraLoadFailLogged Then
                            _bCameraLoadFailLogged = True
                            Inst.Log(NMApp.AppLogging.AppLogLevel.Warning, "FRhandler", "FRCameras load returned nothing - facial recognition cameras not loaded." _
                                     , {"Database", "Startup"} _
                                     , "The select against FRCameras failed and the SQL error was suppressed by the error handler. Check the FRCameras table exists in this database with columns FRCamera_ID, Identifier, SName, Zone_ID, and that the service login can read it." _
                                     , False)
                        End If
                        Exit Sub
                    End If
                    _bCameraLoadFailLogged = False
                    For Each cam In dict.Values
                        _dictCamera.Add(cam.PrimaryKey, cam)

                    Next
                End Sub

                Public Sub Init() Implements IRefreshinit.Init
                    Refresh()
                End Sub

                Friend Class FrNotlogic
                    Inherits FRNotification

                    ''' <summary>
                    ''' Returns the text before the first comma of Categories, e.g. "A,B" gives "A";
                    ''' a value without a comma is returned whole.
                    ''' </summary>
                    Friend ReadOnly Property FirsttIdentifier As String
                        Get
                            Return Categories.Split(",")(0)
                        End Get
                    End Property
                End Class
            End Class

            ''' <summary>
            ''' Caches all zones by primary key for the notification lookup; it has no work to do on
            ''' the main thread, so RunOnMainThread is empty.
            ''' </summary>
            Public Class Zonedict
                Implements IRefreshinit
                Private _dictZone As New Dictionary(Of Integer, Zone)
                Private _bZoneLoadFailLogged As Boolean

                Public Sub Init() Implements IRefreshinit.Init
                    lrefresh()

                End Sub

                Public Sub RunOnMainThread(dtnow As Date) Implements IRefreshinit.RunOnMainThread
                End Sub

                Friend Sub Refresh() Implements IRefreshinit.Refresh
                    lrefresh()
                End Sub

                ''' <summary>
                ''' Clears before loading, so a failed load leaves no zones and every GetZone call
                ''' returns Nothing until a refresh succeeds.
                ''' </summary>
                Private Sub lrefresh()
                    _dictZone.Clear()
                    Dim allZones = Zone.DB.GetAll()
                    If allZones Is Nothing Then
                        If Not _bZoneLoadFailLogged Then
                            _bZoneLoadFailLogged = True
                            Inst.Log(NMApp.AppLogging.AppLogLevel.Warning, "Zonedict", "Zones load returned nothing - zone lookup for non machine messages is empty." _
                                     , {"Database", "Startup"} _
                                     , "The select against the Zones table failed and the SQL error was suppressed by the error handler. Check the table exists in this database and that the service login can read it." _
                                     , False)
                        End If
                        Exit Sub
                    End If
                    _bZoneLoadFailLogged = False
                    For Each zne In allZones
                        _dictZone.Add(zne.PrimaryKey, zne)
                    Next

                End Sub
                ''' <summary>
                ''' Unknown keys give Nothing, which FRhandler uses to skip spawning a message.
                ''' </summary>
                Public Function GetZone(ByVal pk As Integer) As Zone
                    If _dictZone.ContainsKey(pk) Then
                        Return _dictZone(pk)
                    Else
                        Return Nothing
                    End If
                End Function
            End Class

        End Class

        ''' <summary>
        ''' Records card movements for member messages and raises card in/out alerts when a member's
        ''' total time reaches the alert limit.
        ''' </summary>
        Public Class CardInoutHandler
            Inherits CurrentMessageHolderBase
            Private _Serviceparent As ServiceBase
            Private _si As SiteInfo
            Private _cardClear As Date = EMPTYDATE
            Private _sd As SiteData

            Private _alertList As List(Of Alert)

            ''' <summary>
            ''' Tracks which alerts were already sent to which member, so each alert fires at most
            ''' once per member between daily clears.
            ''' </summary>
            Private _dictsent As New AlerSentDict
            ''' <summary>
            ''' Throttles Checkforalerts so its work runs at most once every 30 seconds.
            ''' </summary>
            Private _lastCheck As Date = EMPTYDATE

            ''' <summary>
            ''' Keeps the sent alerts per member id in memory and in the MemberAlertsSent table, so
            ''' sent alerts are still known after a restart.
            ''' </summary>
            Public Class AlerSentDict
                Private _dictsent As New Dictionary(Of String, List(Of Alert))
                ''' <summary>
                ''' The row is saved before the in-memory list is updated; the list for a new member
                ''' is created and registered on first use.
                ''' </summary>
                Friend Sub Addnew(al As Alert, memberid As String)
                    Dim ms As New MemberAlertsSent
                    ms.Alert_Parent = al
                    ms.MemberId = memberid
                    ms.SaveMe()
                    Dim lst As New List(Of Alert)
                    If _dictsent.ContainsKey(memberid) Then
                        lst = _dictsent(memberid)
                    Else
                        lst = New List(Of Alert)
                        _dictsent.Add(memberid, lst)
                    End If

                    lst.Add(al)
                End Sub
                ''' <summary>
                ''' Returns False for a member with no sent alerts; otherwise compares through
                ''' List.Contains, which uses Alert's Equals.
                ''' </summary>
                Public Function Contains(al As Alert, memberid As String) As Boolean
                    If _dictsent.ContainsKey(memberid) Then
                        Return _dictsent(memberid).Contains(al)
                    Else
                        Return False
                    End If
                End Function

                ''' <summary>
                ''' Rebuilds the in-memory map from the stored rows, grouping the rows by member id.
                ''' </summary>
                Public Sub Init()
                    _dictsent.Clear()
                    Dim lst As New List(Of Alert)
                    For Each ms As MemberAlertsSent In MemberAlertsSent.DB.alertparents
                        If _dictsent.ContainsKey(ms.MemberId) Then
                            lst = _dictsent(ms.MemberId)
                        Else
                            lst = New List(Of Alert)
                            _dictsent.Add(ms.MemberId, lst)
                        End If
                        lst.Add(ms.Alert_Parent)
                        ms = Nothing
                    Next
                End Sub

                ''' <summary>
                ''' Empties both the memory map and the whole table, so every member becomes
                ''' eligible for every alert again.
                ''' </summary>
                Public Sub Clear()
                    _dictsent.Clear()
                    MemberAlertsSent.DB.DeleteAll
                End Sub
            End Class

            ''' <summary>
            ''' Holds one member's movements in the order the database returned them. It is always
            ''' built with one movement, so _lst(0) and Last always have an element.
            ''' </summary>
            Public Class CMVList
                Dim _lst As New List(Of CardMovementDirect)
                Friend Sub New(cmv As CardMovementDirect)
                    _lst.Add(cmv)
                End Sub
                Friend Sub AddCMV(cmv As CardMovementDirect)
                    _lst.Add(cmv)
                End Sub

                Public ReadOnly Property memberid() As String
                    Get
                        Return _lst(0).MemberId
                    End Get
                End Property

                ''' <summary>
                ''' Folds each movement into a running total through AddToTime, passing the previous
                ''' movement (Nothing for the first), the alert's break reset minutes and now. A
                ''' result is returned only when the total strictly exceeds MaxTimeatMachine, e.g. a
                ''' limit of 120 with a total of 2h 0m 30s gives 120.5 &gt; 120, while exactly 120
                ''' gives Nothing.
                ''' </summary>
                Friend Function GetAlertResult(al As Alert, dtnow As Date) As AlertResult
                    Dim tsTotal As TimeSpan = New TimeSpan()
                    Dim ctll As CardMovementDirect = Nothing

                    For Each cmv In _lst
                        tsTotal = cmv.AddToTime(ctll, tsTotal, al.MinumumBreakMinsReset, dtnow)
                        ctll = cmv
                    Next
                    If tsTotal.TotalMinutes > al.MaxTimeatMachine Then
                        Return New AlertResult(Me, tsTotal)

                    End If
                    Return Nothing
                End Function

                Friend ReadOnly Property LastCmv() As CardMovementDirect
                    Get
                        Return _lst.Last
                    End Get
                End Property


            End Class

            ''' <summary>
            ''' Carries the total time that broke the limit and the member's movement list, so the
            ''' last machine can be read from the latest movement.
            ''' </summary>
            Public Class AlertResult
                Public TimeatMachines As TimeSpan
                Private _lst As CMVList
                Public Sub New(lst As CMVList, tsAatMachines As TimeSpan)
                    _lst = lst

                    TimeatMachines = tsAatMachines
                End Sub
                Friend ReadOnly Property LastMachinid() As String
                    Get
                        Return _lst.LastCmv.LastMachine
                    End Get
                End Property

            End Class

            ''' <summary>
            ''' Uses the service clock rather than the message time. Messages without a member id or
            ''' notify event are ignored. The customer record at the end is updated for every other
            ''' message, even one whose type is neither card in nor card out.
            ''' </summary>
            Public Sub AddMovement(cm As CurrentMessage)

                Dim dtnow As Date = _Serviceparent.Getdate()
                Dim ne As NotifyEvent = cm.NotifyEvent_Parent
                If cm.Memberid = "" OrElse ne Is Nothing Then Exit Sub

                If ne.CardMovementType = NMApp.service.CardEventTypes.CardIn Then
                    ' A member with no earlier movement also gets new visit data.
                    If CardMovement.DB.GetLastmvtByMemberid(cm.Memberid) Is Nothing Then
                        MemberVisitData.CreatNewandsave(cm)
                    End If
                    Dim cmLast As CardMovement = Nothing
                    If _sd.MatchRecentCardouts Then
                        ' Looks for a card out by this member at the same machine within
                        ' MaxMatchSeconds, e.g. 60 means since dtnow minus 60 seconds; if found,
                        ' that record takes the card in instead of a new one being created.
                        cmLast = CardMovement.DB.GetLastOutMovement(cm.Memberid, cm.Machine_IDString, dtnow.AddSeconds(-_sd.MaxMatchSeconds))

                        If cmLast IsNot Nothing Then
                            cmLast.SetCardInSave(cm, dtnow)
                        End If
                    End If
                    If cmLast Is Nothing Then
                        CardMovement.CreateNewcardInSave(dtnow, cm)
                    End If

                ElseIf ne.CardMovementType = NMApp.service.CardEventTypes.CardOut Then

                    ' A card out closes the member's last card in at that machine; if there is
                    ' none, a card out only movement is recorded.
                    Dim cmLastIn As CardMovement = CardMovement.DB.GetLastCardinMovement(cm.Memberid, cm.Machine_IDString)
                    If cmLastIn IsNot Nothing Then
                        cmLastIn.SetCardOutSave(dtnow, cm.Machine_IDString)
                    Else
                        CardMovement.CreateNewCardOutOnlMvtSave(dtnow, cm)
                    End If
                End If

                CustomerDirect.DB.AddUpdate(cm.Memberid, cm.MemberName, cm.MemberGroupId)

            End Sub


            ''' <summary>
            ''' Reloads only the alert list; site info and site data are read once in Init.
            ''' </summary>
            Friend Overrides Sub Refresh()
                _alertList = Alert.DB.GetAllFromType(NMApp.AlertTypes.CardInOut)
            End Sub

            ''' <summary>
            ''' Clears at most once per calendar day: only when the last clear was on an earlier
            ''' date and the time of day is past site opening. With opening at 08:00 and the last
            ''' clear yesterday, nothing happens at 07:59 and the clear runs at 08:00:01. The new
            ''' clear date is saved before the movements and sent alerts are deleted.
            ''' </summary>
            Public Sub ClearDataIfTime()
                Dim dtnow As Date = _Serviceparent.Getdate
                If _sd.LastCardclear.Date < dtnow.Date Then
                    If dtnow.TimeOfDay > _si.TimeSiteOpen.TimeOfDay Then
                        _sd.LastCardclear = dtnow
                        _sd.SaveOneProperty(SiteData.Prop.LastCardclear)
                        CardMovement.DB.DeleteAll
                        _dictsent.Clear()
                    End If
                End If
            End Sub

            ''' <summary>
            ''' Groups ok or incomplete movements by member id, skipping rows without one; the
            ''' function name serves as the result variable.
            ''' </summary>
            Private Function getMovementdict() As Dictionary(Of String, CMVList)
                Dim lst = CardMovementDirect.DB.GetAllOkorIncomplete()
                getMovementdict = New Dictionary(Of String, CMVList)
                For Each cmv In lst
                    If cmv.MemberId Is Nothing Then Continue For
                    If getMovementdict.ContainsKey(cmv.MemberId) Then
                        getMovementdict(cmv.MemberId).AddCMV(cmv)
                    Else
                        getMovementdict.Add(cmv.MemberId, New CMVList(cmv))
                    End If
                Next
            End Function


            ''' <summary>
            ''' Checks every alert against every member's movements. Continue For skips to the next
            ''' member for the same alert when the last machine has no zone or the alert was already
            ''' sent.
            ''' </summary>
            Public Sub Checkforalerts(dtnow As Date)
                If _lastCheck.AddSeconds(30) < dtnow Then
                    _lastCheck = dtnow
                    Dim dict = getMovementdict()
                    For Each al In _alertList
                        Dim lst As AlertResult
                        For Each cmvlist In dict.Values
                            lst = cmvlist.GetAlertResult(al, dtnow)
                            If lst IsNot Nothing Then
                                Dim cmv = cmvlist.LastCmv
                                Dim zo As IZoneParentOBJ = _Serviceparent._MessageDecoder.ZpObjectGetter.GetZPObject(cmv.LastMachine)
                                If zo Is Nothing Then
                                    DF.DebugWrite("Create Time at machine alert cannot find zone for machineid " & cmv.LastMachine)
                                    Continue For
                                End If
                                ' An alert fires only if it covers the zone of the member's last
                                ' machine.
                                If al.ContainsZonepk(zo.ZoneId) Then
                                    If _dictsent.Contains(al, cmvlist.memberid) Then Continue For
                                    DF.DebugWrite("creating alert for " & al.NotName)
                                    Dim cm As New CurrentMessage(OutMessageType.Alert)
                                    cm.ZPObject = zo
                                    cm.Machine_IDString = cmv.LastMachine
                                    ' A machine id that is not numeric is stored as 0 in
                                    ' Machine_ID; the text form is kept in Machine_IDString.
                                    If IsNumeric(cmv.LastMachine) Then
                                        cm.Machine_ID = CInt(cmv.LastMachine)
                                    Else
                                        cm.Machine_ID = 0
                                    End If

                                    cm.NotifyEvent_Parent = al.NotifyEvent_Parent
                                    cm.Time_Received = dtnow
                                    cm.Alert_Parent = al
                                    cm.AlertAttachment = lst
                                    cm.MemberName = cmv.MemberName
                                    cm.Memberid = cmv.MemberId
                                    Dim ts As TimeSpan = lst.TimeatMachines
                                    ' Hours are not wrapped at 24, e.g. 26h 5m 9s formats as
                                    ' "26:05:09".
                                    Dim stout As String = Format(Math.Truncate(ts.TotalHours), "00") & ":" & Format(ts.Minutes, "00") & ":" & Format(ts.Seconds, "00")
                                    cm.SetCustomFromalert(al.CustomNo, stout)
                                    AddMessageSpawn(cm)
                                    ' Recording the alert as sent stops it repeating every 30
                                    ' seconds until the next daily clear.
                                    _dictsent.Addnew(al, cmvlist.memberid)

                                End If
                            End If

                        Next

                    Next
                End If

            End Sub

            ''' <summary>
            ''' Alerts are checked before the daily clear, so a check in the same pass still sees
            ''' the day's movements.
            ''' </summary>
            Public Overrides Sub RunOnMainThread(dtnow As DateTime)
                Checkforalerts(dtnow)
                ClearDataIfTime()
            End Sub

            ''' <summary>
            ''' Site info and site data must be loaded first, because ClearDataIfTime reads them; a
            ''' missing SiteData row is created and saved. The sent alerts are loaded after the
            ''' possible clear, so rows deleted by that clear are not read back.
            ''' </summary>
            Public Overrides Sub Init()
                _si = SiteInfo.DB.GetSiteInfo
                _sd = SiteData.DB.GetOne
                If _sd Is Nothing Then
                    _sd = New SiteData
                    _sd.SaveMe()
                End If
                ClearDataIfTime()
                _alertList = Alert.DB.GetAllFromType(NMApp.AlertTypes.CardInOut)
                _dictsent.Init()
            End Sub

            Public Sub New(parent As MessageHandler)
                MyBase.New(parent)
                ' The service is reached through the handler's parent and provides the clock and
                ' the zone object lookup.
                _Serviceparent = parent._parent
            End Sub

        End Class

        Partial Private Class MessageRemover
            ''' <summary>
            ''' Removers are created only in InitRemoverbases, so this list stays empty until Init
            ''' has run.
            ''' </summary>
            Private _lstRemovers As New List(Of RemoverFromBase)
            Private _Parent As MessageHandler
            Private DictMachine As Dictionary(Of Integer, MachineandMessages)
            Private ServiceParent As ServiceBase
            Private _ClosingCalls As ClosingCalls

            Private Sub InitRemoverbases()
                _lstRemovers.Add(New RemoverFromCMHolder(Me))
                _lstRemovers.Add(New RemoverFromMachineDictionary(Me))
                _lstRemovers.Add(New RemoverFromCallClosing(Me))
            End Sub

            Friend Sub New(parent As MessageHandler)
                _Parent = parent
                ' Shares the handler's machine dictionary rather than making a copy.
                DictMachine = parent.DictMachine
                ServiceParent = parent._parent
                _ClosingCalls = New ClosingCalls(Me)
            End Sub
            ''' <summary>
            ''' Closing calls are initialised before the removers are created.
            ''' </summary>
            Public Sub Init()
                _ClosingCalls.Init()
                InitRemoverbases()

            End Sub

            ''' <summary>
            ''' Refreshes only the closing calls; the removers are not rebuilt.
            ''' </summary>
            Public Sub Refresh()
                _ClosingCalls.Refresh()

            End Sub

        End Class
    End Class

End Class
