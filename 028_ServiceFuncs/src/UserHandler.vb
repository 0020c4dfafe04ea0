' Keeps the service's in-memory set of signed-in attendants and drives their break, logout,
' device-online and paging work from database update rows. UserHandler holds each UserAvailable
' twice, keyed by user primary key in _UADict and in order in _lstUSA, and the nested
' BreakHandler, DeviceOnlineHandler2 and StatusChangeHandler reach those collections through their
' parent reference. onstartup loads the device cache, the zones, the users and then the breaks, in
' that order. After that, periodic calls apply pending logins, break starts and finishes, logouts
' and group or device changes. Each batch that changes users ends by calling OnlisttChange so the
' display list is rebuilt.
Imports System.ServiceProcess
Imports System.Threading
Imports CR.ThreadClasses
Imports DAL.OBJ
Imports DormerixInts.NMESA
Imports NMApp.AppLogging
Imports NMApp.Users
Imports NMLogic
Imports NMLogic.DataBaseSaver
Imports SQLLib.Serv
Imports NMApp
Imports ServiceFuncs._Connections
Imports ServiceFuncs._Connections.Targets.After_2017_11_12

Partial Public Class ServiceBase
    Inherits SafeNewThread


    ''' <summary>
    ''' Implements both the controller's add/remove contract and DAL's IUserhandler. The private
    ''' members AddUAToList, RemoveUA and RemoveUserBYNMU are reachable only through those
    ''' interfaces.
    ''' </summary>
    Friend Class UserHandler
        Implements NMLogic.UAUController.IUserAvailAddRemover, DAL.OBJ.IUserhandler

        ''' <summary>
        ''' Turns break rows from the database into break state on in-memory users, pages the
        ''' attendant, and saves the results in batches.
        ''' </summary>
        Public Class BreakHandler

            ''' <summary>
            ''' Filled only by Refresh; the break start and finish logic below does not read it.
            ''' </summary>
            Dim _lst As List(Of DAL.OBJ.Break)
            Dim _parent As UserHandler

            Sub New(parent As UserHandler)
                _parent = parent

            End Sub
            Friend Sub Refresh()
                _lst = DAL.OBJ.Break.DB.Getall
            End Sub


            ''' <summary>
            ''' Starts pending breaks and reallocations. A user with no current messages starts the
            ''' break at once. A busy user with breakpending is only flagged BreakIsPending. A busy
            ''' user with reallocatepending starts the break and hands back all of their current
            ''' messages. Example: three rows (idle user, busy pending user, busy reallocate user)
            ''' give two users in lstuse and one flagged user, and the function returns True. A row
            ''' whose user is not in memory is reset to NoBreak. All rows, including the reset ones,
            ''' are saved together before any page is sent.
            ''' </summary>
            Public Function UpdateNewBreakStatus2() As Boolean
                Dim dictUa = _parent._UADict

                Dim useraval As DAL.OBJ.UserAvailable
                Dim uid As Integer
                ' Both breakpending and reallocatepending rows arrive in this one list; the
                ' branches below tell them apart by BreakStatus.
                Dim olstRets As List(Of DAL.OBJ.UserAvailUpdate) = DAL.OBJ.UserAvailUpdate.DB.GetBreakStartPendingandReallocate
                Dim lstuse As New List(Of DAL.OBJ.UserAvailable)
                Dim lstCms As New List(Of DAL.OBJ.UserAvailCM)
                Dim ibreaksFound As Integer = olstRets.Count

                For Each uau In olstRets

                    uid = uau.NMUser_Parent.PrimaryKey
                    If dictUa.ContainsKey(uid) Then
                        useraval = dictUa(uid)
                        ' An idle user goes straight to breakstart whatever the row's pending kind
                        ' was.
                        If Not useraval.HasCurrentMessages Then
                            'here needs to be setto true '
                            uau.BreakStatus = BreakStatus.breakstart
                            useraval.SetBreakStartandParent(uau)
                            lstuse.Add(useraval)
                        Else

                            If uau.BreakStatus = BreakStatus.breakpending Then
                                useraval.BreakIsPending = True
                            ElseIf uau.BreakStatus = BreakStatus.reallocatepending Then
                                uau.BreakStatus = BreakStatus.breakstart
                                useraval.SetBreakStartandParent(uau)
                                ' The removed current-message links are gathered so the batch save
                                ' below can persist their removal together with the users.
                                For Each ucm In useraval.RemoveAllCMS
                                    lstCms.Add(ucm)
                                Next
                                lstuse.Add(useraval)
                            End If
                        End If
                    Else
                        DF.DebugWrite("user not found in dictionary for new break " & uau.UserName)
                        ' Clearing the row here lets the batch save below write it back, so the
                        ' same row is not fetched again as pending.
                        uau.BreakStatus = BreakStatus.NoBreak
                        uau.Break_Parent = Nothing
                        'in case userorpays not wiped down after breek end or somethinG
                    End If
                Next
                Dim msg As String
                If olstRets.Count > 0 Then
                    ' Saving comes before paging, so a page is only sent for state that has
                    ' already been written.
                    ServiceSaver.Inst.SaveBreakSPendingandRealloc(olstRets, lstuse, lstCms)

                    For Each useraval In lstuse
                        If Not useraval.Break_Parent Is Nothing Then
                            ' SetBreakStartandParent may leave a reallocated message on the user;
                            ' if so the reallocation text is sent instead of the plain break-start
                            ' text, and the field is cleared so it is not sent again.
                            If Not useraval.ReallocatedCm Is Nothing Then
                                msg = useraval.Break_Parent.ReallocateCallSendToBreakMessage(useraval.ReallocatedCm, MessageBuilder.Inst)
                                useraval.ReallocatedCm = Nothing
                            Else
                                msg = useraval.Break_Parent.BreakStartMessage
                            End If

                            SendToPager(useraval, msg)

                        End If
                    Next
                End If
                Return lstuse.Count > 0
            End Function
            ''' <summary>
            ''' An empty message is dropped. Pages go straight to the service's
            ''' NotifyConnectionFinder as BreakMessage, without the SendPagerMessages check used by
            ''' UserHandler.BuildandPage.
            ''' </summary>
            Private Sub SendToPager(ua As UserAvailable, str As String)
                If str = "" Then Exit Sub
                _parent._parent.NotifyConnectionFinder.BuildandPage(ua, str, OutMessageType.BreakMessage)
            End Sub

            ''' <summary>
            ''' Scans every in-memory user on break against one shared timestamp, so the warning
            ''' test and the over test see the same moment. The warning is sent at most once,
            ''' guarded by WasWarned. When the break is over, the finish page is sent only if no
            ''' warning went out, even a warning sent earlier in this same pass. The user is then
            ''' queued for finishing. An exception stops the scan for the remaining users.
            ''' </summary>
            Private Sub AddBreaksOvertolList(lstBreakEnd As List(Of UserAvailable))
                Dim cuser As UserAvailable = Nothing
                Try
                    Dim dostnow = Now

                    For Each cuser In _parent._lstUSA
                        If Not cuser.Break_Parent Is Nothing Then

                            If cuser.ShouldWarn(dostnow) Then

                                Dim uauname = cuser.AttandantName

                                If Not cuser.WasWarned Then
                                    cuser.MarkasBreakOverWarned()
                                    SendToPager(cuser, cuser.GetBreakWarningMessage)
                                End If

                            End If

                            If cuser.IsBreakOver(dostnow) Then
                                Dim uauname = cuser.AttandantName


                                If Not cuser.WasWarned Then
                                    SendToPager(cuser, cuser.GetBreakFinishMessage)
                                End If

                                lstBreakEnd.Add(cuser)


                            End If
                        End If
                    Next

                Catch ex As Exception
                    DF.WriteEX("", ex)
                End Try

            End Sub
            ''' <summary>
            ''' Handles break cancellations. If the user is in memory and on a break, the finish
            ''' page is sent and the user is queued like a finished break. If the user is in memory
            ''' but has no break, only the pending flag is cleared and saved. If the user is not in
            ''' memory, the row is closed by SaveBreakOverUserNotFound.
            ''' </summary>
            Private Sub AdBreaksCancelledtoList(lstBreakEnd As List(Of UserAvailable))
                Dim puser As UserAvailable
                Try
                    Dim lstRets As List(Of UserAvailUpdate) = DAL.OBJ.UserAvailUpdate.DB.GetBreaksCancelled
                    For Each uau In lstRets
                        ' SimpleGetUser reads NMUser_Parent.PrimaryKey, so a row without a user
                        ' parent throws. The Catch below then skips the remaining rows.
                        puser = _parent.SimpleGetUser(uau.NMUser_Parent)
                        If Not puser Is Nothing Then
                            If Not puser.Break_Parent Is Nothing Then
                                SendToPager(puser, puser.GetBreakFinishMessage)

                                ' Resets the warned flag before queuing, so the finish loop in
                                ' UpdateBreakFinishes sees the same state as for timed-out users.
                                puser.SetBreakOverUnwarned()
                                lstBreakEnd.Add(puser)
                            Else
                                puser.BreakIsPending = False

                                DF.DebugWrite("found break as nothing clearing uaupdate" & puser.AttandantName)
                                ServiceSaver.Inst.SaveBreakOver(puser)

                            End If

                        Else
                            DF.DebugWrite("user not found" & uau.UserName)
                            ServiceSaver.Inst.SaveBreakOverUserNotFound(uau)
                        End If
                    Next
                Catch ex As Exception
                    DF.WriteEX("", ex)
                End Try


            End Sub
            ''' <summary>
            ''' Gathers timed-out breaks first and cancellations second into one list. It then
            ''' finishes each break with the current time, clears the warned flag, saves the whole
            ''' list once, and returns True when at least one break ended.
            ''' </summary>
            Public Function UpdateBreakFinishes() As Boolean
                Dim lstBreakEnd As New List(Of UserAvailable)
                'break could be cancelled as well as finished
                AddBreaksOvertolList(lstBreakEnd)


                AdBreaksCancelledtoList(lstBreakEnd)

                Dim uname As String
                'now do the act of finishing the break on users
                Try
                    For Each auser In lstBreakEnd
                        uname = auser.AttandantName

                        auser.SetBreakFinished(Now)
                        auser.SetBreakOverUnwarned()
                    Next
                Catch ex As Exception
                    DF.WriteEX("", ex)
                End Try

                If lstBreakEnd.Count > 0 Then
                    ' One batch save covers both the timed-out and the cancelled users.
                    ServiceSaver.Inst.SaveBreakOverList(lstBreakEnd)

                End If
                Return lstBreakEnd.Count > 0
            End Function

            ''' <summary>
            ''' Must run after the users are loaded, because the controller sets up breaks against
            ''' the contents of _UADict; onstartup calls it last for that reason.
            ''' </summary>
            Friend Sub Initialise()
                UserAvailUpdate.DB.ClearMarkedBreaksOnStartup()
                NMLogic.UAUController.Inst.InitialiseBreaks(_parent._UADict)

            End Sub
        End Class


        ''' <summary>
        ''' Caches service devices and runs the batched online-status check for the users' devices.
        ''' </summary>
        Public Class DeviceOnlineHandler2
            Dim _parent As UserHandler
            ''' <summary>
            ''' Position key to every device at that position. More than one device can share a
            ''' position, so the values are lists.
            ''' </summary>
            Private _dictsd As New Dictionary(Of Integer, List(Of ServiceDevice))
            ''' <summary>
            ''' Primary key to device. When primary keys repeat, the first device read is kept.
            ''' </summary>
            Private _dictPk As New Dictionary(Of Integer, ServiceDevice)
            Friend Sub New(parent As UserHandler)
                _parent = parent
            End Sub
            ''' <summary>
            ''' Rebuilds both caches from a full device read. Lookups made during the rebuild can
            ''' miss.
            ''' </summary>
            Public Sub InitRefresh()
                _dictsd.Clear()
                _dictPk.Clear()

                For Each sd In ServiceDevice.DB.Getall
                    DORMERIX.Dicts.DOL.Add(Of Integer, ServiceDevice)(_dictsd, sd.GetDeviceStringPos, sd)
                    If Not _dictPk.ContainsKey(sd.PrimaryKey) Then _dictPk.Add(sd.PrimaryKey, sd)
                Next
                'dictinary of devices against positions
            End Sub
            ''' <summary>
            ''' Returns Nothing for an unknown key instead of throwing.
            ''' </summary>
            Public Function GetServiceDevice(pk As Integer) As ServiceDevice
                If _dictPk.ContainsKey(pk) Then Return _dictPk(pk)
                Return Nothing
            End Function
            ''' <summary>
            ''' Works in two passes. First each UALogic user adds its devices to a map grouped by
            ''' ConnectionTargets, and one status update runs over the whole map. Only then does
            ''' each user compare the results. The comparing must come after the update. Users that
            ''' are not UALogic are skipped in both passes.
            ''' </summary>
            Public Sub RefreshOnlinestatus()
                Dim olchk As UALogic
                Dim _dictZone As New Dictionary(Of ConnectionTargets, List(Of NMLogic.LogicServiceFuncs.ISDevicInfo))
                For Each ua In _parent._lstUSA
                    olchk = TryCast(ua, UALogic)
                    If Not olchk Is Nothing Then olchk.OLChecker.AddToDictionary(_dictZone)
                Next
                SB.NotifyConnectionFinder.UpdateOnlineStatus(_dictZone)
                For Each ua In _parent._lstUSA
                    olchk = TryCast(ua, UALogic)
                    If Not olchk Is Nothing Then olchk.OLChecker.CompareResults()
                Next


            End Sub
            ''' <summary>
            ''' Collects the one user's devices into a fresh map grouped by ConnectionTargets; no
            ''' status update call is made with it.
            ''' </summary>
            Public Sub UpdateOnlineStatus(ual As UALogic)
                Dim _dictZone As New Dictionary(Of ConnectionTargets, List(Of NMLogic.LogicServiceFuncs.ISDevicInfo))

                ual.OLChecker.AddToDictionary(_dictZone)

            End Sub
        End Class


        Public ReadOnly Property OnlineDeviceHandler2 As DeviceOnlineHandler2
            Get
                Return _DeviceOnlineHandler2
            End Get
        End Property

        Friend ReadOnly Property StatusChangeH As StatusChangeHandler
            Get
                Return _StatusChangeHandler
            End Get
        End Property

        ''' <summary>
        ''' Applies finished logouts to the in-memory users and to the database.
        ''' </summary>
        Public Class StatusChangeHandler
            Dim _parent As UserHandler

            Public Sub New(parent As UserHandler)
                _parent = parent
            End Sub


            ''' <summary>
            ''' Resets a user-available row to the logged-out state and writes back only the
            ''' properties named in propnames, not the whole object. It then detaches the user from
            ''' all service devices.
            ''' </summary>
            Private Sub LogoutUau(uau As UserAvailUpdate)

                Dim uaup = UserAvailUpdate.Prop

                Dim propnames() = {uaup.BreakStatus,
                uaup.Break_Parent,
                uaup.LoginStatus,
                uaup.ServiceDevice_Parent,
                uaup.ServiceDevice2_ID,
    uaup.Zones, uaup.NotifyEvents, uaup.NotifyGroups}


                uau.BreakStatus = BreakStatus.NoBreak
                uau.Break_Parent = Nothing
                uau.LoginStatus = LoginStatus.NotLoggedIn
                uau.ServiceDevice_Parent = Nothing
                uau.ServiceDevice2_ID = 0
                uau.Zones = ""
                uau.NotifyEvents = ""
                uau.Devices = ""
                uau.NotifyGroups = ""

                UserAvailUpdate.DB.SaveObjectprops(uau, propnames, "")
                ServiceDevice.DB.ClearAllDeviceUsers(uau.NMUser_Parent)


            End Sub


            ''' <summary>
            ''' Each logoutok status row is processed and then deleted, even when the user is not in
            ''' memory, so a row is never processed twice. A user that is found is removed from both
            ''' collections, detached from devices, stripped of current messages, and saved as
            ''' logged out. The display list is refreshed once per row.
            ''' </summary>
            Friend Sub HandleLogOuts()
                Dim olstStatusChanges As List(Of UserAStatusChanges) = UserAStatusChanges.DB.GetByStatus(NMApp.Users.StatusChanges.Status.logoutok)
                Dim olstCms As New List(Of UserAvailCM)
                For Each uastat In olstStatusChanges
                    Dim auser = _parent.RemoveUserBYpk(uastat.NMUser_ID)
                    If Not auser Is Nothing Then
                        ServiceDevice.DB.ClearAllDeviceUsers(auser.NMUser_Parent)
                        ' olstCms is declared outside the loop, so each LogoutandSave call
                        ' receives the messages gathered from this user and from the users before
                        ' it in the batch.
                        For Each cCM In auser.RemoveAllCMS
                            olstCms.Add(cCM)
                        Next

                        Dim uauall = UserAvailUpdate.DB.GetUserAvailUpdateWitUser(uastat.NMUser_ID)
                        If Not uauall Is Nothing Then
                            uauall.LogOutSave()
                        Else
                            DF.DebugWrite("StatusChangeHandler ,cannot find UserAvailUpdate by userid" & uastat.NMUser_ID)
                        End If
                        auser.LogoutandSave(olstCms)
                    Else
                        DF.DebugWrite("StatusChangeHandler ,cannot find UserAvailable by userid" & uastat.NMUser_ID)
                    End If
                    UserAStatusChanges.DB.Delete(uastat)
                    _parent.NotifylistChange(auser)
                Next
            End Sub

        End Class

        ''' <summary>
        ''' Primary key to user. It is kept in step with _lstUSA: AddUAToList, RemoveUserBYpk,
        ''' ClearUsers and onstartup change both together.
        ''' </summary>
        Private _UADict As New Dictionary(Of Integer, DAL.OBJ.UserAvailable)
        ''' <summary>
        ''' The same users as _UADict, kept in insertion order. Scans, display building and break
        ''' checks iterate this list.
        ''' </summary>
        Private _lstUSA As New List(Of DAL.OBJ.UserAvailable)


        ''' <summary>
        ''' Created in the field initializer with Me, so it exists before the constructor body runs.
        ''' </summary>
        Private _DeviceOnlineHandler2 As New DeviceOnlineHandler2(Me)
        Private _StatusChangeHandler As StatusChangeHandler
        Private _BreakHandler As BreakHandler
        ''' <summary>
        ''' Zone primary key to zone. Each user added gets it through BuildVenueDictionary, so it
        ''' must be filled before users are loaded.
        ''' </summary>
        Private _dictZone As New Dictionary(Of Integer, Zone)
        Private _parent As ServiceBase

        Public Sub New(parent As ServiceBase)
            _parent = parent
            _BreakHandler = New BreakHandler(Me)
            _StatusChangeHandler = New StatusChangeHandler(Me)

        End Sub

        ''' <summary>
        ''' Matches the user's own tag first. Only if no user has that tag is the tag resolved to a
        ''' device, and then the first user holding a device of that type and key is returned.
        ''' Nothing is returned when neither matches.
        ''' </summary>
        Public Function GetUserByTag(tagid As String) As DAL.OBJ.UserAvailable
            For Each usa In _lstUSA
                If usa.NMUser_Parent.TagID = tagid Then Return usa
            Next
            Dim ServiceDevice = _parent._NCTargetFinder.GetDeviceBytag(tagid)
            If Not ServiceDevice Is Nothing Then
                For Each usa In _lstUSA
                    If usa.HasDevice(ServiceDevice.DeviceType, ServiceDevice.PrimaryKey) Then Return usa
                Next
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Does nothing when servok is False; otherwise saves every user's status and refreshes the
        ''' display one last time.
        ''' </summary>
        Public Sub onShutdown(servok As Boolean)
            If servok Then
                ServiceSaver.Inst.SaveUserAvailableIMStatuslist(_lstUSA)
                Me.OnlisttChange()
            End If
        End Sub

        ''' <summary>
        ''' GetMobileApppk returns -1 for a user without a mobile app key. Those users are left out,
        ''' so the result can be shorter than the user list.
        ''' </summary>
        Public Function GetMobileappks() As List(Of Integer)
            Dim res As New List(Of Integer)
            Dim k As Integer
            For Each ua In _lstUSA
                k = ua.GetMobileApppk
                If k <> -1 Then res.Add(k)
            Next
            Return res
        End Function
        Public ReadOnly Property dictZone As Dictionary(Of Integer, Zone) Implements DAL.OBJ.IUserhandler.dictZone
            Get
                Return _dictZone
            End Get
        End Property

        Friend Sub ClearUsers()
            _lstUSA.Clear()
            _UADict.Clear()
        End Sub

        ''' <summary>
        ''' Order matters: the device cache is loaded first, then users are cleared, then zones are
        ''' built before users so each user's venue dictionary sees them, and breaks are set up last
        ''' against the loaded users.
        ''' </summary>
        Friend Sub onstartup()
            _DeviceOnlineHandler2.InitRefresh()
            _lstUSA.Clear()
            _UADict.Clear()


            BuildZoneDictionary()
            AddUsersAvailable(True)
            _BreakHandler.Initialise()


        End Sub

        Private Sub BuildZoneDictionary()
            _dictZone.Clear()
            Dim lst = Zone.DB.Getall
            For Each z In lst
                _dictZone.Add(z.PrimaryKey, z)
            Next
        End Sub
        ''' <summary>
        ''' On the first refresh the zones were just built by onstartup, so they are rebuilt only on
        ''' later refreshes. The device caches are reloaded every time.
        ''' </summary>
        Friend Sub Refresh(bFirstRefresh As Boolean)
            If bFirstRefresh = False Then _
               BuildZoneDictionary()

            _DeviceOnlineHandler2.InitRefresh() 'update ald serivedev what user online for device?
            Me.OnlisttChange()
        End Sub

        Public ReadOnly Property ListCount As Integer
            Get
                Return _lstUSA.Count
            End Get
        End Property
        Public Function GetUserByDevicePk(deviceType As DeviceTypes, pk As Integer) As DAL.OBJ.UserAvailable
            For Each ua In _lstUSA
                If ua.HasDevice(deviceType, pk) Then Return ua
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Adds a user to memory only. Returns False when the user's primary key is zero, when the
        ''' key is already present (the existing entry is kept), or when an exception occurs. On
        ''' success it also builds the user's venue dictionary from the zones and loads the user's
        ''' groups.
        ''' </summary>
        Private Function AddUAToList(usa As DAL.OBJ.UserAvailable) As Boolean Implements NMLogic.UAUController.IUserAvailAddRemover.AddUAToList
            'dont put in the db, add to list
            Try
                If _UADict Is Nothing Then
                    DF.DebugWrite(" _UADict was nothing")
                    Exit Try
                End If
                If usa.NMUserPK = 0 Then
                    DF.DebugWrite(usa.AttandantName & " & pk was zero")
                    Exit Try
                End If
                If Not _UADict.ContainsKey(usa.NMUserPK) Then
                    _UADict.Add(usa.NMUserPK, usa)
                    _lstUSA.Add(usa)
                    usa.BuildVenueDictionary(_dictZone)

                    usa.NMUser_Parent.GetGroupsUpdateDictionary()
                    Return True
                End If
            Catch ex As Exception
                DF.WriteEX("", ex)
            End Try

            Return False
        End Function
        ''' <summary>
        ''' Delegates to RemoveUserBYpk using the update row's user key; a row without a user parent
        ''' throws.
        ''' </summary>
        Private Function RemoveUA(uau As UserAvailUpdate) As DAL.OBJ.UserAvailable Implements NMLogic.UAUController.IUserAvailAddRemover.RemoveUA, DAL.OBJ.IUserhandler.RemoveUser
            Return RemoveUserBYpk(uau.NMUser_Parent.PrimaryKey)
        End Function
        'lastloginupdate from uaup table
        Friend Sub AddUsersAvailable(bonstartup As Boolean)
            'here lets be sure whats been displayed to user

            Try
                ' At startup the login statuses are corrected and the saved user list is deleted
                ' before reading. The read then takes users already logged in as well as pending
                ' ones. Later calls read only pending logins.
                If bonstartup Then
                    UAUController.Inst.FixLoginstatusatStartup()
                End If

                Dim olstRets As List(Of UserAvailUpdate)
                'on startup its allready sorted but here we get pending updates only.. both on startup and mmediate updates.
                If bonstartup Then
                    ServiceSaver.Inst.DeletAllusersStartup()
                    olstRets = UserAvailUpdate.DB.GetLoggedinandPending
                Else
                    olstRets = UserAvailUpdate.DB.GetLoginOnlyPending
                End If
                ' Device2 and connection data are attached to the rows before users are built from
                ' them.
                SeviceDeviceTwoUpdater.Inst.UpdateListWithDevice2andConnection(olstRets)


                Dim ua As UALogic
                For Each uau In olstRets
                    ua = uau.GetNewuseravail(Of UALogic)
                    ua.UpdateTimeinZoneDictionary(Now)

                    ua.UserHandler = Me

                    ' A row without a user gives primary key zero. It is logged out at once
                    ' instead of being added.
                    If ua.NMUserPK <> 0 Then

                        ' A duplicate user makes AddUAToList return False. In that case the row
                        ' keeps its login status and nothing is saved or logged.
                        If AddUAToList(ua) Then
                            uau.LoginStatus = LoginStatus.AddedtoListOK
                            ServiceSaver.Inst.SaveUserLoggedin(ua, uau)

                            Dim zoneNames As String = ""
                            Dim groupNames As String = ""
                            ' Also fills groupNames and zoneNames through ByRef for the log line
                            ' below. The returned text is attached as the log entry's offset
                            ' detail.
                            Dim offset = Me.BuildAttendantLoginDetail(ua, groupNames, zoneNames)

                            Dim deviceName As String = ua.DeviceName
                            If String.IsNullOrWhiteSpace(deviceName) Then deviceName = "None"
                            AppLogger.Inst.Log(AppLogLevel.Trace, "UserHandler",
                                $"Attendant '{ua.NMUserName}' signed in to take calls{If(bonstartup, " (already signed in at service start)", "")}. Device: {deviceName}. Groups: [{groupNames}]. Zones: [{zoneNames}].",
                                {"Login", "User", "Attendant"}, offset, False)

                            ' Startup skips the per-user online update; HandleOnMainThread runs
                            ' the full batched check later.
                            If bonstartup = False Then
                                Me._DeviceOnlineHandler2.UpdateOnlineStatus(ua)
                            End If
                        End If
                    Else
                        ServiceSaver.Inst.LoggoutUserNoUserParent(uau)

                        DF.DebugWrite("useravailableupdate with no user attached")
                    End If
                Next

                ' Refreshes whenever any rows were read, even if none was added.
                If olstRets.Count > 0 Then
                    'rebuild all gropups
                    Me.OnlisttChange()
                End If

            Catch ex As Exception
                DF.WriteEX("", ex)

            End Try

        End Sub


        'for users list have both overtime changes and immediate changes
        ''' <summary>
        ''' TServ must ONLY be updated on main thread
        ''' </summary>
        Friend Sub HandleOnMainThread()
            ' Break starts run before break finishes, so a break that starts and is already due
            ' can end in the same call. The display is refreshed once if either step changed
            ' anything. The online check runs on every call unless an earlier step throws.
            Dim dbchanged As Boolean
            Try

                If _BreakHandler.UpdateNewBreakStatus2 Then dbchanged = True
                If _BreakHandler.UpdateBreakFinishes Then dbchanged = True

                If dbchanged Then
                    Me.OnlisttChange()

                End If
                _DeviceOnlineHandler2.RefreshOnlinestatus()
            Catch ex As Exception
                DF.WriteEX("", ex)
            End Try
        End Sub


        ''' <summary>
        ''' Users already in memory take the updated login data. For rows whose user is not in
        ''' memory, the row or pending entry is logged out as NotLoggedIn. Only updates to users in
        ''' memory trigger a display refresh.
        ''' </summary>
        Public Sub UpdateFromLoginstatus()
            Dim dbchanged As Boolean = False
            Dim lstlogin = DAL.OBJ.UserAvailUpdate.DB.GetLoginStatusUpdated

            For Each auup In lstlogin

                Dim puser = GetUser(auup)
                If Not puser Is Nothing Then

                    puser.UpdateFromLoginUSA(auup)
                    dbchanged = True

                Else

                    ServiceSaver.Inst.LogoutUAUorPending(auup.NMUser_Parent, LoginStatus.NotLoggedIn)
                End If
            Next
            If dbchanged Then Me.OnlisttChange()

        End Sub
        ''' <summary>
        ''' updates users groups from UserGroupchange and arrests devices modified
        ''' </summary>

        Friend Sub UpdateUserGroupsandDevicesforUsersLoggedin()
            Try
                ' Rows come back when either a user's groups were modified or their devices
                ' changed; both cases are handled in the loop below.
                Dim lstugrps As List(Of UserAvailUpdate) = DAL.OBJ.UserAvailUpdate.DB.GetUserUGroupModifiedandDevicesUpdated

                Dim dbchanged As Boolean = False
                If lstugrps.Count > 0 Then
                    'only deal with users alare logged on to us.
                    For Each auup In lstugrps
                        'logoutt command can set to usergroup modified 
                        If UpdateUserUGroup2(auup) Then dbchanged = True

                        ' A DeviceChanged row copies both device parents onto the in-memory user
                        ' and saves them. A user who is not in memory is skipped.
                        If auup.LoginStatus = LoginStatus.DeviceChanged Then

                            'here when ChangedDevice is cleared down by user it also sets UserGroups modifiedto true to make usergroup dict reset
                            ' this catches it 

                            Dim puser = GetUser(auup)
                            If Not puser Is Nothing Then
                                puser.ServiceDevice_Parent = auup.ServiceDevice_Parent
                                puser.Servicedevice2_Parent = auup.ServiceDevice2_Parent
                                ServiceSaver.Inst.SaveUaDevices(puser)
                                'fixa61
                            End If
                        End If
                        ' Every row is reset to AddedtoListOK whether or not its user was in
                        ' memory, so it is not returned again.
                        auup.SetLoginStatusSave(LoginStatus.AddedtoListOK)
                    Next
                End If
                ' Only a group reload sets dbchanged; a device copy alone does not refresh the
                ' display.
                If dbchanged Then Me.OnlisttChange()

            Catch ex As Exception
                DF.WriteEX("", ex)
            End Try

        End Sub


        ''' <summary>
        ''' Looks the user up by the NMUser primary key; returns Nothing when the user parent is
        ''' Nothing or the key is not in memory.
        ''' </summary>
        Public Function GetUser(uau As UserAvailable) As UserAvailable
            Dim nmu As NMUser = uau.NMUser_Parent
            If nmu IsNot Nothing Then
                If Me._UADict.ContainsKey(nmu.PrimaryKey) Then
                    Return _UADict(nmu.PrimaryKey)

                End If

            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Same lookup as the overload above, keyed from an update row, but it also writes a debug
        ''' line for each miss.
        ''' </summary>
        Public Function GetUser(uau As UserAvailUpdate) As UserAvailable
            Dim nmu As NMUser = uau.NMUser_Parent
            If Not nmu Is Nothing Then
                If _UADict.ContainsKey(nmu.PrimaryKey) Then
                    Return _UADict(nmu.PrimaryKey)
                Else
                    DF.DebugWrite("UpdateUserUGroup NMUser parent not found in dictionary")
                End If

            Else
                DF.DebugWrite("UpdateUserUGroup no nmuser parent")
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Reloads groups on the in-memory user, not on the row's own user object. Returns True
        ''' only when that user is present.
        ''' </summary>
        Public Function UpdateUserUGroup2(uau As UserAvailUpdate) As Boolean
            Dim bupdated As Boolean
            Dim nmu As NMUser = uau.NMUser_Parent
            If Not nmu Is Nothing Then
                If _UADict.ContainsKey(nmu.PrimaryKey) Then
                    _UADict(nmu.PrimaryKey).NMUser_Parent.GetGroupsUpdateDictionary()
                    bupdated = True
                Else
                    DF.DebugWrite("UpdateUserUGroup NMUser parent not found in dictionary")
                End If

            Else
                DF.DebugWrite("UpdateUserUGroup no nmuser parent")
            End If
            Return bupdated
        End Function
        ''' <summary>
        ''' No null check: a Nothing NMUser throws when PrimaryKey is read.
        ''' </summary>
        Public Function SimpleGetUser(nmu As NMUser) As UserAvailable

            If Me._UADict.ContainsKey(nmu.PrimaryKey) Then
                Return _UADict(nmu.PrimaryKey)
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Filters every user through CheckCanHandle, then sorts by UserAvailable's own ordering.
        ''' Unless the escalation targets all available attendants, only the first sorted user is
        ''' returned. Example: three eligible users and a single-target escalation give a one-item
        ''' list. No eligible users always gives an empty list.
        ''' </summary>
        Public Function GetUsersToHandle(cm As CurrentMessage, esc As DAL.OBJ.Escalation) As List(Of DAL.OBJ.UserAvailable)
            'To handle user must be logged in, be allocated to zone, be not on break, be eligable notably on top usergroups, not take call or has empty cm list,


            Dim lstsend As New List(Of DAL.OBJ.UserAvailable)
            For Each usa In _lstUSA
                If usa.CheckCanHandle(cm, esc, _parent.Writer, Nothing) Then
                    lstsend.Add(usa)
                End If
            Next

            lstsend.Sort()

            If esc.UserTargetType <> NMApp.UserTargetType.AllAvailableOtherAttendants Then
                'here send to the closest
                Dim lstClosest As New List(Of DAL.OBJ.UserAvailable)

                If lstsend.Count > 0 Then lstClosest.Add(lstsend(0))

                Return lstClosest
            Else
                Return lstsend
            End If

        End Function
        ''' <summary>
        ''' Pages each listed user for this message and escalation directly through
        ''' NotifyConnectionFinder, without the SendPagerMessages check made in BuildandPage.
        ''' </summary>
        Public Sub SendPagerMessages(cm As DAL.OBJ.CurrentMessage, esc As DAL.OBJ.Escalation, lst As List(Of DAL.OBJ.UserAvailable))

            For Each ua In lst
                Me._parent.NotifyConnectionFinder.BuildandPage(esc, ua, cm)
            Next
        End Sub

        ''' <summary>
        ''' Builds the display list from all users and hands it to the side form. When no form
        ''' exists, the list is built but not used.
        ''' </summary>
        Public Overridable Sub OnlisttChange()
            Dim lstdisplay As List(Of DAL.OBJ.UserAvailable) = UserAvailable.GetDisplayList(Me._lstUSA)
            If _parent._FormSider IsNot Nothing Then _
                _parent._FormSider.ActionSub(lstdisplay)

            'For useravailstate contains devicelist and controls tooltip
        End Sub
        ''' <summary>
        ''' Reads and replaces ServiceBase's target finder itself. Setting it changes paging for the
        ''' whole service, including the BuildandPage overloads below.
        ''' </summary>
        Public Property Pager As DAL.OBJ.IPager Implements DAL.OBJ.IUserhandler.Pager
            Get
                Return _parent._NCTargetFinder
            End Get
            Set(value As DAL.OBJ.IPager)
                _parent._NCTargetFinder = value
            End Set
        End Property

        Public ReadOnly Property dictNE As Dictionary(Of Integer, NotifyEvent) Implements DAL.OBJ.IUserhandler.dictNE
            Get
                Return _parent._MessageDecoder.NotifyDictpk
            End Get
        End Property

        ''' <summary>
        ''' The one place a user leaves both collections. It logs the sign-out and returns the
        ''' removed user, or Nothing if the key is absent.
        ''' </summary>
        Private Function RemoveUserBYpk(pk As Integer) As DAL.OBJ.UserAvailable
            If _UADict.ContainsKey(pk) Then
                Dim ua = _UADict(pk)
                _UADict.Remove(pk)
                _lstUSA.Remove(ua)
                AppLogger.Inst.Log(AppLogLevel.Trace, "UserHandler",
                    $"Attendant '{ua.NMUserName}' signed out from taking calls.",
                    {"Login", "User", "Attendant"}, Nothing, False)
                Return ua
            End If
            Return Nothing

        End Function

        ''' <summary>
        ''' Build human-readable strings describing what happened when an attendant signs in.
        ''' Assigns outputs to the ByRef parameters.
        ''' Returns the "offset text": multi-line plaintext containing device name, notification
        ''' groups, events, zones, user group, online status, active call count, etc.
        ''' </summary>
        Private Function BuildAttendantLoginDetail(ua As UserAvailable, ByRef groupNames As String, ByRef zoneNames As String) As String
            'Notification events come from the user's comma-separated key string (e.g. "2059,2065").
            'Map each number back to its NotifyEvent name via the message decoder dictionary.
            Dim lstEventNames As New List(Of String)
            ' Group names in first-seen order; seenGroupIds makes sure each group appears once.
            Dim lstNotGroupNames As New List(Of String)

            Dim seenGroupIds As New HashSet(Of Integer)

            ' Only the event and group mapping is inside the Try. A failure there leaves the names
            ' gathered so far, and the zone and summary lines are still built.
            Try
                Dim dictNE As Dictionary(Of Integer, NotifyEvent) = Nothing
                If Me._parent IsNot Nothing AndAlso Me._parent._MessageDecoder IsNot Nothing Then
                    dictNE = Me._parent._MessageDecoder.NotifyDictpk
                End If

                If dictNE IsNot Nothing AndAlso ua.NotifyEvents IsNot Nothing Then
                    Dim parts = ua.NotifyEvents.Split(","c)
                    For Each part In parts
                        ' Items that are not numeric are skipped, so "3,,x,5" contributes only
                        ' keys 3 and 5. Keys missing from the decoder dictionary are skipped too.
                        If IsNumeric(part) Then
                            Dim k = CInt(part)
                            If dictNE.ContainsKey(k) Then
                                Dim ne = dictNE(k)
                                lstEventNames.Add(ne.NotName)
                                If Not ne.NotifyGroup_Parent Is Nothing Then
                                    'Group names may repeat across events, keep them unique.
                                    If seenGroupIds.Add(ne.NotifyGroup_Parent.PrimaryKey) Then
                                        lstNotGroupNames.Add(ne.NotifyGroup_Parent.GroupName)
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                DF.WriteEX("BuildAttendantLoginDetail", ex)
            End Try

            ' The ByRef outputs are empty strings when nothing was found, while the returned text
            ' writes "(none)" instead.
            Dim lstZoneNames As New List(Of String)
            If ua.Zone_List IsNot Nothing Then
                For Each rz In ua.Zone_List
                    lstZoneNames.Add(rz.ZoneName)
                Next
            End If

            'these are assigned to the ByRef params
            groupNames = String.Join(", ", lstNotGroupNames)
            zoneNames = String.Join(", ", lstZoneNames)

            Dim deviceName As String = ua.DeviceName
            If String.IsNullOrWhiteSpace(deviceName) Then deviceName = "None"

            ' A Nothing message list counts as zero active calls.
            Dim activeCallCount As Integer = If(ua.UserAvailCM_List Is Nothing, 0, ua.UserAvailCM_List.Count)

            'Build offset text
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Attendant: " & ua.NMUserName)
            sb.AppendLine("Device(s): " & deviceName)
            sb.AppendLine("Notification groups: " & If(lstNotGroupNames.Count > 0, String.Join(", ", lstNotGroupNames), "(none)"))
            sb.AppendLine("Notification events: " & If(lstEventNames.Count > 0, String.Join(", ", lstEventNames), "(none)"))
            sb.AppendLine("Zones: " & If(lstZoneNames.Count > 0, String.Join(", ", lstZoneNames), "(none)"))
            sb.AppendLine("User groups: " & If(String.IsNullOrWhiteSpace(ua.UserGroups), "(none)", ua.UserGroups))
            sb.AppendLine("Online: " & ua.IsOnline.ToString)
            sb.AppendLine("Active calls: " & activeCallCount.ToString)

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Returns Nothing for a user not in memory; otherwise removes the user through
        ''' RemoveUserBYpk, which logs the sign-out.
        ''' </summary>
        Private Function RemoveUserBYNMU(nmu As NMUser) As DAL.OBJ.UserAvailable Implements DAL.OBJ.IUserhandler.RemoveUserBYNMU
            Dim pk = nmu.PrimaryKey
            If _UADict.ContainsKey(pk) Then
                Return RemoveUserBYpk(pk)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Each BuildandPage overload pages only when the service's SendPagerMessages is set;
        ''' otherwise it writes a "page not sent" debug line and nothing is delivered.
        ''' </summary>
        Public Sub BuildandPage(csm As CustomMessage, ua As DAL.OBJ.UserAvailable)
            If _parent.SendPagerMessages Then
                _parent._NCTargetFinder.BuildandPage(csm, ua)
            Else
                DF.DebugWrite(csm.LocationName & " " & csm.MessageInfo & " page not sent")
            End If
        End Sub

        Public Sub BuildandPage(esc As DAL.OBJ.Escalation, ua As DAL.OBJ.UserAvailable, cm As DAL.OBJ.CurrentMessage)
            If _parent.SendPagerMessages Then
                _parent._NCTargetFinder.BuildandPage(esc, ua, cm)
            Else
                DF.DebugWrite(cm.GetMessage(esc, ServiceFuncs.MessageBuilder.Inst) & " page not sent")
            End If
        End Sub


        Public Sub BuildandPage(ua As DAL.OBJ.UserAvailable, msgstring As String, msgoutType As OutMessageType)
            If _parent.SendPagerMessages Then
                _parent._NCTargetFinder.BuildandPage(ua, msgstring, msgoutType)
            Else
                DF.DebugWrite(msgstring & " not sent")
            End If
        End Sub


        ''' <summary>
        ''' Always the shared ServiceSaver instance, so saves made through the interface match the
        ''' ones this class makes.
        ''' </summary>
        Public ReadOnly Property UserSaver As DAL.OBJ.IUserSaver Implements DAL.OBJ.IUserhandler.UserSaver
            Get
                Return ServiceSaver.Inst

            End Get
        End Property
        ''' <summary>
        ''' Returns the live list, not a copy. Changes made through it are not mirrored in _UADict.
        ''' </summary>
        Public ReadOnly Property UserList As List(Of UserAvailable) Implements DAL.OBJ.IUserhandler.UserList
            Get
                Return _lstUSA
            End Get
        End Property

        ''' <summary>
        ''' The argument is ignored; the whole display list is rebuilt, so passing Nothing still
        ''' refreshes it.
        ''' </summary>
        Public Sub NotifylistChange(ua As DAL.OBJ.UserAvailable)
            Me.OnlisttChange()
        End Sub
    End Class


End Class
