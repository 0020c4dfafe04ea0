Imports NMApp.Users

Namespace Users
    ''' <summary>
    ''' Not_Logged_in is 0, the default. Values 1, 2 and 5 to 13 equal the same-named members of
    ''' StatusChanges.Status. Names stand in value order, each first name where Mono's ToString
    ''' finds it (Manage Users' "Log In Status" column).
    ''' </summary>
    Public Enum LoginStatus
        NotLoggedIn = Not_Logged_in
        Not_Logged_in = 0
        Unknown = Not_Logged_in
        LoginPending = Login_Pending
        Login_Pending = 1 ' - Login Button Pressed
        PendingLogIn = Login_Pending
        LoginRequested = Login_Pending
        LogoutPending = Logout_Pending
        PendingLogOut = Logout_Pending
        LogOffPending = Logout_Pending
        Logout_Pending = 2 '- Logout Button Pressed, or Sent To Break 1, or Change Device Info
        Logout = Logout_Pending
        LogOff = Logout_Pending
        Logging_Out = Logout_Pending
        NMUserLogout = Logout_Pending
        LoggedOut = Logout_Pending
        LoggedOff = Logged_Out
        LoggedoutByUser = Logged_Out
        Logged_Out = 3
        LogOutacknowledged = Logged_Out
        LoggedIn = Logged_In
        Logged_In = 4
        SignedIn = Logged_In
        Idle = Logged_In
        LoggedinViaControl = Logged_In
        AddedtoListOK = Logged_In
        LOGON = Logged_In
        INTEGRATEDLOGON = Logged_In
        TEMPORARYLOGIN = Logged_In
        LOGON_TRIGGERED_BY_VPN_CONDITION = Logged_In
        User_Group_Modified = 5
        ChangedGroups = User_Group_Modified
        Log_Out_After_Call = 6 ' - ' - Logout Button Pressed, user has calls to close, and this is a reserved user, so the logout is initiated in the workspace, but the pager is set to logged out at the end of a call
        LoggingOut = Log_Out_After_Call
        LogoutAfterCall = Log_Out_After_Call
        PendingLogOutAfterCall = Log_Out_After_Call
        LogOffAfterCallComplete = Log_Out_After_Call
        WillLog = Log_Out_After_Call_Acknowledged
        Log_Out_After_Call_Acknowledged = 7
        UserLogOutAfterCallConfirmed = Log_Out_After_Call_Acknowledged
        LoggingOutAcknowledged = Log_Out_After_Call_Acknowledged
        ChangedDevices = Device_Changed_GroupModified
        DeviceChanged = Device_Changed_GroupModified
        DevicesChanged = Device_Changed_GroupModified
        Device_Changed_GroupModified = 8 '- Change device should then allow logout with credentials.
        LoginDevicesChangePending = Device_Changed_GroupModified
        ChangeNotifyEvents = Notifications_Changed_By_Events
        AdddNotifyEvents = Notifications_Changed_By_Events
        NotificationChanged = Notifications_Changed_By_Events
        Notifications_Changed_By_Events = 9
        usrChangeNots = Notifications_Changed_By_Events
        ddNotifyGroups = Notifications_Changed_By_Groups
        Notifications_Changed_By_Groups = 10
        usrChangeRules = Notifications_Changed_By_Groups
        ChangeZones = Zones_Changed
        Zones_Changed = 11
        AddZones = Zones_Changed
        ZoneChanged = Zones_Changed
        Notifications_Changed_From_Device = 12
        Zones_Changed_From_Device = 13
        BreakPendingAck = PendingBreakStart
        PendingBreakStart = 14
        SignBreakStart = 15
        BreakStartedAck = SignBreakStart
        PendingReallocate = 16
        PendingBreakStop = 17
        BreakAFinishedAck = SignBreakStop
        SignBreakStop = 18
        LoginApplied = LoginAck
        LoginAck = 19
        DelayLoginAck = 20
        Pending_Update = 21
        RemovalPending = 22
        Logoff_By_Force = 23
        LoggedOutofNetwork = 24
        Disabled = 25
        LeaveNotified = 26
        Busy = 27
        LunchBreak = 28
        LoginFailed = 29
        AttandantAvaibleFalse = 30
        AttendantNotFound = 31
        Usersync = 32
        ScheduledLogin = 33
        ConnectionLost = 34
        TargetUserInit = 35
        WorkingOnLine = 36
        Working_SMSDevice = 37
        Working_SMSServer = 38
        Working_Wifi = 39
    End Enum

    Public Enum UserDelete 'used in the a/L delete device button to determine whether or not a reserved user is to be removed
        Always = 1
        Never = 2
        If_No_User = 3
        If_User_Reserved = 4
        AllowUserDelete = Always
        NoUserDelete = Never
        NoAttendantYes = If_No_User
        NoAttendantNo = 5
    End Enum
End Namespace
