Namespace Users.StatusChanges
    ''' <summary>
    ''' Values 1, 2 and 5 to 13 match LoginStatus. Break states use 14, 16 and 17, not the
    ''' BreakStatus values 1, 3 and 4.
    ''' </summary>
    Public Enum Status
        Login_Pending = 1 ' - Login Button Pressed
        Logout_Pending = 2 '- Logout Button Pressed, or Sent To Break 1, or Change Device Info
        User_Group_Modified = 5
        Log_Out_After_Call = 6 ' - ' - Logout Button Pressed, user has calls to close, and this is a reserved user, so the logout is initiated in the workspace, but the pager is set to logged out at the end of a call
        Log_Out_After_Call_Acknowledged = 7
        Device_Changed_GroupModified = 8 '- Change device should then allow logout with credentials.
        Notifications_Changed_By_Events = 9
        Notifications_Changed_By_Groups = 10
        Zones_Changed = 11
        Notifications_Changed_From_Device = 12
        Zones_Changed_From_Device = 13
        Break_Pending = 14
        Start_Break_Reallocate_Call = 16
        Break_Cancel_Pending = 17
        logoutok = Logout_Pending
    End Enum
End Namespace
