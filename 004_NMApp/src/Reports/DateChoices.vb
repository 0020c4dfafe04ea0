' Reporting enums for application events, such as attendant logins, breaks and sensor alarm
' acknowledgements, and for relative date ranges.
Namespace Reports
    ''' <summary>
    ''' Values run 1 to 26 without gaps; a name set equal to another member is another name of that event.
    ''' </summary>
    Public Enum AppEvents
        Login_Attendant = 1
        LogOut_Attendant = 2 'for any reason
        Logout_Attendant_At_End_Of_Call = 3
        Change_Notifications = 4
        Change_Zones = 5

        Change_User_Groups = 6


        Send_To_Break = 7
        Send_To_Break_After_Call_Complete = 8
        Send_To_Break_and_Reallocate_Call = 9
        Break_Cancelled = 10

        ''' <summary>
        ''' Acknowledge and unacknowledge come in pairs, odd then even: sensor is 11 and 12, battery
        ''' 13 and 14, and camera zone 15 and 16.
        ''' </summary>
        Acknowledge_Sensor_Alarm = 11
        UnAcknowledge_Sensor_Alarm = 12
        Acknowledge_Battery_Alarm = 13
        UnAcknowledge_Battery_Alarm = 14
        Acknowledge_Camera_Zone_Alarm = 15
        UnAcknowledge_Camera_Zone_Alarm = 16
        ''' <summary>
        ''' Each alias repeats one of the first sixteen values; Acknowledge and UnAcknowledge mean
        ''' the sensor pair, 11 and 12.
        ''' </summary>
        NotificationsFromLogin = Login_Attendant
        LogoutUser = LogOut_Attendant
        UserLogout = LogOut_Attendant
        AutoLogout = Logout_Attendant_At_End_Of_Call
        ChangeselbeNor = Change_Notifications
        ChangeZones = Change_Zones
        User_Break_Start = Send_To_Break
        CancelBreakUser = Break_Cancelled
        Acknowledge = Acknowledge_Sensor_Alarm
        UnAcknowledge = UnAcknowledge_Sensor_Alarm
        BATTERYACKNOWLEGE = Acknowledge_Battery_Alarm
        BATTERYUNACKNOWLEGE = UnAcknowledge_Battery_Alarm
        Acknowledge_Alarm = Acknowledge_Camera_Zone_Alarm
        Unacknowledge_Alarm = UnAcknowledge_Camera_Zone_Alarm
        ''' <summary>
        ''' Values 17 to 26 each have a single name.
        ''' </summary>
        AppStarted = 17
        User_Break_End = 18
        User_Not_ReturnedFromBreak = 19
        NotifyGp_Edit = 20
        UserGroup_Edit = 21
        Zone_Edit = 22
        Sensor_Add = 23
        Sensor_Del = 24
        Sensor_Edit = 25
        Sensor_View = 26
    End Enum

    ''' <summary>
    ''' The This_ choices run 0 to 5, and each Last_ choice is its This_ choice plus 6; for example,
    ''' This_Week is 3 and Last_Week is 9.
    ''' </summary>
    <Serializable()> Public Enum DateChoices
        This_Minute = 0
        This_Hour = 1
        This_Day = 2
        This_Week = 3
        This_Month = 4
        This_Year = 5
        Last_Minute = 6
        Last_Hour = 7
        Last_Day = 8
        Last_Week = 9
        Last_Month = 10
        Last_Year = 11
    End Enum
End Namespace
