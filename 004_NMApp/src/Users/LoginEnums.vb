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
        Login_Pending = 1 ' - Login Button Pressed
        LoginRequested = Login_Pending
        Pending_Update = Login_Pending
        LoggedOut = Logout_Pending
        Logout = Logout_Pending
        Logout_Pending = 2 '- Logout Button Pressed, or Sent To Break 1, or Change Device Info
        NMUserLogout = Logout_Pending
        LoggedoutByUser = Logout_Pending
        Logging_Out = Logout_Pending
        RemovalPending = Logout_Pending
        Logged_Out = 3
        LoggedOff = Logged_Out
        LogOff = Logged_Out
        LoginPending = Logged_Out
        LoggedIn = Logged_In
        Logged_In = 4
        Idle = Logged_In
        LoggedinViaControl = Logged_In
        AddedtoListOK = Logged_In
        LOGON = Logged_In
        INTEGRATEDLOGON = Logged_In
        TEMPORARYLOGIN = Logged_In
        LOGON_TRIGGERED_BY_VPN_CONDITION = Logged_In
        ChangedGroups = User_Group_Modified
        LogoutPending = User_Group_Modified
        User_Group_Modified = 5
        LoginAck = User_Group_Modified
        TargetUserInit = User_Group_Modified
        LoggingOut = Log_Out_After_Call
        LogoutAfterCall = Log_Out_After_Call
        Log_Out_After_Call = 6 ' - ' - Logout Button Pressed, user has calls to close, and this is a reserved user, so the logout is initiated in the workspace, but the pager is set to logged out at the end of a call
        LogOffAfterCallComplete = Log_Out_After_Call
        Log_Out_After_Call_Acknowledged = 7
        WillLog = Log_Out_After_Call_Acknowledged
        UserLogOutAfterCallConfirmed = Log_Out_After_Call_Acknowledged
        Device_Changed_GroupModified = 8 '- Change device should then allow logout with credentials.
        ChangedDevices = Device_Changed_GroupModified
        DeviceChanged = Device_Changed_GroupModified
        DevicesChanged = Device_Changed_GroupModified
        LoginDevicesChangePending = Device_Changed_GroupModified
        DelayLoginAck = Device_Changed_GroupModified
        ChangeNotifyEvents = Notifications_Changed_By_Events
        NotificationChanged = Notifications_Changed_By_Events
        usrChangeNots = Notifications_Changed_By_Events
        Notifications_Changed_By_Events = 9
        BreakStartedAck = Notifications_Changed_By_Events
        AttendantNotFound = Notifications_Changed_By_Events
        ddNotifyGroups = Notifications_Changed_By_Groups
        usrChangeRules = Notifications_Changed_By_Groups
        Notifications_Changed_By_Groups = 10
        BreakAFinishedAck = Notifications_Changed_By_Groups
        Usersync = Notifications_Changed_By_Groups
        ChangeZones = Zones_Changed
        ZoneChanged = Zones_Changed
        Zones_Changed = 11
        BreakPendingAck = Zones_Changed
        AdddNotifyEvents = Notifications_Changed_From_Device
        LogOffPending = Notifications_Changed_From_Device
        ScheduledLogin = Notifications_Changed_From_Device
        Notifications_Changed_From_Device = 12
        AddZones = Zones_Changed_From_Device
        Zones_Changed_From_Device = 13
        Logoff_By_Force = Zones_Changed_From_Device
        ConnectionLost = Zones_Changed_From_Device
        LoggedOutofNetwork = 24
        Disabled = 25
        Busy = 27
        LunchBreak = 28
        LoginFailed = 29
        AttandantAvaibleFalse = 30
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
