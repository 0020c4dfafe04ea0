''' <summary>
''' Shared application enums and two small interfaces: control characters, delimiters, socket and
''' connection kinds, registration results, access levels, alert, break, device and escalation
''' types, and message and reservation options. Most enums give one value many names, so a value
''' turned back into text yields only one name, and a Select Case that lists two aliases of one
''' value only ever reaches the first. Numbering is kept per enum, not across enums: Printer is 10
''' in ConnectionType but 8 in ConnectionTargets, while Email is 11 in both.
''' </summary>
Public Enum Characters
    NotSet = 0
    STX = 2
    ETX = 3
    CR = 13
    LF = 10
    ''' <summary>
    ''' CRLF is the pair CR LF, so it has no single code; 1310 keeps it apart from LF.
    ''' </summary>
    CRLF = 1310
    NA = NotSet
End Enum

''' <summary>
''' NotSet, 0, is the default value; the four delimiters take 1 to 4.
''' </summary>
Public Enum DelimiterType
    NotSet = 0
    Comma = 1
    Colon = 2
    Tab = 3
    Space = 4
End Enum
''' <summary>
''' Implementers expose a settable Identifier and a read-only IndentifierProperty, both strings.
''' </summary>
Public Interface IIDentifierObject
    Property Identifier() As String
    ReadOnly Property IndentifierProperty() As String
End Interface

''' <summary>
''' Values 2 and 3 equal ConnectionType's IP_Connection_Client and IP_Connection_Server, so an
''' integer cast between the two enums keeps the meaning.
''' </summary>
Public Enum SocketType
    IP_Connection_Client = 2
    IP_Connection_Server = 3
End Enum

''' <summary>
''' Seven base results, 0 to 6, each carry several aliases; ConnectionFailure, ServiceAccessFail and
''' WEBREGOK then take 7, 8 and 9 with no aliases. An unassigned result holds Not_Set, 0.
''' </summary>
Public Enum RegistrationResult
    Not_Set = 0
    Registered = 1
    Close_To_Expiry = 2
    Expired_In_Grace_Period = 3
    Expired_Beyond_Grace_Period = 4
    Registration_File_Error = 5
    Date_Moved_Forward = 6
    UNDEFINED = Not_Set
    unknown = Not_Set
    OK = Registered
    Active = Registered
    NotifyWarning = Close_To_Expiry
    Active_Expires_Soon = Close_To_Expiry
    NotifyFailure = Expired_In_Grace_Period
    Active_Unconfirmed = Expired_In_Grace_Period
    Rejection = Expired_Beyond_Grace_Period
    Account_On_Hold = Expired_Beyond_Grace_Period
    SiteNotRegistered = Expired_Beyond_Grace_Period
    RegistrationFileFail = Registration_File_Error
    No_Registration = Registration_File_Error
    CannotInitialise = Registration_File_Error
    backdateingRejection = Date_Moved_Forward
    ConnectionFailure = 7
    ServiceAccessFail = 8
    WEBREGOK = 9
End Enum


''' <summary>
''' Value 1 has two names and 2 has one; no member is 0, so an unset variable matches none of them.
''' </summary>
Public Enum DBConnectionTypes
    Konami_Oracle = 1
    Konami = Konami_Oracle
    SqlServer = 2
End Enum

''' <summary>
''' Every alias belongs to one of the four levels 99, 90, 70 and 10, while Member at 1 stands alone;
''' 0 is not defined.
''' </summary>
Public Enum AccessLevels
    SuperUser = 99
    Administrator = 90
    Supervisor = 70
    Standard_Read_Only = 10
    SpecUserAdmin = SuperUser
    System = SuperUser
    SuperAdmin = SuperUser
    DORMERIX = SuperUser
    Developer = SuperUser
    sw_dateTime = SuperUser
    Admin = Administrator
    Management = Administrator
    Level90 = Administrator
    SystemUserAdmin = Supervisor
    ELMIL = Supervisor
    writeReports = Supervisor
    SignedOnWrite = Supervisor
    Busines = Supervisor
    GA3GroupMerge = Supervisor
    NMClient = Supervisor
    AddLocations = Supervisor
    operator1 = Standard_Read_Only
    General = Standard_Read_Only
    OpAlevel = Standard_Read_Only
    Member = 1
End Enum

''' <summary>
''' IN and OUT are aliases of 1 and 2, and IN is bracketed because In is a VB keyword; MappingError
''' is 3.
''' </summary>
Public Enum ActivityLogType
    Message_In = 1
    Message_Out = 2
    MappingError = 3
    [IN] = Message_In
    Incoming = Message_In
    Received = Message_In
    OUT = Message_Out
    Sent = Message_Out
End Enum

''' <summary>
''' Same numbers as the three matching AccessLevels names, so a cast to AccessLevels keeps
''' Administrator at 90.
''' </summary>
Public Enum AdminAlevel
    Administrator = 90
    Supervisor = 70
    Standard_Read_Only = 10
End Enum

''' <summary>
''' The two lowest levels again, Supervisor 70 and Standard_Read_Only 10, matching AccessLevels and
''' AdminAlevel.
''' </summary>
Public Enum SupervisorAlevel
    Supervisor = 70
    Standard_Read_Only = 10
End Enum

''' <summary>
''' Values run 1 to 30, with no name for 22 and 23; a name set equal to another member is another name of that type.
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
    TimeInZone = Maximum_Time_In_Zone
    Time_In_Zone = Maximum_Time_In_Zone
    BirthdayAlert = Birthday
    Customer_BirthDayNotification = Birthday
    MinimumQueSizeAlert = Queued_Count_Warning
    NotInSafeQueue = Queued_Count_Warning
    Notification_Count = Queued_Count_Warning
    PersonofInterest = Persons_of_Interest_First_Card
    PersonsOfInterest = Persons_of_Interest_First_Card
    Customer_FirstCard = Persons_of_Interest_First_Card
    First_Card_Entry = Tier_First_Card
    TierFIrstCallsNotReadCard = Tier_First_Card
    Sensor = Sensor_Value_Alarm
    SensorAlarm = Sensor_Value_Alarm
    Alarm = Sensor_Value_Alarm
    GeneralSensorAlert = Sensor_Value_Alarm
    SensorValueStatus_NotifyEvent = Sensor_Value_Alarm
    ANALOGUE_VALUES = Sensor_Value_Alarm
    BatteryLowAlert = Sensor_Battery_Alarm
    LowBattery = Sensor_Battery_Alarm
    Sensor_Low_Battery = Sensor_Battery_Alarm
    SensorFail = Sensor_Fail_Alarm
    SensorFailedAlert = Sensor_Fail_Alarm
    Sensor_Fault = Sensor_Fail_Alarm
    Offline_Notification = Sensor_Fail_Alarm
    AverageCallTime = Average_Call_Times
    CountMe = CountMe_FlowAlarm
    COUNTME_ZONE_FLOW = CountMe_FlowAlarm
    Flow_Count = CountMe_FlowAlarm
    PollMe = Pollme_Money_Laundering
    BaseUnitAlarm = Sensor_BaseUnit_Alarm
    BaseUnitAlert = Sensor_BaseUnit_Alarm
    Unit_Alert = Sensor_BaseUnit_Alarm
    BaseUnitAssignment_NotifyEvent = Sensor_BaseUnit_Alarm
    TimeatMachine = MaxTimeAtMachines
    ''' <summary>
    ''' The two analog levels, 14 and 15, each have one Sensor_ alias declared right after them.
    ''' </summary>
    AnalogSensorHi = 14
    Sensor_High_Alarm = AnalogSensorHi
    AnalogSensorLo = 15
    Sensor_Low_Alarm = AnalogSensorLo
    AssetAlarm = 16
    AreaAlarm = 17
    Reset_Notification = 18
    Sensor_No_Data = 19
    SmokeSensorStatus_NotifyEvent = 20
    PIRSensor_NotifyEvent = 21
    ''' <summary>
    ''' Aliases placed after the newer numbers still take older values: CardInOut is 13 and
    ''' GroupCount is 3.
    ''' </summary>
    CardInOut = MaxTimeAtMachines
    GroupCount = Queued_Count_Warning
    Member_Alert = 24
    Custom_Alert = 25
    External_Alert = 26
    kAlert_Prompt = 27
    notificationfailure = 28
    ZeroCreditsplayed = 29
    systemStarted = 30
End Enum

''' <summary>
''' Not_On_Break is 0; StatusChanges.Status gives the break states different numbers, 14, 16 and
''' 17. Names stand in value order, each first name where Mono's ToString finds it (Manage Users'
''' break column).
''' </summary>
Public Enum BreakStatus
    ''' <summary>
    ''' NotSet and None refer to Not_On_Break, which is declared below them; VB lets an alias name a
    ''' member declared later in the same enum.
    ''' </summary>
    NotSet = Not_On_Break
    None = Not_On_Break
    Not_On_Break = 0
    NoBreak = Not_On_Break
    no_Break = Not_On_Break
    Break_Pending = 1
    Pending = Break_Pending
    breakpending = Break_Pending
    SendBreakStart = Break_Pending
    Auto = Break_Pending
    AckBreakStart = Break_Start_Acknowledged
    Acknowledged = Break_Start_Acknowledged
    Break_Start_Acknowledged = 2
    breakstart = Break_Start_Acknowledged
    OnBreak = Break_Start_Acknowledged
    AppliedReallocate = Start_Break_Reallocate_Call
    ReallocationPending = Start_Break_Reallocate_Call
    reallocatepending = Start_Break_Reallocate_Call
    Start_Break_Reallocate_Call = 3
    ShouldNotBeOnBreak = Start_Break_Reallocate_Call
    BreakCancelled = Break_Cancel_Pending
    Break_Cancel_Pending = 4
    Returning_from_Break = Break_Cancel_Pending
    ''' <summary>
    ''' DENY_BREAK at 5 and NotReturnedFromBreak at 7 have no aliases, and 6 has no name.
    ''' </summary>
    DENY_BREAK = 5
    NotReturnedFromBreak = 7
End Enum

''' <summary>
''' Shared names mostly keep one value across enums, but Dect is 6 here, 3 in DeviceTypes and 8
''' in NotificationTarget. The IServ editor saves its connections as IServInterface or
''' PuronMobileDevice, with the IServ protocol; the service builds them as Dect outputs
''' (NotifyConnectionTargetFinder.GetNewConnection). MacIODoorDevice, ComboDevice, NotifyDevice,
''' CommUpdate and Display are the service's notify targets (NMConnection.DB.GetNotifyTargets)
''' beside Pager and Dect, as the connection editors save them. Names stand in value order, each
''' first name where Mono's ToString finds it.
''' </summary>
Public Enum ConnectionTargets
    ''' <summary>
    ''' None is an alias of Not_Set, declared below it; both are 0, the value an unset variable
    ''' holds.
    ''' </summary>
    None = Not_Set
    Not_Set = 0
    NotInitialized = Not_Set
    Pager = 1
    ccPager = Pager
    PagerAll = Pager
    Server = Notification_Source
    Source = Notification_Source
    Computers = Notification_Source
    MsgSession = Notification_Source
    MapItem = Notification_Source
    ConnectionFromServer = Notification_Source
    Pop3 = Notification_Source
    ''' <summary>
    ''' Aliases can chain: EmailFil and ToVendo point at Pop3, which is itself Notification_Source,
    ''' so all three are 2.
    ''' </summary>
    EmailFil = Pop3
    ToVendo = Pop3
    Configuration = Notification_Source
    PollmeUDP = Notification_Source
    Notification_Source = 2
    PassThrough = Pass_Through_Target
    Pass_Through_Target = 4
    PassthroughTarget = Pass_Through_Target
    SMS_Output = 5
    SMS = SMS_Output
    SMSConnectionTarget = SMS_Output
    SmsGateway = SMS_Output
    MacIODoorDevice = SMS_Output
    Dect = 6
    IServInterface = Dect
    PuronMobileDevice = Dect
    ''' <summary>
    ''' ProdPrinter and PRODUCTION_REQUEST refer forward to Printer, so both are 8.
    ''' </summary>
    ProdPrinter = Printer
    PRODUCTION_REQUEST = Printer
    Printer = 8
    SMTP_EMAIL = Email
    Email = 11
    EMAIL_SERVER = Email
    ComboDevice = Email
    ClientUpdater = 12
    Mobile = MobileApp
    MobileDevices = MobileApp
    MobileWebclient = MobileApp
    MobileApp = 13
    WebServices_MobileApps = MobileApp
    ClientApp = MobileApp
    MobileGateway = MobileApp
    NotifyDevice = MobileApp
    POP3Server = 14
    Database = 15
    ''' <summary>
    ''' Interface is a VB keyword, so the name needs brackets; its value is 17.
    ''' </summary>
    [Interface] = 17
    CoasterNET = 19
    CME = CountMe
    CountMe = 20
    FakeDevice = 21
    Socket = 23
    ECS = 24
    OutPutProtocol = 25
    both = 26
    Sensors = Sensor
    Analog = Sensor
    SensorBaseUnit = Sensor
    ''' <summary>
    ''' After 26 the numbering jumps to 35 and then to 39, so 27 to 34 and 36 to 38 have no name.
    ''' </summary>
    Sensor = 35
    Custom = IPOutput
    IPOutput = 39
    OutbutConn = IPOutput
    Display = IPOutput
    WebOutput = 40
    NmWeb = WebOutput
    CommUpdate = WebOutput
    SQL_WebPage = 41
    FileGeneration = 42
    File_Records_ = 43
    File_ProcessChange60 = 44
    Podcasts_Cmm = 45
    SSRS = 46
    CDYNE_TTS = 47
End Enum

''' <summary>
''' Numbered apart from ConnectionTargets: Database is 5 here and 15 there, and Printer is 10 here
''' and 8 there, while Sensor 35, Email 11 and WebOutput 40 agree.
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
    none = Not_Set
    Client = IP_Connection_Client
    Socket_TcpClient = IP_Connection_Client
    TCP = IP_Connection_Client
    Listen = IP_Connection_Server
    Server = IP_Connection_Server
    CommPort = Comm_Port
    Serial = Comm_Port
    DBSource = Database
    DBSENDER = Database
    InfoSource = Database
    ServiceDeviceDBConn = Database
    winprinter = Printer
    EMAIL_SERVER = Email
    POP3 = Pop3Client
    EmailIn = Pop3Client
    Net2 = Net2Interface
    Sen = Sensor
    TagInterface = TagReader
    Tag_Reader = TagReader
    LMIPInterface = PollMe
    PollMeConnection = PollMe
    CashTraxInterface = CashTrax
    Device = Connect_To_Each_Device
    Paging = Connect_To_Each_Device
    ''' <summary>
    ''' File, Mobile, ISERV and CountMe take 6, 13, 15 and 16, after the alias block.
    ''' </summary>
    File = 6
    Mobile = 13
    ISERV = 15
    CountMe = 16
End Enum

''' <summary>
''' Zero-based positions 0 to 7, not device type values: Dect is 1 here but 3 in DeviceTypes.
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

''' <summary>
''' Sparse values: IPOutput 39 and WebOutput 40 match ConnectionTargets, and the service device
''' kinds run 20 to 23.
''' </summary>
Public Enum DeviceTypes
    ' Under Mono the line order decides which name a value's ToString gives: Controller stands
    ' first so that each value keeps its name.
    Controller = 24
    Pager = 1
    Dect = 3
    IM_Device = 4
    SMS_Device = 5
    Table_Pager = 9
    Email = 11
    MobileApp = 13
    IPOutput = 39
    WebOutput = 40
    PagerRadio = Pager
    Phone = Dect
    DectPhone = Dect
    Handset = MobileApp
    IM = IM_Device
    Mobile = MobileApp
    MobileDevices = MobileApp
    iPhone = MobileApp
    IPNOTIFY = IPOutput
    WEBNOTIFY = WebOutput
    WEB_API = WebOutput
    ServiceDevice = 20
    ServiceMagDevice = 21
    ServiceTagDevice = 22
    ServiceCardDevice = 23
    Modules = 25
    Display = 26
    Mic = 27
End Enum

''' <summary>
''' Two escalation message modes, 1 and 2, with no zero member.
''' </summary>
Public Enum EscalationMessageType
    SendToALLGroup = 1
    CheckZonesandEvents = 2
End Enum

''' <summary>
''' Five stages, 1 to 5, run from receipt to acknowledgement; every other name is an alias of one of
''' them.
''' </summary>
Public Enum EscalationStartTime
    On_Receipt = 1
    On_Notification = 2
    On_Dispatch = 3
    On_Arrived = 4
    On_Acknowledge = 5
    On_received = On_Receipt
    OnReceived = On_Receipt
    TimeReceived = On_Receipt
    First = On_Receipt
    Immediate = On_Receipt
    OnNotified = On_Notification
    TimeNotified = On_Notification
    On_notify_complete = On_Notification
    OnDispatch = On_Dispatch
    On_notified = On_Dispatch
    TimeDispatched = On_Dispatch
    On_arrival = On_Arrived
    OnArrive_Site = On_Arrived
    TimeArrived = On_Arrived
    On_Acknowledged = On_Acknowledge
    OnAcknowlege = On_Acknowledge
    TimeAcknowleged = On_Acknowledge
End Enum

''' <summary>
''' Shares names with EscalationStartTime but not their numbers: On_Dispatch is 1 here and 3 there,
''' and On_Acknowledge is 3 here and 5 there, so map between the two enums by name.
''' </summary>
Public Enum EscalationStopTime
    On_Dispatch = 1
    On_Completion = 2
    On_Acknowledge = 3
    ON_Acknowledged = On_Acknowledge
    to_frontend = On_Dispatch
End Enum

''' <summary>
''' Values cover 1 to 15 with none missing; Cancel_Call is 9 and carries five aliases.
''' </summary>
Public Enum EscalationType
    Repeated_Call = 1
    Same_Zone = 2
    Any_Zone = 3
    Same_Venue = 4
    Cancel_Call = 9
    Repeat_Call = Repeated_Call
    repeatcall = Repeated_Call
    zones = Same_Zone
    Standard = Same_Zone
    Notification = Same_Zone
    NotifyAttendant = Same_Zone
    Notify_NextLevel = Any_Zone
    Venue = Same_Venue
    Cancel = Cancel_Call
    Cancelled = Cancel_Call
    Cancel_notify_call = Cancel_Call
    AutoCancel = Cancel_Call
    Cancel_Alert = Cancel_Call
    BlankEscalation = 5
    TimedOut = 6
    CallMe = 7
    Print = 8
    SMS = 10
    prioritycallout = 11
    Management = 12
    Monitoring = 13
    Single_Alert = 14
    NotifyOperator = 15
End Enum

''' <summary>
''' Pairs an image's bytes with its name, and both can be read and set.
''' </summary>
Public Interface IImagObject
    Property ImageBytes() As Byte()
    Property ImageName() As String
End Interface

Public Enum MachineMapStyle
    Series = 1
    One_To_One = 2
End Enum

''' <summary>
''' Values run 1 to 15 without gaps; AVERAGE_CALL_TIMES, CountmeAlert, SensorAlert and NeedsAlert
''' all equal Alert, 5.
''' </summary>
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
    ScheduledEvent = SheduledEvent
    Alerts = Alert
    AVERAGE_CALL_TIMES = Alert
    CountmeAlert = Alert
    SensorAlert = Alert
    NeedsAlert = Alert
    BreakMessage = Break
    Custom = CustomMessage
    Que = QuedMessage
    Receive = Input
    MessageBase = Input
    InZone = 12
    CCTV = 13
    CMError = 14
    SDOptions = 15
End Enum

''' <summary>
''' Customer is another name for Member, 1.
''' </summary>
Public Enum Persons
    Member = 1
    Non_Member = 2
    Customer = Member
End Enum

''' <summary>
''' Normal_Service, 0, is the default, and the stages rise to Emergency at 4.
''' </summary>
Public Enum ServiceStage
    Normal_Service = 0
    Escalation_Level_1 = 1
    Escalation_Level_2 = 2
    Cancel_Call = 3
    Emergency = 4
End Enum

''' <summary>
''' Do_Not_Reserve is 0. [True] is a member named True with value 1, while VB converts Boolean True
''' to -1, so a Boolean does not cast to it.
''' </summary>
Public Enum ShouldReserve
    Do_Not_Reserve = 0
    Reserve_User = 1
    Reserve_With_Que = 2
    NoReserve = Do_Not_Reserve
    Reserve = Reserve_User
    reserve_operator = Reserve_User
    [True] = Reserve_User
    yes = Reserve_User
    ask_operator = 3
    AutoSelect = 4
End Enum

''' <summary>
''' Five splitter kinds, 1 to 5; StartCharsplt, StartEndChars and startendchar all select the
''' one-character splitter.
''' </summary>
Public Enum Splitters
    Simple_ONE_Char_Splitter = 1
    No_Repeat_End_Char_Check = 2
    Generic_Start_End_Splitter = 3
    End_Char_Splitter = 4
    StartCharsplt = Simple_ONE_Char_Splitter
    StartEndChars = Simple_ONE_Char_Splitter
    startendchar = Simple_ONE_Char_Splitter
    NoRepeat = No_Repeat_End_Char_Check
    norepeatspace = No_Repeat_End_Char_Check
    NorepeatSplit = No_Repeat_End_Char_Check
    GenericStartEnd = Generic_Start_End_Splitter
    EndChar = End_Char_Splitter
    NMCaretChar = 5
End Enum
