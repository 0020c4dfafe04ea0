' Login device options; Not_Set is 6, not 0, so an unset variable holds the undefined 0.
Namespace Users
    Public Enum LoginDeviceChoices
        SMS_Only = 1
        IM_UserOnly = 2
        SMS_and_IM_User_Only = 3
        Devices_Required = 4
        No_Escalation_for_User_Groups = 5
        Not_Set = 6
        FullDevice = Devices_Required
    End Enum
End Namespace
