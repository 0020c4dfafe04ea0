' Keeps a cached map of service devices keyed by primary key. It uses that map to turn each user's
' comma-separated device key list into device names, to write one device's key into the slot for
' its type, and to find the user who holds a device. A second helper caches notify connections per
' connection target and decides whether a user's devices need online status. A background worker
' reloads the available-user list and serves filtered views and transfer candidates from it. Every
' list operation goes through one dispatcher under one lock, and the user and device caches are
' refreshed at most once per 13 seconds.
Imports CR.ThreadClasses

Namespace UserView
    Public Class DeviceHelper
        Implements DAL.Interfaces.IDeviceHelper
        ''' <summary>
        ''' Service devices keyed by primary key, replaced whole by Refresh. The two Update methods
        ''' load it when it is Nothing, but GetDeviceTypeList and the one-argument SetDeviceNames
        ''' rely on an earlier load.
        ''' </summary>
        Private dictsd As Dictionary(Of Integer, DAL.OBJ.ServiceDevice)
#Region "Inst"
        Private Shared _inst As DeviceHelper
        ''' <summary>
        ''' Created on first access; with the constructor private, all callers share this instance
        ''' and its cached device map.
        ''' </summary>
        Public Shared ReadOnly Property Inst As DeviceHelper
            Get
                If _inst Is Nothing Then _inst = New DeviceHelper
                Return _inst
            End Get
        End Property
        Private Sub New()

        End Sub
#End Region

#Region "public functions"
        ''' <summary>
        ''' updates devicenames in lists when name changes in ServiceDevice
        ''' </summary>
        ''' <param name="lst"></param>
        ''' <param name="brefresh"></param>
        ''' <remarks></remarks>
        Public Sub UpdateUserAvailableNames(lst As List(Of DAL.OBJ.NMUser), brefresh As Boolean)
            ' Or evaluates both sides; the map is reloaded when the caller forces it or when it
            ' has never been loaded.
            If brefresh = True Or dictsd Is Nothing Then
                Refresh()
            End If
            For Each ua In lst
                ' Users without a UserAvailUpdate_Child are skipped and keep their current names.
                If ua.UserAvailUpdate_Child IsNot Nothing Then
                    SetDeviceNames(dictsd, ua.UserAvailUpdate_Child)
                End If
            Next
        End Sub


        Public Sub UpdateUserAvailables(lst As List(Of DAL.OBJ.UserAvailable), brefresh As Boolean) Implements DAL.Interfaces.IDeviceHelper.UpdateUserAvailables
            If brefresh = True Or dictsd Is Nothing Then
                Refresh()
            End If
            For Each ua In lst
                SetDeviceNames(dictsd, ua)
            Next
        End Sub
        Public Sub Refresh() Implements DAL.Interfaces.IDeviceHelper.Refresh
            dictsd = DAL.OBJ.ServiceDevice.DB.GetAllDictPK(Of Integer)("", "")
        End Sub
        Public Function GetDeviceTypeList(ua As DAL.OBJ.UserAvailable) As List(Of NMApp.DeviceTypes)
            ' Keys with no entry in the map are dropped, so the result can be shorter than the key
            ' list; order follows the keys.
            Dim lst = NMApp.DeviceHelper.GetDevicePKs(ua.Devices)
            Dim sd As DAL.OBJ.ServiceDevice
            Dim ret = New List(Of NMApp.DeviceTypes)
            For Each pk In lst
                If dictsd.ContainsKey(pk) Then
                    sd = dictsd(pk)
                    ret.Add(sd.DeviceType)
                End If
            Next
            Return ret
        End Function
        Public Sub SetOnedevice(sd As DAL.OBJ.ServiceDevice, dh As NMApp.IDeviceHolder)
            ' Splitting an empty Devices string gives one empty entry, which the loop below pads
            ' out.
            Dim tmp = dh.Devices.Split(","c)
            Dim tmplist = New List(Of String)
            Dim pos = NMApp.DeviceHelper.GetStringPos(sd.DeviceType)
            Dim cnt = 0
            ' Missing trailing entries are padded with empty strings, and the key replaces the
            ' entry at index pos. For example, with "5,,7", three positions, pos 1 and key 9,
            ' the result is "5,9,7".
            For cnt = 0 To NMApp.DeviceHelper.GetTopDeviceNum - 1
                ' If the type's slot falls outside 0 to GetTopDeviceNum - 1, the key is never
                ' written and the entries are only padded or trimmed.
                If pos = cnt Then
                    tmplist.Add(CStr(sd.PrimaryKey))
                ElseIf tmp.Count > cnt Then
                    tmplist.Add(tmp(cnt))
                Else
                    tmplist.Add("")
                End If
            Next
            ' Rebuilds the string with commas between entries, so it always has exactly
            ' GetTopDeviceNum entries and any beyond that are discarded.
            dh.Devices = ""
            cnt = 0
            For Each cn In tmplist
                If cnt = 0 Then
                    dh.Devices &= cn
                Else
                    dh.Devices &= "," & cn
                End If
                cnt += 1
            Next
        End Sub
        ''' <summary>
        ''' Walks the device types in enum order, not string order, and appends a name for each slot
        ''' holding a numeric key found in dict. For example, with Devices "5,,7", slots 0 to 2 for
        ''' the first three types, and dict holding 5 as "A" and 7 as "B", the names become "A,B".
        ''' AddOtherDatatoDeviceNames runs last, after all names are in.
        ''' </summary>
        Public Sub SetDeviceNames(dict As Dictionary(Of Integer, DAL.OBJ.ServiceDevice), dh As NMApp.IDeviceHolder)
            dh.ClearNames()
            Dim lst = dh.Devices.Split(","c)

            Dim pos As Integer
            Dim sdpk As Integer

            Dim cnt = 0
            ' GetValues returns one entry per enum member, so aliased members would repeat a
            ' value; Distinct keeps each type from being appended twice.
            For Each value As Integer In [Enum].GetValues(GetType(NMApp.DeviceTypes)).Cast(Of NMApp.DeviceTypes).Distinct()
                pos = NMApp.DeviceHelper.GetStringPos(CType(value, NMApp.DeviceTypes))
                ' A pos of -1 means the type has no slot; short lists that don't reach the slot
                ' are skipped too.
                If lst.Count > pos And pos > -1 Then
                    ' Empty and non-numeric entries are ignored rather than passed to CInt.
                    If lst(pos) <> "" AndAlso IsNumeric(lst(pos)) Then
                        sdpk = CInt(lst(pos))
                        If dict.ContainsKey(sdpk) Then
                            If cnt = 0 Then
                                dh.AppendToName(dict(sdpk).DeviceName)
                            Else
                                dh.AppendToName("," & dict(sdpk).DeviceName)
                            End If
                            cnt += 1
                        End If
                    End If
                End If
            Next
            dh.AddOtherDatatoDeviceNames()
        End Sub

        Public Sub SetDeviceNames(dh As NMApp.IDeviceHolder)
            SetDeviceNames(dictsd, dh)
        End Sub
        ''' <summary>
        ''' Only works with Device user - possibly to be expanded
        ''' </summary>
        ''' <param name="sd"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FindDeviceinUalist(sd As DAL.OBJ.ServiceDevice) As DAL.OBJ.NMUser
            ' Reloads the updates on every call and returns the parent of the first one whose slot
            ' for this device type holds the device's key. It returns Nothing when none matches or
            ' when the type has no slot.
            Dim uas = DAL.OBJ.UserAvailUpdate.DB.GetUserAvailableUpdatesWithnmparent

            Dim tmp As String()
            Dim pos = NMApp.DeviceHelper.GetStringPos(sd.DeviceType)
            For Each ua In uas
                tmp = ua.Devices.Split(","c)
                If tmp.Count > pos And pos > -1 Then
                    If tmp(pos) <> "" AndAlso IsNumeric(tmp(pos)) Then
                        If CInt(tmp(pos)) = sd.PrimaryKey Then
                            Return ua.NMUser_Parent
                        End If
                    End If
                End If
            Next
            Return Nothing
        End Function
#End Region
    End Class
    Public Class OnlineStatusHelper
        ''' <summary>
        ''' The first connection found for each target; later duplicates from GetNotifyTargets are
        ''' ignored.
        ''' </summary>
        Private _dict As New Dictionary(Of NMApp.ConnectionTargets, DAL.OBJ.NMConnection)
        Private Shared _inst As OnlineStatusHelper
        Public Sub New()
        End Sub
        Public Shared ReadOnly Property Inst As OnlineStatusHelper
            Get
                If _inst Is Nothing Then _inst = New OnlineStatusHelper
                Return _inst
            End Get
        End Property
        ''' <summary>
        ''' Every call refreshes the device map, but connections are only loaded while the
        ''' dictionary is empty.
        ''' </summary>
        Public Sub Init()
            DeviceHelper.Inst.Refresh()
            If _dict.Count = 0 Then
                Dim lst = DAL.OBJ.NMConnection.DB.GetNotifyTargets()
                For Each nm In lst
                    If _dict.ContainsKey(nm.Target) = False Then
                        _dict.Add(nm.Target, nm)
                    End If
                Next
            End If

        End Sub
        ''' <summary>
        ''' Maps the user's device types to connection targets, skipping those GetConnectionTarget
        ''' reports as not ok. It returns False as soon as a target with a cached connection reports
        ''' that online status is not required. A user with no devices, no targets, or no cached
        ''' connections gets True.
        ''' </summary>
        Public Function OnlineRequired(ua As DAL.OBJ.UserAvailable) As Boolean
            Dim lst = DeviceHelper.Inst.GetDeviceTypeList(ua)
            Dim lstCT As New List(Of NMApp.ConnectionTargets)
            Dim ok As Boolean
            Dim ct As NMApp.ConnectionTargets
            For Each dt In lst
                ct = NMApp.DeviceHelper.GetConnectionTarget(dt, ok)
                If ok Then
                    lstCT.Add(ct)
                End If
            Next
            For Each ct In lstCT
                If _dict.ContainsKey(ct) Then
                    Dim nm = _dict(ct)
                    If NMApp.DeviceHelper.OnlineStatus.OnlineStatusRequired(ct, nm.DectProtocolType) = False Then Return False
                End If
            Next

            Return True
        End Function
    End Class

    Public Class UserAvailableListGetter2
        Inherits SafeNewThread

        Private prop As DAL.OBJ.UserAvailable.XProp = DAL.OBJ.UserAvailable.Prop

#Region "Inst"
        ''' <summary>
        ''' Users keyed by primary key, rebuilt by locaInitusers and handed to
        ''' GetUseravailablesforClient when the list is reloaded.
        ''' </summary>
        Private _dictUser As New Dictionary(Of Integer, DAL.OBJ.NMUser)
        Private Shared _inst As UserAvailableListGetter2
        Public Shared ReadOnly Property Inst As UserAvailableListGetter2
            Get
                If _inst Is Nothing Then _inst = New UserAvailableListGetter2
                Return _inst
            End Get
        End Property
        Private _ar As New System.Threading.AutoResetEvent(True)

        Private _UserList As New List(Of DAL.OBJ.UserAvailable)
        ''' <summary>
        ''' Guards _UserList, _dictUser and the refresh bookkeeping; every action runs inside it.
        ''' </summary>
        Private ReadOnly _listLock As New Object
#End Region
        ''' <summary>
        ''' The filter receives the shared _UserList itself, while the lock is held.
        ''' </summary>
        Public Interface IUserFilter
            Function FilterUsers(lst As List(Of DAL.OBJ.UserAvailable)) As List(Of DAL.OBJ.UserAvailable)
        End Interface

        Protected Overrides ReadOnly Property Name As String
            Get
                Return "UserAvailableListGetter2"
            End Get
        End Property
        Private Enum ListAction
            UpdateList = 1
            GetViewUserList = 2
            GetUsersForTransferDispatchcall = 3
            Stopme = 4
            RefreshUsers = 5
            InitUsers = 6
        End Enum
        ''' <summary>
        ''' Serialises every list action on _listLock. SyncLock is re-entrant on the same thread, so
        ''' RefreshLocal can call Initusers, which calls back in here, without blocking.
        ''' </summary>
        Private Function RunListAction(Action As ListAction, Optional filter As IUserFilter = Nothing, Optional cm As DAL.OBJ.CurrentMessage = Nothing, Optional updatetype As NMApp.Messaging.CurrentMessageUpdateType = Nothing) As List(Of DAL.OBJ.UserAvailable)
            SyncLock _listLock
                Select Case Action
                    Case ListAction.UpdateList
                        RefreshLocal()
                        ' The list is replaced with a new one, then names are set with False
                        ' because RefreshLocal has just refreshed the device map if it was due.
                        _UserList = DAL.OBJ.UserAvailable.DB.GetUseravailablesforClient(_dictUser)
                        DeviceHelper.Inst.UpdateUserAvailables(_UserList, False)
                    Case ListAction.GetUsersForTransferDispatchcall
                        Dim ret As New List(Of DAL.OBJ.UserAvailable)
                        Dim OnlineReq As Boolean
                        Dim uatarget = cm.UserAvailable_Parent
                        For Each ua In _UserList

                            ' For a transfer, the message's current user is excluded; otherwise
                            ' every user who can handle a manual call qualifies.
                            If updatetype = NMApp.Messaging.CurrentMessageUpdateType.TransferMessage Then
                                If uatarget.PrimaryKey <> ua.PrimaryKey Then
                                    OnlineReq = OnlineStatusHelper.Inst.OnlineRequired(ua)
                                    If ua.CanHandleManualCall(OnlineReq) Then
                                        ret.Add(ua)
                                    End If

                                End If
                            Else
                                OnlineReq = OnlineStatusHelper.Inst.OnlineRequired(ua)
                                If ua.CanHandleManualCall(OnlineReq) Then
                                    ret.Add(ua)
                                End If
                            End If


                        Next
                        Return ret
                    Case ListAction.GetViewUserList
                        Return filter.FilterUsers(_UserList)
                    Case ListAction.RefreshUsers
                        RefreshLocal()
                    Case ListAction.InitUsers
                        locaInitusers()
                    Case ListAction.Stopme
                        ' Does no work, but waiting for the lock makes StopMe wait until any
                        ' running action finishes.
                        Return Nothing
                End Select
            End SyncLock
            Return Nothing
        End Function
        Private Sub locaInitusers()
            Dim lst = DAL.OBJ.NMUser.DB.Getall
            ' Cleared and rebuilt from scratch; for duplicate keys, the first user wins.
            _dictUser.Clear()
            For Each co In lst
                If _dictUser.ContainsKey(CInt(co.PrimaryKey)) = False Then
                    _dictUser.Add(CInt(co.PrimaryKey), co)
                End If
            Next
        End Sub
        Private _LastRefresh As Date = GPI.Dates.Standard.EMPTYDATE
        Private Function RefreshLocal() As Boolean
            'Users (most parent / updates)
            If _LastRefresh.AddSeconds(13) <= Now Then
                ' Throttles to once per 13 seconds: after a refresh at 10:00:00, a call at
                ' 10:00:12 does nothing, and one at 10:00:13 refreshes.
                _LastRefresh = Now
                Initusers()
                DeviceHelper.Inst.Refresh()
                ' Clients compare this counter in GetViewUserList to learn that a refresh
                ' happened.
                _lastRefreshCount += 1
            End If
            Return False
        End Function

        Public Function GetUsersForTransferDispatchcall(cm As DAL.OBJ.CurrentMessage, updatetype As NMApp.Messaging.CurrentMessageUpdateType) As List(Of DAL.OBJ.UserAvailable)
            ' A transfer needs the message's current user, whose key the action reads, so without
            ' one the result is an empty list.
            If cm.UserAvailable_Parent Is Nothing AndAlso updatetype = NMApp.Messaging.CurrentMessageUpdateType.TransferMessage Then
                Return New List(Of DAL.OBJ.UserAvailable)
            End If
            Return RunListAction(ListAction.GetUsersForTransferDispatchcall, cm:=cm, updatetype:=updatetype)
        End Function
        Public Sub Initusers()
            RunListAction(ListAction.InitUsers)
        End Sub
        Public Sub RefreshIfNeeded()

            RunListAction(ListAction.RefreshUsers)
        End Sub
        Private _lastRefreshCount As Int64
        Public Function GetViewUserList(filter As IUserFilter, lastrefreshfound As Int64, ByRef bwasrefreshed As Boolean) As List(Of DAL.OBJ.UserAvailable)
            ' bwasrefreshed is only ever set to True here, so the caller must pass it in as False.
            If lastrefreshfound < _lastRefreshCount Then

                bwasrefreshed = True
            End If
            Return RunListAction(ListAction.GetViewUserList, filter)
        End Function

        Protected Overrides Sub WorkerFunction()
            ' Each worker cycle reloads the list, refreshing the caches first if 13 seconds have
            ' passed.
            RunListAction(ListAction.UpdateList)
        End Sub
        Public Overrides Sub start()
            MyBase.start()

        End Sub
        Public Overrides Sub StopMe()
            RunListAction(ListAction.Stopme)
            MyBase.StopMe()
        End Sub
        Protected Overrides Sub Wait()
            ' With 3000 ms this gives steps = 5, so the loop sleeps six times for 500 ms, 3
            ' seconds in all, but it stops early once the thread is stopping.
            Dim steps = CInt(ReadTimeMS / 500 - 1)
            For x = 0 To steps
                If IsStoppedorShuttingDown Then Exit For
                System.Threading.Thread.Sleep(500)
            Next

        End Sub
        Protected Overrides ReadOnly Property ReadTimeMS As Integer
            Get
                Return 3000
            End Get
        End Property
    End Class

End Namespace
