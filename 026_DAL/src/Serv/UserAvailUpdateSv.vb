' Reads and bulk-updates per-user availability records, each linking a user to a login status, a
' break status and break, two service-device slots, and zone, event, device and group text fields.
' Each query or update method builds a fresh UserAvailUpdate, adds filters, joins or column
' updates to its SqlData, and passes that to the inherited GetListFromQuery or PerformActionQuery,
' so no query state carries over between calls. Each poll method selects its own set of login or
' break statuses, so one record can appear in one poll and not in another. The startup methods
' rewrite in-between statuses into settled ones before polling resumes.
Namespace Serv
Public Class UserAvailUpdateSv
    Inherits NMService(Of OBJ.UserAvailUpdate)

    ''' <summary>
    ''' Single shared instance, created on the first read of Inst and reused after that; the private
    ''' constructor leaves Inst as the only way to get one.
    ''' </summary>
    Private Shared _inst As UserAvailUpdateSv

    Public Shared ReadOnly Property Inst As UserAvailUpdateSv
        Get
            If _inst Is Nothing Then _inst = New UserAvailUpdateSv
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' Caches the column descriptors in prop, which every query builder below reads, so it is set
    ''' before any method can run.
    ''' </summary>
    Private Sub New()
        prop = OBJ.UserAvailUpdate.Prop
    End Sub

    Private prop As OBJ.UserAvailUpdate.XProp
    ''' <summary>
    ''' Returns the user's first record with its break joined; the outer join keeps records whose
    ''' Break_Parent is empty, so a user without a break still gets a result. Returns Nothing when
    ''' the user has no record.
    ''' </summary>
    Public Function GetUAUandBreakFrom(nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .Where(prop.NMUser_Parent, nmu)
            .OuterJoin(prop.Break_Parent)
        End With
        Dim res As List(Of OBJ.UserAvailUpdate) = GetListFromQuery(uau.SqlData)
        If res.Count > 0 Then
            Return res(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks the user up with GetOneFrom and saves a new record only when none exists, setting just
    ''' the user link and leaving the other fields at the object's defaults. Repeated calls save at
    ''' most one record unless something else inserts in between.
    ''' </summary>
    Public Sub CreateifNotFound(nmu As OBJ.NMUser)
        Dim uau As OBJ.UserAvailUpdate = GetOneFrom(nmu)
        If uau Is Nothing Then
            uau = New OBJ.UserAvailUpdate
            uau.NMUser_Parent = nmu
            SaveObject(uau)
        End If
    End Sub

    ''' <summary>
    ''' Same user filter as GetUAUandBreakFrom but without joining the break; only the first match
    ''' is returned.
    ''' </summary>
    Public Function GetOneFrom(nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .Where(prop.NMUser_Parent, nmu)
        End With
        Dim res As List(Of OBJ.UserAvailUpdate) = GetListFromQuery(uau.SqlData)
        If res.Count > 0 Then
            Return res(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the user's record only while its login status is one of the four below, so a record
    ''' in LogOff yields Nothing. The device is outer-joined, so a logged-in user without a device
    ''' is still returned.
    ''' </summary>
    Public Function GetLoggedInUser(nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim loggedin As New List(Of Integer)
        loggedin.Add(NMApp.Users.LoginStatus.Pending_Update)
        loggedin.Add(NMApp.Users.LoginStatus.LoggedIn)
        loggedin.Add(NMApp.Users.LoginStatus.DelayLoginAck)
        loggedin.Add(NMApp.Users.LoginStatus.LoginAck)

        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .OuterJoin(prop.ServiceDevice_Parent)
            .Where(prop.NMUser_Parent, nmu)
            .WhereIn(prop.LoginStatus, loggedin)
        End With
        Dim res As List(Of OBJ.UserAvailUpdate) = GetListFromQuery(uau.SqlData)
        If res.Count > 0 Then
            Return res(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Every record with user and device outer-joined, so records missing either link are kept,
    ''' unlike the inner join in AddToGetAll.
    ''' </summary>
    Public Function GetAllandParents() As List(Of OBJ.UserAvailUpdate)
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .OuterJoin(prop.NMUser_Parent)
            .OuterJoin(prop.ServiceDevice_Parent)
        End With
        Return GetListFromQuery(uau.SqlData)
    End Function

    ''' <summary>
    ''' Hook for the inherited get-all query: the inner join keeps only records whose user link
    ''' matches a user row.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.NMUser_Parent)
        End With
    End Sub

    ''' <summary>
    ''' Poll for records still awaiting a login update, with user and device joined through
    ''' AddLoggedDevicesandusers.
    ''' </summary>
    Public Function GetLoginOnlyPending() As List(Of OBJ.UserAvailUpdate)
        Dim items As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .Where(prop.LoginStatus, NMApp.Users.LoginStatus.Pending_Update)
            AddLoggedDevicesandusers(.GetMe)
        End With
        items = GetListFromQuery(uau2.SqlData)

        Return items
    End Function

    ''' <summary>
    ''' Poll for records whose status calls for follow-up; Pending_Update and LoggedIn are absent,
    ''' so plainly logged-in users are not returned.
    ''' </summary>
    Public Function GetLoginStatusUpdated() As List(Of OBJ.UserAvailUpdate)
        Dim sts As New List(Of Integer)
        sts.Add(NMApp.Users.LoginStatus.BreakStartedAck)
        sts.Add(NMApp.Users.LoginStatus.BreakAFinishedAck)
        sts.Add(NMApp.Users.LoginStatus.BreakPendingAck)
        sts.Add(NMApp.Users.LoginStatus.LogOffPending)
        sts.Add(NMApp.Users.LoginStatus.LoginAck)
        sts.Add(NMApp.Users.LoginStatus.DelayLoginAck)
        sts.Add(NMApp.Users.LoginStatus.RemovalPending)
        sts.Add(NMApp.Users.LoginStatus.LogOffAfterCallComplete)
        sts.Add(NMApp.Users.LoginStatus.Logoff_By_Force)

        Dim items As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .WhereIn(prop.LoginStatus, sts)
            AddLoggedDevicesandusers(.GetMe)
        End With
        items = GetListFromQuery(uau2.SqlData)
        Return items
    End Function

    ''' <summary>
    ''' True when any record of any user is in a status counted as logged in. The set is the
    ''' GetLoginStatusUpdated set with LoggedIn added and RemovalPending and LogOffAfterCallComplete
    ''' dropped, so a record only pending removal does not count. The whole matching list is fetched
    ''' just to test its count.
    ''' </summary>
    Public Function UsersAreLoggedIn() As Boolean
        Dim sts As New List(Of Integer)
        sts.Add(NMApp.Users.LoginStatus.BreakStartedAck)
        sts.Add(NMApp.Users.LoginStatus.BreakAFinishedAck)
        sts.Add(NMApp.Users.LoginStatus.BreakPendingAck)
        sts.Add(NMApp.Users.LoginStatus.LogOffPending)
        sts.Add(NMApp.Users.LoginStatus.LoginAck)
        sts.Add(NMApp.Users.LoginStatus.DelayLoginAck)
        sts.Add(NMApp.Users.LoginStatus.LoggedIn)
        sts.Add(NMApp.Users.LoginStatus.Logoff_By_Force)

        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .WhereIn(prop.LoginStatus, sts)
        End With
        Return GetListFromQuery(uau2.SqlData).Count > 0
    End Function

    ''' <summary>
    ''' Records whose login has been acknowledged, either immediately or after a delay.
    ''' </summary>
    Public Function GetUserUGroupModifiedandDevicesUpdated() As List(Of OBJ.UserAvailUpdate)
        Dim sts As New List(Of Integer)
        sts.Add(NMApp.Users.LoginStatus.LoginAck)
        sts.Add(NMApp.Users.LoginStatus.DelayLoginAck)

        Dim items As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .WhereIn(prop.LoginStatus, sts)
            AddLoggedDevicesandusers(.GetMe)
        End With
        items = GetListFromQuery(uau2.SqlData)

        Return items
    End Function

    ''' <summary>
    ''' Shared join helper: adds outer joins for user and service device to the query it is given,
    ''' so rows lacking either link still come back. Callers pass .GetMe from inside their own With
    ''' block.
    ''' </summary>
    Private Function AddLoggedDevicesandusers(uatable As SQLLib.SqlObject.JoinInfo)
        With uatable
            .OuterJoin(prop.NMUser_Parent)
            .OuterJoin(prop.ServiceDevice_Parent)
        End With
    End Function

    ''' <summary>
    ''' Records logged in or still pending, with user and device joined; a superset of
    ''' GetLoginOnlyPending.
    ''' </summary>
    Public Function GetLoggedinandPending() As List(Of OBJ.UserAvailUpdate)
        Dim sts As New List(Of Integer)
        sts.Add(NMApp.Users.LoginStatus.LoggedIn)
        sts.Add(NMApp.Users.LoginStatus.Pending_Update)
        Dim items As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .WhereIn(prop.LoginStatus, sts)
            AddLoggedDevicesandusers(.GetMe)
        End With
        items = GetListFromQuery(uau2.SqlData)

        Return items
    End Function

    ''' <summary>
    ''' Filters on BreakStatus rather than LoginStatus: records waiting to send a break start or
    ''' awaiting reallocation, with the break outer-joined. ClearMarkedBreaksOnStartup moves records
    ''' into SendBreakStart, which this poll then returns.
    ''' </summary>
    Public Function GetBreakStartPendingandReallocate() As List(Of OBJ.UserAvailUpdate)
        Dim sts As New List(Of Integer)
        sts.Add(NMApp.BreakStatus.SendBreakStart)
        sts.Add(NMApp.BreakStatus.ReallocationPending)

        Dim items As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .WhereIn(prop.BreakStatus, sts)
            AddLoggedDevicesandusers(.GetMe)
            .OuterJoin(prop.Break_Parent)
        End With
        items = GetListFromQuery(uau2.SqlData)

        Return items
    End Function

    ''' <summary>
    ''' Records whose break start has been acknowledged, joined the same way as the break-start
    ''' poll.
    ''' </summary>
    Public Function GetBreakAcknowledged() As List(Of OBJ.UserAvailUpdate)
        Dim items As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .Where(prop.BreakStatus, NMApp.BreakStatus.AckBreakStart)
            AddLoggedDevicesandusers(.GetMe)
            .OuterJoin(prop.Break_Parent)
        End With
        items = GetListFromQuery(uau2.SqlData)

        Return items
    End Function

    ''' <summary>
    ''' Records pending removal; the inner join drops any whose user link has no matching user row.
    ''' </summary>
    Public Function GetRemovals() As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        Dim items As List(Of OBJ.UserAvailUpdate)
        With uau2.SqlData
            .Where(prop.LoginStatus, NMApp.Users.LoginStatus.RemovalPending)
            .InnerJoin(prop.NMUser_Parent)
        End With
        items = GetListFromQuery(uau2.SqlData)
        Return items
    End Function

    ''' <summary>
    ''' Records waiting to log off after their call; the inner join drops any whose user link has no
    ''' matching user row.
    ''' </summary>
    Public Function GetUsersLogOutAfterCall() As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        Dim items As List(Of OBJ.UserAvailUpdate)
        With uau2.SqlData
            .Where(prop.LoginStatus, NMApp.Users.LoginStatus.LogOffAfterCallComplete)
            .InnerJoin(prop.NMUser_Parent)
        End With
        items = GetListFromQuery(uau2.SqlData)
        Return items
    End Function

    ''' <summary>
    ''' Moves one user from LogOffAfterCallComplete to UserLogOutAfterCallConfirmed. The status
    ''' condition makes the update conditional: a record still in LogOffAfterCallComplete changes,
    ''' while a record that has since moved to LogOff is left untouched.
    ''' </summary>
    Public Sub SaveUsersLogOutAfterCallAcknowledged(nmu As OBJ.NMUser)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .Where(prop.LoginStatus, NMApp.Users.LoginStatus.LogOffAfterCallComplete)
            .AddUpdate(prop.LoginStatus, NMApp.Users.LoginStatus.UserLogOutAfterCallConfirmed)
            .Where(prop.NMUser_Parent, nmu)
        End With
        PerformActionQuery(uau2.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub

    ''' <summary>
    ''' Both joins are inner, so a user without a linked service device yields Nothing. The key
    ''' filter is chained onto the user join and given the user's PrimaryKey.
    ''' </summary>
    Public Function GetUserAvailUpdate(nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim uau2 As New OBJ.UserAvailUpdate
        Dim items As List(Of OBJ.UserAvailUpdate)
        With uau2.SqlData
            .InnerJoin(prop.ServiceDevice_Parent)
            .InnerJoin(prop.NMUser_Parent).Where(prop.PrimaryKey, nmu.PrimaryKey)
        End With
        items = GetListFromQuery(uau2.SqlData)
        If items.Count > 0 Then Return items(0)
        Return Nothing
    End Function

    ''' <summary>
    ''' Same lookup by an integer user id, without the device join, so users without a device still
    ''' match.
    ''' </summary>
    Public Function GetUserAvailUpdateWitUser(nmuserid As Integer) As OBJ.UserAvailUpdate
        Dim uau2 As New OBJ.UserAvailUpdate
        Dim items As List(Of OBJ.UserAvailUpdate)
        With uau2.SqlData
            .InnerJoin(prop.NMUser_Parent).Where(prop.PrimaryKey, nmuserid)
        End With
        items = GetListFromQuery(uau2.SqlData)
        If items.Count > 0 Then Return items(0)
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the status on every record of the user without checking the current status, unlike
    ''' SaveUsersLogOutAfterCallAcknowledged. The action query runs inside the With after both
    ''' clauses are added; running it earlier would send an update without them.
    ''' </summary>
    Public Sub UpdateLoginStatus(nmu As OBJ.NMUser, stat As NMApp.Users.LoginStatus)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .Where(prop.NMUser_Parent, nmu)
            .AddUpdate(prop.LoginStatus, stat)
            PerformActionQuery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        End With
    End Sub

    ''' <summary>
    ''' Builds the same query as GetOneFrom.
    ''' </summary>
    Public Function GetUserAvailUpdateSimple(nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim uau2 As New OBJ.UserAvailUpdate
        Dim items As List(Of OBJ.UserAvailUpdate)
        With uau2.SqlData
            .Where(prop.NMUser_Parent, nmu)
        End With
        items = GetListFromQuery(uau2.SqlData)
        If items.Count > 0 Then Return items(0)
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlinks both device slots: the object link is set to Nothing and the second slot's id to 0.
    ''' The second slot is matched by id alone in GetUserAvailableUpdates and
    ''' GetNmUserFromServiceDevice2, so both fields are cleared together.
    ''' </summary>
    Public Sub ClearDevices(nmu As OBJ.NMUser)
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .AddUpdate(prop.ServiceDevice_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice2_ID, 0)
            .Where(prop.NMUser_Parent, nmu)
        End With
        PerformActionQuery(uau.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub
    ''' <summary>
    ''' Full logoff of one record selected by its own primary key: break cleared, status LogOff,
    ''' both devices unlinked and the four text fields emptied.
    ''' </summary>
    Public Sub SaveUserLoggedout(uau As OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .AddUpdate(prop.BreakStatus, NMApp.BreakStatus.NoBreak)
            .AddUpdate(prop.Break_Parent, Nothing)
            .AddUpdate(prop.LoginStatus, NMApp.Users.LoginStatus.LogOff)
            .AddUpdate(prop.ServiceDevice_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice2_ID, 0)
            .AddUpdate(prop.Zones, "")
            .AddUpdate(prop.NotifyEvents, "")
            .AddUpdate(prop.Devices, "")
            .AddUpdate(prop.NotifyGroups, "")
            .Where(prop.PrimaryKey, uau.PrimaryKey)
        End With
        PerformActionQuery(uau2.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub

    ''' <summary>
    ''' Same reset as SaveUserLoggedout, but keyed by user and writing the caller's status instead
    ''' of LogOff.
    ''' </summary>
    Public Sub SaveUserLoggedoutPending(nmu As OBJ.NMUser, status As NMApp.Users.LoginStatus)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .AddUpdate(prop.BreakStatus, NMApp.BreakStatus.NoBreak)
            .AddUpdate(prop.Break_Parent, Nothing)
            .AddUpdate(prop.LoginStatus, status)
            .AddUpdate(prop.ServiceDevice_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice2_ID, 0)
            .AddUpdate(prop.Zones, "")
            .AddUpdate(prop.NotifyEvents, "")
            .AddUpdate(prop.Devices, "")
            .AddUpdate(prop.NotifyGroups, "")
            .Where(prop.NMUser_Parent, nmu)
        End With
        PerformActionQuery(uau2.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub

    ''' <summary>
    ''' Ends the user's break only: status NoBreak and break link cleared, with login status and
    ''' devices untouched.
    ''' </summary>
    Public Sub SaveBreakFinished(nmu As OBJ.NMUser)
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .AddUpdate(prop.BreakStatus, NMApp.BreakStatus.NoBreak)
            .AddUpdate(prop.Break_Parent, Nothing)
            .Where(prop.NMUser_Parent, nmu)
        End With
        PerformActionQuery(uau2.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub

    ''' <summary>
    ''' Startup repair in two update passes. The first turns LoginAck and DelayLoginAck into
    ''' LoggedIn. The second turns the after-call and removal-pending statuses into LogOff. The two
    ''' sets do not overlap, so pass order does not change the outcome: LoginAck becomes LoggedIn,
    ''' RemovalPending becomes LogOff, and LogOffPending is left alone.
    ''' </summary>
    Public Sub FixLoginstatusatStartup()

        Dim sts As New List(Of Integer)
        sts.Add(NMApp.Users.LoginStatus.LoginAck)
        sts.Add(NMApp.Users.LoginStatus.DelayLoginAck)


        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .AddUpdate(prop.LoginStatus, NMApp.Users.LoginStatus.LoggedIn)
            .WhereIn(prop.LoginStatus, sts)
            PerformActionQuery(uau2.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        End With

        ' A new object and a cleared list are needed because clauses accumulate on SqlData;
        ' reusing the first would merge both updates and both filters.
        uau2 = New OBJ.UserAvailUpdate
        sts.Clear()
        sts.Add(NMApp.Users.LoginStatus.LogOffAfterCallComplete)
        sts.Add(NMApp.Users.LoginStatus.UserLogOutAfterCallConfirmed)
        sts.Add(NMApp.Users.LoginStatus.RemovalPending)

        With uau2.SqlData
            .AddUpdate(prop.LoginStatus, NMApp.Users.LoginStatus.LogOff)
            .WhereIn(prop.LoginStatus, sts)
            PerformActionQuery(uau2.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        End With
    End Sub

    ''' <summary>
    ''' No Where clause, so every record is reset. Devices is not in the update list, so that field
    ''' keeps its value, unlike in SaveUserLoggedout.
    ''' </summary>
    Public Sub SetAllUsersLoggedOut()
        Dim uau2 As New OBJ.UserAvailUpdate
        With uau2.SqlData
            .AddUpdate(prop.LoginStatus, NMApp.Users.LoginStatus.LogOff)
            .AddUpdate(prop.BreakStatus, NMApp.BreakStatus.NoBreak)
            .AddUpdate(prop.Break_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice2_ID, 0)
            .AddUpdate(prop.Zones, "")
            .AddUpdate(prop.NotifyEvents, "")
            .AddUpdate(prop.NotifyGroups, "")
            PerformActionQuery(uau2.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        End With
    End Sub

    ''' <summary>
    ''' Passes straight through to the inherited SaveObject and returns its result.
    ''' </summary>
    Public Function SaveObjectSimple(uau As OBJ.UserAvailUpdate)
        Return SaveObject(uau)
    End Function

    ''' <summary>
    ''' All records with an existing user, using the same inner join AddToGetAll adds.
    ''' </summary>
    Public Function GetUserAvailableUpdatesWithnmparent() As List(Of OBJ.UserAvailUpdate)
        Dim lst As New List(Of OBJ.UserAvailUpdate)
        Dim uaul As New OBJ.UserAvailUpdate
        With uaul.SqlData
            .InnerJoin(prop.NMUser_Parent)
        End With
        lst = GetListFromQuery(uaul.SqlData)
        Return lst
    End Function


    ''' <summary>
    ''' Records whose second device id equals the device's key, copied into lst. The query runs
    ''' inside the With, after the filter is added; sd must not be Nothing.
    ''' </summary>
    Public Function GetUserAvailableUpdates(sd As OBJ.ServiceDevice) As List(Of OBJ.UserAvailUpdate)
        Dim lst As New List(Of OBJ.UserAvailUpdate)
        Dim uaul As New OBJ.UserAvailUpdate
        With uaul.SqlData
            .Where(prop.ServiceDevice2_ID, sd.PrimaryKey)

            For Each uau As OBJ.UserAvailUpdate In GetListFromQuery(uaul.SqlData)
                lst.Add(uau)
            Next


        End With

        Return lst
    End Function

    ''' <summary>
    ''' Every record whose Break_Parent is not Nothing goes back to SendBreakStart, which
    ''' GetBreakStartPendingandReallocate then returns; records without a break keep their status.
    ''' </summary>
    Public Sub ClearMarkedBreaksOnStartup()
        Dim un As New OBJ.UserAvailUpdate
        With un.SqlData
            .AddUpdate(prop.BreakStatus, NMApp.BreakStatus.SendBreakStart)
            .WhereNotEqual(prop.Break_Parent, Nothing)
            PerformActionQuery(un.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        End With
    End Sub

    ''' <summary>
    ''' Records whose break was denied; the inner joins drop any without a matching user or break
    ''' row.
    ''' </summary>
    Public Function GetBreaksCancelled() As List(Of OBJ.UserAvailUpdate)
        Dim uau2 As New OBJ.UserAvailUpdate
        Dim items As List(Of OBJ.UserAvailUpdate)
        With uau2.SqlData
            .Where(prop.BreakStatus, NMApp.BreakStatus.DENY_BREAK)
            .InnerJoin(prop.NMUser_Parent)
            .InnerJoin(prop.Break_Parent)
        End With
        items = GetListFromQuery(uau2.SqlData)
        Return items
    End Function

    ''' <summary>
    ''' Maps a device in the first slot back to its user by object link; first match only, Nothing
    ''' when no record holds the device.
    ''' </summary>
    Public Function GetNmUserFromServiceDevice(sd As OBJ.ServiceDevice) As OBJ.NMUser
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .InnerJoin(prop.NMUser_Parent)
            .Where(prop.ServiceDevice_Parent, sd)
        End With
        Dim res As List(Of OBJ.UserAvailUpdate) = GetListFromQuery(uau.SqlData)
        If res.Count > 0 Then
            Return res(0).NMUser_Parent
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same as GetNmUserFromServiceDevice but for the second slot, matched by the device's integer
    ''' key.
    ''' </summary>
    Public Function GetNmUserFromServiceDevice2(sd As OBJ.ServiceDevice) As OBJ.NMUser
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .InnerJoin(prop.NMUser_Parent)
            .Where(prop.ServiceDevice2_ID, sd.PrimaryKey)
        End With
        Dim res As List(Of OBJ.UserAvailUpdate) = GetListFromQuery(uau.SqlData)
        If res.Count > 0 Then
            Return res(0).NMUser_Parent
        End If
        Return Nothing
    End Function

End Class

End Namespace
