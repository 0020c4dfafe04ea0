' Reads and updates the per-user availability rows that track each user's login status, break
' status, break and service devices. Every method builds a fresh OBJ.UserAvailUpdate only to
' obtain its SqlData query builder. It then adds Where, WhereIn, join and AddUpdate clauses. Reads
' go to the inherited GetListFromQuery, and writes go to PerformActionQuery with the update query
' type. The shared prop field supplies the column descriptors for those clauses, and callers reach
' the single instance through Inst.
Imports NMApp

Namespace Serv
Public Class UserAvailUpdateServices
    Inherits NMService(Of OBJ.UserAvailUpdate)
    ''' <summary>
    ''' Lazily created singleton; the private constructor leaves Inst as the only way to obtain an
    ''' instance.
    ''' </summary>
    Private Shared _inst As UserAvailUpdateServices

    ''' <summary>
    ''' Column descriptors for UserAvailUpdate, shared by every query this class builds.
    ''' </summary>
    Private prop As OBJ.UserAvailUpdate.lProp = OBJ.UserAvailUpdate.Prop
    Public Shared ReadOnly Property Inst() As UserAvailUpdateServices
        Get
            ' Created on first access and reused afterwards.
            If _inst Is Nothing Then
                _inst = New UserAvailUpdateServices()
            End If
            Return _inst
        End Get
    End Property


    Private Sub New()
    End Sub

    ''' <summary>
    ''' Same user filter as GetOneFrom, but it also loads the break parent. The outer join keeps the
    ''' row when no break is set, and the result is the first match or Nothing.
    ''' </summary>
    Public Function GetUAUandBreakFrom(ByVal nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .Where(prop.NMUser_Parent, nmu)
            .OuterJoin(prop.Break_Parent)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Ensures a row exists for the user by looking it up with GetOneFrom. When none is found, it
    ''' saves a new row holding only the user parent, so a second sequential call finds that row
    ''' instead of adding another.
    ''' </summary>
    Public Sub CreateifNotFound(ByVal nmu As OBJ.NMUser)
        Dim uau = Me.GetOneFrom(nmu)
        If uau Is Nothing Then
            uau = New OBJ.UserAvailUpdate
            uau.NMUser_Parent = nmu
            SaveObject(uau)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first row for the user without loading any related objects, or Nothing when the
    ''' user has no row.
    ''' </summary>
    Public Function GetOneFrom(ByVal nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim uau As New OBJ.UserAvailUpdate
        uau.SqlData.Where(prop.NMUser_Parent, nmu)
        Dim lst = Me.GetListFromQuery(uau.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Finds the user's row only when it is in one of four statuses: pending login, logged in, or
    ''' one of the two break transitions. The device is outer joined, so a row without a device is
    ''' still returned.
    ''' </summary>
    Public Function GetLoggedInUser(ByVal nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim ls As New List(Of Integer)
        ls.Add(Users.LoginStatus.PendingLogIn)
        ls.Add(Users.LoginStatus.LoggedIn)
        ls.Add(Users.LoginStatus.SignBreakStart)
        ls.Add(Users.LoginStatus.PendingBreakStop)
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .OuterJoin(prop.ServiceDevice_Parent)
            .Where(prop.NMUser_Parent, nmu)
            .WhereIn(prop.LoginStatus, ls)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Loads every row with its user and device; the outer joins keep rows whose user or device is
    ''' not set.
    ''' </summary>
    Public Function GetAllandParents() As List(Of OBJ.UserAvailUpdate)
        Dim uau As New OBJ.UserAvailUpdate()
        Dim sqlData = uau.SqlData
        With sqlData
            .OuterJoin(prop.NMUser_Parent)
            .OuterJoin(prop.ServiceDevice_Parent)
        End With
        Return Me.GetListFromQuery(uau.SqlData)
    End Function

    ''' <summary>
    ''' Adds to the base class's get-all query an inner join that drops rows with no matching user.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        sqldata.InnerJoin(prop.NMUser_Parent)
    End Sub

    ''' <summary>
    ''' Rows awaiting login, with user and device loaded by AddLoggedDevicesandusers on the same
    ''' builder.
    ''' </summary>
    Public Function GetLoginOnlyPending() As List(Of OBJ.UserAvailUpdate)
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData()
            .Where(prop.LoginStatus, Users.LoginStatus.PendingLogIn)
            AddLoggedDevicesandusers(.GetMe)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData())
        Return lst
    End Function
    ''' <summary>
    ''' Selects rows in any of nine transitional statuses, with user and device loaded. These cover
    ''' login applied, the break start and stop steps, reallocation and the logout steps. Rows that
    ''' are plainly LoggedIn or PendingLogIn are not included.
    ''' </summary>
    Public Function GetLoginStatusUpdated() As List(Of OBJ.UserAvailUpdate)
        Dim llst As New List(Of Integer)
        llst.Add(Users.LoginStatus.LoginApplied)
        llst.Add(Users.LoginStatus.PendingBreakStart)
        llst.Add(Users.LoginStatus.SignBreakStop)
        llst.Add(Users.LoginStatus.PendingReallocate)
        llst.Add(Users.LoginStatus.PendingBreakStop)
        llst.Add(Users.LoginStatus.SignBreakStart)
        llst.Add(Users.LoginStatus.LoggingOut)
        llst.Add(Users.LoginStatus.PendingLogOutAfterCall)
        llst.Add(Users.LoginStatus.PendingLogOut)
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData()
            .WhereIn(prop.LoginStatus, llst)
            AddLoggedDevicesandusers(.GetMe)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData())
        Return lst
    End Function

    ''' <summary>
    ''' True when at least one row is in any of eight statuses, including the break and pending
    ''' logout states. Unlike GetLoginStatusUpdated, the list includes LoggedIn and leaves out
    ''' LoggingOut and PendingLogOutAfterCall. The full list is fetched only to test its count.
    ''' </summary>
    Public Function UsersAreLoggedIn() As Boolean
        Dim llst As New List(Of Integer)
        llst.Add(Users.LoginStatus.LoginApplied)
        llst.Add(Users.LoginStatus.PendingBreakStart)
        llst.Add(Users.LoginStatus.SignBreakStop)
        llst.Add(Users.LoginStatus.PendingReallocate)
        llst.Add(Users.LoginStatus.PendingBreakStop)
        llst.Add(Users.LoginStatus.SignBreakStart)
        llst.Add(Users.LoginStatus.LoggedIn)
        llst.Add(Users.LoginStatus.PendingLogOut)
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData()
            .WhereIn(prop.LoginStatus, llst)
        End With
        Dim lst = GetListFromQuery(uau.SqlData())
        Return lst.Count > 0
    End Function
    ''' <summary>
    ''' Rows in PendingBreakStop or SignBreakStart, the same pair that FixLoginstatusatStartup
    ''' resets to LoggedIn, with user and device loaded.
    ''' </summary>
    Public Function GetUserUGroupModifiedandDevicesUpdated() As List(Of OBJ.UserAvailUpdate)
        Dim llst As New List(Of Integer)
        llst.Add(Users.LoginStatus.PendingBreakStop)
        llst.Add(Users.LoginStatus.SignBreakStart)
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData()
            .WhereIn(prop.LoginStatus, llst)
            AddLoggedDevicesandusers(.GetMe)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData())
        Return lst
    End Function
    ''' <summary>
    ''' Adds outer joins to user and device on the builder it is given, so callers get both parents
    ''' loaded while rows lacking either are kept.
    ''' </summary>
    Private Function AddLoggedDevicesandusers(ByVal uatable As SQLLib.SqlObject.JoinInfo)
        With uatable
            .OuterJoin(prop.NMUser_Parent)
            .OuterJoin(prop.ServiceDevice_Parent)
        End With
    End Function

    ''' <summary>
    ''' Rows that are logged in or waiting to log in, with user and device loaded.
    ''' </summary>
    Public Function GetLoggedinandPending() As List(Of OBJ.UserAvailUpdate)
        Dim llst As New List(Of Integer)
        llst.Add(Users.LoginStatus.LoggedIn)
        llst.Add(Users.LoginStatus.PendingLogIn)
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData()
            .WhereIn(prop.LoginStatus, llst)
            AddLoggedDevicesandusers(.GetMe)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData())
        Return lst
    End Function

    ''' <summary>
    ''' Filters on break status rather than login status, selecting rows whose break is pending or
    ''' applied with reallocation. ClearMarkedBreaksOnStartup sets rows back to Pending, so they
    ''' reappear here after startup.
    ''' </summary>
    Public Function GetBreakStartPendingandReallocate() As List(Of OBJ.UserAvailUpdate)
        Dim llst As New List(Of Integer)
        llst.Add(BreakStatus.Pending)
        llst.Add(BreakStatus.AppliedReallocate)
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData()
            .WhereIn(prop.BreakStatus, llst)
            AddLoggedDevicesandusers(.GetMe)
            .OuterJoin(prop.Break_Parent)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData)
        Return lst
    End Function


    ''' <summary>
    ''' Rows whose break was acknowledged, with user, device and break loaded; the outer joins keep
    ''' rows missing any of them.
    ''' </summary>
    Public Function GetBreakAcknowledged() As List(Of OBJ.UserAvailUpdate)
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData()
            .Where(prop.BreakStatus, BreakStatus.Acknowledged)
            AddLoggedDevicesandusers(.GetMe)
            .OuterJoin(prop.Break_Parent)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData)
        Return lst
    End Function

    ''' <summary>
    ''' Rows whose user is logging out; the inner join returns only rows that have a user.
    ''' </summary>
    Public Function GetRemovals() As List(Of OBJ.UserAvailUpdate)
        Dim uaa As New OBJ.UserAvailUpdate()
        With uaa.SqlData
            .Where(prop.LoginStatus, Users.LoginStatus.LoggingOut)
            .InnerJoin(prop.NMUser_Parent)
        End With
        Dim lst = Me.GetListFromQuery(uaa.SqlData)
        Return lst
    End Function
    ''' <summary>
    ''' Rows in PendingLogOutAfterCall, which SaveUsersLogOutAfterCallAcknowledged later moves on.
    ''' </summary>
    Public Function GetUsersLogOutAfterCall() As List(Of OBJ.UserAvailUpdate)
        Dim uaa As New OBJ.UserAvailUpdate()
        With uaa.SqlData
            .Where(prop.LoginStatus, Users.LoginStatus.PendingLogOutAfterCall)
            .InnerJoin(prop.NMUser_Parent)
        End With
        Dim lst = Me.GetListFromQuery(uaa.SqlData)
        Return lst
    End Function
    ''' <summary>
    ''' Moves the user's row from PendingLogOutAfterCall to LoggingOutAcknowledged. The old status
    ''' is part of the Where, so a row that has meanwhile left PendingLogOutAfterCall is not
    ''' overwritten.
    ''' </summary>
    Public Sub SaveUsersLogOutAfterCallAcknowledged(ByVal nmu As OBJ.NMUser)
        Dim uaa As New OBJ.UserAvailUpdate()
        With uaa.SqlData
            .Where(prop.LoginStatus, Users.LoginStatus.PendingLogOutAfterCall)
            .AddUpdate(prop.LoginStatus, Users.LoginStatus.LoggingOutAcknowledged)
            .Where(prop.NMUser_Parent, nmu)
        End With
        Me.PerformActionQuery(uaa.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)
    End Sub

    ''' <summary>
    ''' The key filter is chained on the joined user, so it matches the user's key rather than this
    ''' row's key. The inner joins mean a user with no device yields Nothing.
    ''' </summary>
    Public Function GetUserAvailUpdate(ByVal nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim oba As New OBJ.UserAvailUpdate()
        With oba.SqlData()
            .InnerJoin(prop.ServiceDevice_Parent)
            .InnerJoin(prop.NMUser_Parent).Where(prop.PrimaryKey, nmu.PrimaryKey)
        End With
        Dim lst = Me.GetListFromQuery(oba.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Looks up by a raw user id instead of an NMUser, applying the id to the joined user's key. It
    ''' returns the first match or Nothing.
    ''' </summary>
    Public Function GetUserAvailUpdateWitUser(ByVal nmuserid As Integer) As OBJ.UserAvailUpdate
        Dim oba As New OBJ.UserAvailUpdate
        With oba.SqlData
            .InnerJoin(prop.NMUser_Parent).Where(prop.PrimaryKey, nmuserid)
        End With
        Dim lst = Me.GetListFromQuery(oba.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Writes the given status to every row of the user in one update, without reading the row
    ''' first.
    ''' </summary>
    Public Sub UpdateLoginStatus(ByVal nmu As OBJ.NMUser, ByVal stat As Users.LoginStatus)
        Dim ops = New OBJ.UserAvailUpdate().SqlData
        With ops
            .Where(prop.NMUser_Parent, nmu)
            .AddUpdate(prop.LoginStatus, stat)
        End With
        Me.PerformActionQuery(ops.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.update)
    End Sub

    ''' <summary>
    ''' Same query as GetOneFrom: the first row for the user with no related objects, or Nothing.
    ''' </summary>
    Public Function GetUserAvailUpdateSimple(ByVal nmu As OBJ.NMUser) As OBJ.UserAvailUpdate
        Dim oba As New OBJ.UserAvailUpdate()
        With oba.SqlData()
            .Where(prop.NMUser_Parent, nmu)
        End With
        Dim lst = Me.GetListFromQuery(oba.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Detaches both devices from the user's rows. The second device is kept as a plain integer id
    ''' rather than a parent reference, so it is reset with 0 instead of Nothing.
    ''' </summary>
    Public Sub ClearDevices(ByVal nmu As OBJ.NMUser)
        Dim op = New OBJ.UserAvailUpdate
        With op.SqlData
            .AddUpdate(prop.ServiceDevice_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice2_ID, 0)
            .Where(prop.NMUser_Parent, nmu)
        End With
        Me.PerformActionQuery(op.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)
    End Sub

    ''' <summary>
    ''' Resets one row, chosen by its own primary key, to the logged-out state. The break is
    ''' cleared, the status becomes LogOutacknowledged, both devices are detached, and the zone,
    ''' event, device and group text fields are emptied.
    ''' </summary>
    Public Sub SaveUserLoggedout(ByVal uau As OBJ.UserAvailUpdate)
        Dim op = New OBJ.UserAvailUpdate
        With op.SqlData
            .AddUpdate(prop.BreakStatus, BreakStatus.NotSet)
            .AddUpdate(prop.Break_Parent, Nothing)
            .AddUpdate(prop.LoginStatus, Users.LoginStatus.LogOutacknowledged)
            .AddUpdate(prop.ServiceDevice_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice2_ID, 0)
            .AddUpdate(prop.Zones, "")
            .AddUpdate(prop.NotifyEvents, "")
            .AddUpdate(prop.Devices, "")
            .AddUpdate(prop.NotifyGroups, "")
            .Where(prop.PrimaryKey, uau.PrimaryKey)
        End With
        Me.PerformActionQuery(op.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)
    End Sub

    ''' <summary>
    ''' Same reset as SaveUserLoggedout, but it selects rows by user and writes the caller's status
    ''' instead of LogOutacknowledged.
    ''' </summary>
    Public Sub SaveUserLoggedoutPending(ByVal nmu As OBJ.NMUser, ByVal status As Users.LoginStatus)
        Dim op = New OBJ.UserAvailUpdate
        With op.SqlData
            .AddUpdate(prop.BreakStatus, BreakStatus.NotSet)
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
        Me.PerformActionQuery(op.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)

    End Sub


    ''' <summary>
    ''' Clears the break status and break reference for the user, leaving login status and devices
    ''' unchanged.
    ''' </summary>
    Public Sub SaveBreakFinished(ByVal nmu As OBJ.NMUser)
        Dim op = New OBJ.UserAvailUpdate
        With op.SqlData
            .AddUpdate(prop.BreakStatus, BreakStatus.NotSet)
            .AddUpdate(prop.Break_Parent, Nothing)
            .Where(prop.NMUser_Parent, nmu)


        End With
        PerformActionQuery(op.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)


    End Sub

    ''' <summary>
    ''' Moves rows out of transitional statuses. First the two break transitions become LoggedIn,
    ''' then all three logout stages become LogOutacknowledged.
    ''' </summary>
    Public Sub FixLoginstatusatStartup()
        Dim llst As New List(Of Integer)
        llst.Add(Users.LoginStatus.PendingBreakStop)
        llst.Add(Users.LoginStatus.SignBreakStart)
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData()
            .AddUpdate(prop.LoginStatus, Users.LoginStatus.LoggedIn)
            .WhereIn(prop.LoginStatus, llst)
        End With
        PerformActionQuery(uau.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)

        'set all logging out states to logged out
        uau = New OBJ.UserAvailUpdate
        ' The list is cleared and reused, and the new UserAvailUpdate created above keeps the
        ' first update's clauses out of this one.
        llst.Clear()
        llst.Add(Users.LoginStatus.PendingLogOutAfterCall)
        llst.Add(Users.LoginStatus.LoggingOutAcknowledged)
        llst.Add(Users.LoginStatus.LoggingOut)
        With uau.SqlData
            .AddUpdate(prop.LoginStatus, Users.LoginStatus.LogOutacknowledged)
            .WhereIn(prop.LoginStatus, llst)
        End With
        Me.PerformActionQuery(uau.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)

    End Sub

    ''' <summary>
    ''' No Where clause is added, so the update covers every row: all users become
    ''' LogOutacknowledged with break, devices, zones, events and groups cleared. The Devices text
    ''' field is not part of this update.
    ''' </summary>
    Public Sub SetAllUsersLoggedOut()
        Dim op = New OBJ.UserAvailUpdate
        With op.SqlData
            .AddUpdate(prop.LoginStatus, Users.LoginStatus.LogOutacknowledged)
            .AddUpdate(prop.BreakStatus, BreakStatus.NotSet)
            .AddUpdate(prop.Break_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice_Parent, Nothing)
            .AddUpdate(prop.ServiceDevice2_ID, 0)
            .AddUpdate(prop.Zones, "")
            .AddUpdate(prop.NotifyEvents, "")
            .AddUpdate(prop.NotifyGroups, "")
        End With
        Me.PerformActionQuery(op.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)
    End Sub

    ''' <summary>
    ''' Public pass-through to the inherited SaveObject, returning its result.
    ''' </summary>
    Public Function SaveObjectSimple(ByVal uau As OBJ.UserAvailUpdate)
        Return SaveObject(uau)
    End Function

    Public Function GetUserAvailableUpdatesWithnmparent() As List(Of OBJ.UserAvailUpdate)
        Dim uaul As New List(Of OBJ.UserAvailUpdate)
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .InnerJoin(prop.NMUser_Parent)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData)
        Return lst

    End Function

    ''' <summary>
    ''' Collects rows whose second device id equals the device's key into a new list.
    ''' </summary>
    Public Function GetUserAvailableUpdates(ByVal sd As OBJ.ServiceDevice) As List(Of OBJ.UserAvailUpdate)
        Dim uaul As New List(Of OBJ.UserAvailUpdate)
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .Where(prop.ServiceDevice_Parent, sd)
        End With
        uau = New OBJ.UserAvailUpdate
        With uau.SqlData
            .Where(prop.ServiceDevice2_ID, sd.PrimaryKey)
        End With
        For Each u In Me.GetListFromQuery(uau.SqlData)
            uaul.Add(u)
        Next
        Return uaul
    End Function

    ''' <summary>
    ''' Marks every row that still references a break as Pending, so
    ''' GetBreakStartPendingandReallocate selects those rows again.
    ''' </summary>
    Public Sub ClearMarkedBreaksOnStartup()
        Dim uau As New OBJ.UserAvailUpdate
        With uau.SqlData
            .AddUpdate(prop.BreakStatus, BreakStatus.Pending)
            .WhereNotEqual(prop.Break_Parent, Nothing)
        End With
        Me.PerformActionQuery(uau.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.update)
    End Sub

    ''' <summary>
    ''' Rows whose break was cancelled; the inner joins return only rows with both a user and a
    ''' break.
    ''' </summary>
    Public Function GetBreaksCancelled() As List(Of OBJ.UserAvailUpdate)
        Dim uac As New OBJ.UserAvailUpdate
        With uac.SqlData
            .Where(prop.BreakStatus, BreakStatus.BreakCancelled)
            .InnerJoin(prop.NMUser_Parent)
            .InnerJoin(prop.Break_Parent)
        End With
        Dim lst = GetListFromQuery(uac.SqlData)
        Return lst
    End Function

    ''' <summary>
    ''' Returns the user of the first row whose primary device is the given device, or Nothing when
    ''' no row matches.
    ''' </summary>
    Public Function GetNmUserFromServiceDevice(ByVal sd As OBJ.ServiceDevice) As OBJ.NMUser
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData
            .InnerJoin(prop.NMUser_Parent)
            .Where(prop.ServiceDevice_Parent, sd)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData)
        If lst.Count > 0 Then
            Return lst(0).NMUser_Parent
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Same lookup for the second device, matched on the integer ServiceDevice2_ID column by the
    ''' device's key.
    ''' </summary>
    Public Function GetNmUserFromServiceDevice2(ByVal sd As OBJ.ServiceDevice) As OBJ.NMUser
        Dim uau As New OBJ.UserAvailUpdate()
        With uau.SqlData
            .InnerJoin(prop.NMUser_Parent)
            .Where(prop.ServiceDevice2_ID, sd.PrimaryKey)
        End With
        Dim lst = Me.GetListFromQuery(uau.SqlData)
        If lst.Count > 0 Then
            Return lst(0).NMUser_Parent
        Else
            Return Nothing
        End If
    End Function
End Class
End Namespace
