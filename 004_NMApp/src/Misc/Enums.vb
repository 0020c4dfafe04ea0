Namespace Misc
    ''' <summary>
    ''' NoCustomField is 0, so an unset value selects no custom field.
    ''' </summary>
    Public Enum AlertCustomNumbers
        NoCustomField = 0
        Custom1 = 1
        Custom2 = 2
        Custom3 = 3
    End Enum

    Public Enum EmailSettingType
        ReportsEmail = 1
        Messaging = 2
        ''' <summary>
        ''' Every name after Messaging repeats 1 or 2, so EmailSettingType has only two distinct
        ''' values and no member is 0.
        ''' </summary>
        Reports = ReportsEmail
        ReportMaster = ReportsEmail
        Alert = Messaging
        Nm_MessageTypes = Messaging
        Ours_from_NM = ReportsEmail
    End Enum

    Public Enum CardInOutStatus
        Card_Out_Only = 1
        MachineId_Not_Matched = 2
        Card_Out_Before_Card_In = 3
        ''' <summary>
        ''' No member is 4 or 5, so the values jump from Card_Out_Before_Card_In 3 to Card_In_Only
        ''' 6.
        ''' </summary>
        Card_In_Only = 6
        Complete_OK = 7
        ''' <summary>
        ''' okIN and InCardNotProcessed both equal Card_In_Only, so a test against either one also
        ''' matches 6.
        ''' </summary>
        okIN = Card_In_Only
        InCardNotProcessed = Card_In_Only
        StillPresent = 8
        Moved_Machines = 9
        Path1 = 10
        Fresh_OffLine_Mvmt = 11
        Other = 12
    End Enum

    Public Enum ScheduledEventType
        ''' <summary>
        ''' Standard is 0, so an unset ScheduledEventType reads as Standard, which is also named
        ''' Notify.
        ''' </summary>
        Standard = 0
        NFC_Muti_Tag = 1
        Notify = Standard
        Scan = NFC_Muti_Tag
    End Enum

    ''' <summary>
    ''' ZoneType has no 0 member, so a default value matches no name.
    ''' </summary>
    Public Enum ZoneType
        Standard = 1
        Sensor = 2
    End Enum

    ''' <summary>
    ''' Unknown is 0, the value when no source is assigned.
    ''' </summary>
    Public Enum CancelSources
        Unknown = 0
        SelbeNorClient = 1
        Mobileapp = 2
        ReversingMessage = 3
        TagConnection = 4
        Escalation = 5
        ''' <summary>
        ''' None, None_ and NA all equal Unknown (0). Each later alias equals one of values 1 to 5,
        ''' and the new values run on from ConFirmation 6 to UserMobileBump 15.
        ''' </summary>
        None = Unknown
        None_ = Unknown
        NA = Unknown
        Client = SelbeNorClient
        User = SelbeNorClient
        From_Cancel_Point = SelbeNorClient
        UserMobile = Mobileapp
        Reversed = ReversingMessage
        NERemove = ReversingMessage
        Link = TagConnection
        SourceEscalation = Escalation
        CancelledByEscalation = Escalation
        ConFirmation = 6
        deleteall = 7
        ManualFalseAlarm = 8
        NmLogic = 9
        Ok = 10
        OnRestart = 11
        Pressure = 12
        Stream = 13
        RobotCloseAbandoned = 14
        UserMobileBump = 15
    End Enum
End Namespace
