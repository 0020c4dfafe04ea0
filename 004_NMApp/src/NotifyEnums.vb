''' <summary>
''' Notify enums: where a login came from, how a user target is picked, the output a notification
''' goes to, pager transmitter settings, and service enums for customer status, event cycles, card
''' movements, escalation delay, schedule periods, player alerts and event kinds. Many members are
''' aliases of another member's value, so a Select Case that lists two aliases of one value only
''' reaches the first.
''' </summary>
Public Enum LoginType
    FromStartup = 1
    FromClient = 2
    FromServer = 3
    Server = FromServer
    GUIONLY = 4
End Enum

''' <summary>
''' Values run 1 to 8 with no gaps, though the first three are declared in reverse order.
''' </summary>
Public Enum UserTargetType

    First_Found_In_Group = 3 ' means straight from the group
    First_Available = 2
    All_In_Group = 1
    Repeat_Same_Attendant = 4
    No_User = 5
    UserGroup = All_In_Group
    Target_Anyone = All_In_Group
    NextAvailable = First_Available
    Is_User_Available = First_Available
    GroupType = First_Found_In_Group
    Attendant = First_Found_In_Group
    Next_Call_After = First_Found_In_Group
    Machine = Repeat_Same_Attendant
    Target_Reserved_User = Repeat_Same_Attendant
    call_operator = Repeat_Same_Attendant
    call_cancelnotifytarget = No_User
    Nominated_Attendants = 6
    AllAvailableOtherAttendants = 7
    Customer_Card = 8
End Enum


''' <summary>
''' Targeted_user is 0, so an unset target reads as Targeted_user; SMS and mobilephone both mean
''' SMS_Output, 5.
''' </summary>
Public Enum NotificationTarget
    Pager = 1

    SMS_Output = 5
    Dect = 8
    Buzzer = 9
    Email = 11
    MobileApp = 13

    IPOutput = 39
    WebOutput = 40
    SMS = SMS_Output
    mobilephone = SMS_Output
    Targeted_user = 0
End Enum


Namespace Pager
    ''' <summary>
    ''' The values are codes 0 to 2, not the rates themselves.
    ''' </summary>
    Public Enum Baud
        BPS_512 = 0
        BPS_1200 = 1
        BPS_2400 = 2
    End Enum


    Public Enum Language

        CHINESE = 1
        ''' <summary>
        ''' NOT_CHINESE, 0, is the default.
        ''' </summary>
        NOT_CHINESE = 0

    End Enum

    Public Enum control
        CONTROL_BIT_1 = 1
    End Enum

    Public Enum IsAlpha
        IS_ALPHA = 1
        IS_NUMERIC = 0
    End Enum

    Public Enum Tone
        TONE_A = 0
        TONE_B = 1
        TONE_C = 2
        TONE_D = 3
    End Enum


    'BM1000, normal polarity

    'BM0xxx, invert polarity

    Public Enum Polarity

        RF_NORMAL = 0

        RF_INVERT = 1

    End Enum

End Namespace


Namespace service

    ''' <summary>
    ''' Meet_Customer, 0, is the default status.
    ''' </summary>
    Public Enum CustomerServStat


        Meet_Customer = 0
        Do_Not_Disturb = 1
        Bill_Only = 2
    End Enum

    ''' <summary>
    ''' Hourly is 7 and 6 has no name; OneOff, Specific and FreeSchedule are all Calendar, 5.
    ''' </summary>
    Public Enum EventCycle
        Daily = 1
        Weekly = 2
        Monthly = 3
        Yearly = 4
        Calendar = 5
        Days = Daily
        Weeks = Weekly
        Months = Monthly
        Years = Yearly
        Annually = Yearly
        Calender = Calendar
        OneOff = Calendar
        [Specific] = Calendar
        FreeSchedule = Calendar
        Hourly = 7
    End Enum

    Public Enum CardEventTypes
        No_Movement = 1
        Card_In = 2
        Card_Out = 3
        CardIn = Card_In
        CardOut = Card_Out
        MovedCard = 4
        Real = 5
        CardMovementandMsg = 6
    End Enum

    Public Enum EscalationDelay
        'This is an enum that Determines whether an escalation call should be delyed until a user group is availaBLE to dispatch
        Not_Delayed = 0
        User_Required_On_Dipatch = 1
        Dipatch_No_User = 2
        Delayed = User_Required_On_Dipatch
        ManualActivate = 3
        ManualReassign = 4
        parked = 5
    End Enum

    ''' <summary>
    ''' Declared out of order: Minutes 8, Hours 7, Days 4, Weeks 5 and Months 2, the same numbers
    ''' that CmeReportperiods uses for minutes, days, weeks and months.
    ''' </summary>
    Public Enum ScheduledPeriods
        Minutes = 8
        Hours = 7
        Days = 4
        Weeks = 5
        Months = 2
    End Enum


    ''' <summary>
    ''' Not_Initialiased, 0, is what an unset value holds.
    ''' </summary>
    Public Enum PlayerAlertTypes
        Not_Initialiased = 0
        CashTrax = 1
        Not_A_Player_Alert = 2
        Other_Player_Alert = 3
        BothSoundandText = 4
    End Enum

    ''' <summary>
    ''' Call and Server are both aliases of Notify, 1, and Call is bracketed as a VB keyword; Email
    ''' is 6.
    ''' </summary>
    Public Enum EventTypes
        Notify = 1
        Scheduled = 2
        All = 3
        Alert = 4
        CountMe = 5
        [Call] = Notify
        Server = Notify
        LoadEscalate = Scheduled
        Alarm = Alert
        CMEEvent = CountMe
        Email = 6
    End Enum


End Namespace
