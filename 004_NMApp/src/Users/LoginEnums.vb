Imports NMApp.Users

Namespace Users
    ''' <summary>
    ''' Not_Logged_in is 0, the default. Values 1, 2 and 5 to 13 equal the same-named members of
    ''' StatusChanges.Status.
    ''' </summary>
    Public Enum LoginStatus

        Not_Logged_in = 0
        Login_Pending = 1 ' - Login Button Pressed
        Logout_Pending = 2 '- Logout Button Pressed, or Sent To Break 1, or Change Device Info
        Logged_Out = 3
        Logged_In = 4
        User_Group_Modified = 5
        Log_Out_After_Call = 6 ' - ' - Logout Button Pressed, user has calls to close, and this is a reserved user, so the logout is initiated in the workspace, but the pager is set to logged out at the end of a call
        Log_Out_After_Call_Acknowledged = 7
        Device_Changed_GroupModified = 8 '- Change device should then allow logout with credentials.
        Notifications_Changed_By_Events = 9
        Notifications_Changed_By_Groups = 10
        Zones_Changed = 11
        Notifications_Changed_From_Device = 12
        Zones_Changed_From_Device = 13

    End Enum

    Public Enum UserDelete 'used in the a/L delete device button to determine whether or not a reserved user is to be removed
        Always = 1
        Never = 2
        If_No_User = 3
        If_User_Reserved = 4
    End Enum
End Namespace
