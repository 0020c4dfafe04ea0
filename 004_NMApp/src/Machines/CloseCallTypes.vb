Namespace Machines
    ''' <summary>
    ''' Supervisor is 70, matching AccessLevels.Supervisor, unlike the other members.
    ''' </summary>
    Public Enum CloseCallTypes
        AnyBody = 1
        Supervisor = 70
        Dispatched_User = 3
        Dispatched_User_and_Supervisor = 4
        ''' <summary>
        ''' From here to Cancel_WithCurrentUserID_OR_AccessLevel, each name repeats a value above,
        ''' so Cancel_WithAccessLevel is 70. Cancel 5 and the members after it are new values, and
        ''' no member is 0.
        ''' </summary>
        Cancel_WithoutUser = AnyBody
        Cancellation = AnyBody
        Cancel_WithCurrentUserID = Dispatched_User
        Cancel_WithAccessLevel = Supervisor
        Cancel_WithCurrentUserID_OR_AccessLevel = Dispatched_User_and_Supervisor
        Cancel = 5
        Confirm_Button_Only = 6
        DoInputStop3 = 7
    End Enum

End Namespace
