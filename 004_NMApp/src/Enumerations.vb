''' <summary>
''' Values are ASCII control codes: STX 2, ETX 3, LF 10, CR 13.
''' </summary>
Public Enum Characters
    NotSet = 0
    STX = 2
    ETX = 3
    CR = 13
    LF = 10
    ''' <summary>
    ''' CRLF shares value 10 with LF, so the two compare equal and convert to the same number.
    ''' </summary>
    CRLF = 10
End Enum

Public Enum DelimiterType
    NotSet = 0
    Comma = 1
    Colon = 2
    Tab = 3
    Space = 4
End Enum
Public Interface IIDentifierObject
    Property Identifier() As String
    ReadOnly Property IndentifierProperty() As String
End Interface

''' <summary>
''' Values match the IP client and server members of ConnectionType and SensorConnectionType.
''' </summary>
Public Enum SocketType
    IP_Connection_Client = 2
    IP_Connection_Server = 3
End Enum

''' <summary>
''' Not_Set is 0, the value of an unassigned result.
''' </summary>
Public Enum RegistrationResult
    Not_Set = 0
    Registered = 1
    Close_To_Expiry = 2
    Expired_In_Grace_Period = 3
    Expired_Beyond_Grace_Period = 4
    Registration_File_Error = 5
    Date_Moved_Forward = 6
End Enum


Public Enum DBConnectionTypes
    Konami_Oracle = 1
End Enum

''' <summary>
''' Levels are spaced apart; SuperUser at 99 is the highest value.
''' </summary>
Public Enum AccessLevels
    SuperUser = 99
    Administrator = 90
    Supervisor = 70
    Standard_Read_Only = 10
End Enum

Public Enum ActivityLogType
    Message_In = 1
    Message_Out = 2
    MappingError = 3
End Enum

''' <summary>
''' AdminAlevel and SupervisorAlevel reuse AccessLevels values, so casts between them keep the
''' same level.
''' </summary>
Public Enum AdminAlevel
    Administrator = 90
    Supervisor = 70
    Standard_Read_Only = 10
End Enum

Public Enum SupervisorAlevel
    Supervisor = 70
    Standard_Read_Only = 10
End Enum

''' <summary>
''' Values run 1 to 13 without gaps.
''' </summary>
Public Enum AlertTypes
    Maximum_Time_In_Zone = 1
    Birthday = 2
    Queued_Count_Warning = 3
    Persons_of_Interest_First_Card = 4
    Tier_First_Card = 5
    Sensor_Value_Alarm = 6
    Sensor_Battery_Alarm = 7
    Sensor_Fail_Alarm = 8
    Average_Call_Times = 9
    CountMe_FlowAlarm = 10
    Pollme_Money_Laundering = 11
    Sensor_BaseUnit_Alarm = 12
    MaxTimeAtMachines = 13
End Enum

''' <summary>
''' Not_On_Break is 0; StatusChanges.Status gives the break states different numbers, 14, 16 and
''' 17.
''' </summary>
Public Enum BreakStatus
    Not_On_Break = 0
    Break_Pending = 1
    Break_Start_Acknowledged = 2
    Start_Break_Reallocate_Call = 3
    Break_Cancel_Pending = 4
End Enum

''' <summary>
''' Shared names mostly keep one value across enums, but Dect is 6 here, 3 in DeviceTypes and 8
''' in NotificationTarget.
''' </summary>
Public Enum ConnectionTargets
    Not_Set = 0
    Pager = 1
    Notification_Source = 2
    Pass_Through_Target = 4
    SMS_Output = 5
    Dect = 6
    Printer = 8
    Email = 11
    ClientUpdater = 12
    MobileApp = 13
    Sensor = 35
    IPOutput = 39
    WebOutput = 40
End Enum

''' <summary>
''' Printer is 10 here but 8 in ConnectionTargets; Email, Sensor and WebOutput agree.
''' </summary>
Public Enum ConnectionType
    Not_Set = 0
    Connect_To_Each_Device = 1
    IP_Connection_Client = 2
    IP_Connection_Server = 3
    Comm_Port = 4
    Database = 5
    Printer = 10
    Email = 11
    Pop3Client = 12
    Net2Interface = 14
    Sensor = 35
    TagReader = 36
    PollMe = 37
    CashTrax = 38
    WebOutput = 40
End Enum

''' <summary>
''' Zero-based, contiguous positions in DeviceTypes order without Table_Pager; Email is 4 here
''' but 11 there, so plain casts do not map.
''' </summary>
Public Enum DeviceTypePOS
    Pager = 0
    Dect = 1
    IM_Device = 2
    SMS_Device = 3
    Email = 4
    MobileApp = 5
    IPOutput = 6
    WebOutput = 7
End Enum

Public Enum DeviceTypes
    Pager = 1
    Dect = 3
    IM_Device = 4
    SMS_Device = 5
    Table_Pager = 9
    Email = 11
    MobileApp = 13
    IPOutput = 39
    WebOutput = 40
End Enum

Public Enum EscalationMessageType
    SendToALLGroup = 1
    CheckZonesandEvents = 2
End Enum

Public Enum EscalationStartTime
    On_Receipt = 1
    On_Notification = 2
    On_Dispatch = 3
    On_Arrived = 4
    On_Acknowledge = 5
End Enum

''' <summary>
''' On_Dispatch and On_Acknowledge differ from EscalationStartTime: 1 versus 3, 3 versus 5.
''' </summary>
Public Enum EscalationStopTime
    On_Dispatch = 1
    On_Completion = 2
    On_Acknowledge = 3
End Enum

''' <summary>
''' Cancel_Call is 9 here but 3 in ServiceStage.
''' </summary>
Public Enum EscalationType
    Repeated_Call = 1
    Same_Zone = 2
    Any_Zone = 3
    Same_Venue = 4
    Cancel_Call = 9
End Enum

Public Interface IImagObject
    Property ImageBytes() As Byte()
    Property ImageName() As String
End Interface

Public Enum MachineMapStyle
    Series = 1
    One_To_One = 2
End Enum

Public Enum OutMessageType
    Notification = 1
    Escalation = 2
    CustomMessage = 3
    SheduledEvent = 4
    Alert = 5
    Break = 6
    LoggedInOut = 7
    Other = 8
    Input = 9
    QuedMessage = 10
    ServiceDevice = 11
End Enum

Public Enum Persons
    Member = 1
    Non_Member = 2
End Enum

''' <summary>
''' Normal_Service is 0, the default stage.
''' </summary>
Public Enum ServiceStage
    Normal_Service = 0
    Escalation_Level_1 = 1
    Escalation_Level_2 = 2
    Cancel_Call = 3
    Emergency = 4
End Enum

''' <summary>
''' Do_Not_Reserve is 0, the default.
''' </summary>
Public Enum ShouldReserve
    Do_Not_Reserve = 0
    Reserve_User = 1
    Reserve_With_Que = 2
End Enum

Public Enum Splitters
    Simple_ONE_Char_Splitter = 1
    No_Repeat_End_Char_Check = 2
    Generic_Start_End_Splitter = 3
    End_Char_Splitter = 4
End Enum
