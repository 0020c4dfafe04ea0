-- Schema of the main database (SelbeNor): one table per DAL.OBJ class (026_DAL/src/_OBJ), the CompAPI
-- tables (001_CompAPI) and the API's EF model (031_PrirobexData/src/Models), then the stored procedures
-- that the push API calls. Column types follow the DAL.OBJ property types and the EF model; keys the
-- code inserts without are IDENTITY columns (read back with SCOPE_IDENTITY).
-- Run it on an empty database (sqlcmd -d SelbeNor -i SelbeNor.sql); the SQL Server stand-in
-- (stubs/SqlServer) runs it itself when it creates a database.

CREATE TABLE [dbo].[ActivityLogs] (
    [ActiviityLog_ID] bigint IDENTITY(1,1) NOT NULL,
    [Message] varchar(500) NULL,
    [NMConnection_ID] int NULL,
    [MessageType] smallint NULL,
    [Date_Time] datetime NULL,
    [OutputTarget] varchar(100) NULL,
    [omType] smallint NULL,
    CONSTRAINT [PK_ActivityLogs] PRIMARY KEY CLUSTERED ([ActiviityLog_ID] ASC)
)
GO

CREATE TABLE [dbo].[Alerts] (
    [Alert_ID] int IDENTITY(1,1) NOT NULL,
    [AlertType] smallint NULL,
    [MaxValue] int NULL,
    [ZonePKs] varchar(200) NULL,
    [NotifyPKs] varchar(200) NULL,
    [UserGroupPKs] varchar(200) NULL,
    [NotifyEvent_ID] int NULL,
    [PromptCount] smallint NULL,
    [PromptDelaySeconds] int NULL,
    [MemberGroupPKs] varchar(200) NULL,
    [DaysBefore] smallint NULL,
    [DaysAfter] smallint NULL,
    [MaxFloat] float NULL,
    [ReservedInt1] int NULL,
    [Reservedint2] int NULL,
    [ReservedFloat1] float NULL,
    [CustomNo] int NULL,
    [SMachineID] nvarchar(255) NULL,
    CONSTRAINT [PK_Alerts] PRIMARY KEY CLUSTERED ([Alert_ID] ASC)
)
GO

CREATE TABLE [dbo].[AnaSensors] (
    [AnaSensor_ID] int IDENTITY(1,1) NOT NULL,
    [LowAlarm] real NULL,
    [HighAlarm] real NULL,
    [CurrentLevel] real NULL,
    [SensorName] varchar(100) NULL,
    [SensorState] smallint NULL,
    [SError] varchar(100) NULL,
    [MaxValue] real NULL,
    [MinValue] real NULL,
    [SIndex] smallint NULL,
    [SensorCategory_ID] int NULL,
    [ConIndex] int NULL,
    [DeadZone] real NULL,
    [BatteryLevel] real NULL,
    [BatteryLowAlarm] real NULL,
    [SensorBaseUnit_ID] int NULL,
    [ErrorShort] smallint NULL,
    [ReAlarmMinutes] int NULL,
    [AcknowledgedState] smallint NULL,
    [BatteryAckState] smallint NULL,
    [AlarmState] smallint NULL,
    [AlertDelaySecs] int NULL,
    [SensorPrefix] varchar(2) NULL,
    [NMConnection_ID] int NULL,
    CONSTRAINT [PK_AnaSensors] PRIMARY KEY CLUSTERED ([AnaSensor_ID] ASC)
)
GO

CREATE TABLE [dbo].[ApplicationEvents] (
    [ApplicationEvent_ID] int IDENTITY(1,1) NOT NULL,
    [EventType] smallint NULL,
    [NMUser_ID] int NULL,
    [EventInfo] varchar(400) NULL,
    [Date_Time] datetime NULL,
    [Zonespks] varchar(200) NULL,
    [NotifyPks] varchar(200) NULL,
    [UserGroupPks] varchar(200) NULL,
    [ServiceDevicePKS] varchar(100) NULL,
    [AuthNMUser_ID] int NULL,
    CONSTRAINT [PK_ApplicationEvents] PRIMARY KEY CLUSTERED ([ApplicationEvent_ID] ASC)
)
GO

CREATE TABLE [dbo].[Breaks] (
    [Break_ID] int IDENTITY(1,1) NOT NULL,
    [BreakName] varchar(50) NULL,
    [BreakTimeSeconds] int NULL,
    [WarningTimeTotSec] int NULL,
    CONSTRAINT [PK_Breaks] PRIMARY KEY CLUSTERED ([Break_ID] ASC)
)
GO

CREATE TABLE [dbo].[CardMovements] (
    [CardMovement_ID] int IDENTITY(1,1) NOT NULL,
    [CardInTime] datetime NULL,
    [MemberId] nvarchar(255) NULL,
    [MemberName] nvarchar(255) NULL,
    [CardOutTime] datetime NULL,
    [MachineId_In] nvarchar(255) NULL,
    [MachineId_Out] nvarchar(255) NULL,
    [MovementStatus] int NULL,
    [Zone_ID_In] int NULL,
    [MemberGroup_ID] int NULL,
    CONSTRAINT [PK_CardMovements] PRIMARY KEY CLUSTERED ([CardMovement_ID] ASC)
)
GO

CREATE TABLE [dbo].[ClientImages] (
    [ClientImage_ID] int IDENTITY(1,1) NOT NULL,
    [ImageType] smallint NULL,
    [ImageName] nvarchar(255) NULL,
    [ImageBytes] varbinary(max) NULL,
    CONSTRAINT [PK_ClientImages] PRIMARY KEY CLUSTERED ([ClientImage_ID] ASC)
)
GO

CREATE TABLE [dbo].[ClientSettings] (
    [ClientSettings_ID] int IDENTITY(1,1) NOT NULL,
    [RequiresLoginGeneral] bit NULL,
    [LogOffPemissionLevel] int NULL,
    [RequireLogOffAuthorisation] bit NULL,
    [RequiresLoginUserAddEdit] bit NULL,
    [AutoClientScreen] bit NULL,
    [AllowTransfers] int NULL,
    CONSTRAINT [PK_ClientSettings] PRIMARY KEY CLUSTERED ([ClientSettings_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMCancelDatas] (
    [CMCancelData] int IDENTITY(1,1) NOT NULL,
    [CMCancel_ID] int NULL,
    [NotifyEvent_ID] int NULL,
    [CancelDate] datetime NULL,
    [NotifyMachineGroup_ID] int NULL,
    [NMUser_ID] int NULL,
    [MachineId] int NULL,
    [Definition_ID] int NULL,
    [DefinitionResult] nvarchar(255) NULL,
    [CancellingUser_ID] int NULL,
    [ContactTypeChoice] int NULL,
    [Escalation_ID] int NULL,
    [NFCMachineId] nvarchar(255) NULL,
    [MemberId] nvarchar(255) NULL,
    [MemberName] nvarchar(255) NULL,
    [CancelMessage] nvarchar(255) NULL,
    CONSTRAINT [PK_CMCancelDatas] PRIMARY KEY CLUSTERED ([CMCancelData] ASC)
)
GO

CREATE TABLE [dbo].[CMCancels] (
    [CMCancel_ID] int IDENTITY(1,1) NOT NULL,
    [NotifyMachineGroup_ID] int NULL,
    [CancelType] int NULL,
    [NotifyEventPKs] nvarchar(255) NULL,
    [SetAcknowlegedState] bit NULL,
    [CloseCallType] int NULL,
    [SName] nvarchar(255) NULL,
    CONSTRAINT [PK_CMCancels] PRIMARY KEY CLUSTERED ([CMCancel_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMCancelWaitings] (
    [CMCancelWaiting_Parent] int IDENTITY(1,1) NOT NULL,
    [Definition] nvarchar(255) NULL,
    [CurrentMessage_ID] int NULL,
    [CMCancel_ID] int NULL,
    [Definition_ID] int NULL,
    CONSTRAINT [PK_CMCancelWaitings] PRIMARY KEY CLUSTERED ([CMCancelWaiting_Parent] ASC)
)
GO

CREATE TABLE [dbo].[CMeCounts] (
    [CMeCount_ID] bigint IDENTITY(1,1) NOT NULL,
    [CMeFlowArea_ID] int NULL,
    [innum] int NULL,
    [outnum] int NULL,
    [curtime] datetime NULL,
    [EndTime] datetime NULL,
    CONSTRAINT [PK_CMeCounts] PRIMARY KEY CLUSTERED ([CMeCount_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeCurrentFLow] (
    [CMeCurrentFlow_ID] int IDENTITY(1,1) NOT NULL,
    [CMeFlowArea_ID] int NULL,
    [CurrentCount] int NULL,
    CONSTRAINT [PK_CMeCurrentFLow] PRIMARY KEY CLUSTERED ([CMeCurrentFlow_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeDayTimes] (
    [CMeDayTime_ID] int IDENTITY(1,1) NOT NULL,
    [Day] smallint NULL,
    [StartTime] datetime NULL,
    [EndTime] datetime NULL,
    [IsPublicHoliday] bit NULL,
    [ZoneCountReset] bit NULL,
    CONSTRAINT [PK_CMeDayTimes] PRIMARY KEY CLUSTERED ([CMeDayTime_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeDevices] (
    [CMeDevice_ID] int IDENTITY(1,1) NOT NULL,
    [DeviceName] varchar(50) NULL,
    [External_ID] varchar(30) NULL,
    [Zone_ID] int NULL,
    [IPAdress] varchar(30) NULL,
    CONSTRAINT [PK_CMeDevices] PRIMARY KEY CLUSTERED ([CMeDevice_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeFlowAreas] (
    [CMeFlowArea_ID] int IDENTITY(1,1) NOT NULL,
    [External_ID] varchar(50) NULL,
    [Name] varchar(50) NULL,
    [CMeDevice_ID] int NULL,
    [Zone_ID] int NULL,
    [LastDate] datetime NULL,
    [LastIndex] int NULL,
    CONSTRAINT [PK_CMeFlowAreas] PRIMARY KEY CLUSTERED ([CMeFlowArea_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeHolidays] (
    [CMeHoliday_ID] int IDENTITY(1,1) NOT NULL,
    [HDate] datetime NULL,
    CONSTRAINT [PK_CMeHolidays] PRIMARY KEY CLUSTERED ([CMeHoliday_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMENotifications] (
    [CMENotification_ID] int IDENTITY(1,1) NOT NULL,
    [FrequencyMinutes] int NULL,
    [StartTime] datetime NULL,
    [EndTime] datetime NULL,
    [UseCMShiftTimes] bit NULL,
    [NotifyEvent_ID] int NULL,
    [ZonePKs] varchar(50) NULL,
    [MsgScript] varchar(200) NULL,
    [MsgCritical] varchar(200) NULL,
    [Zone_ID] int NULL,
    CONSTRAINT [PK_CMENotifications] PRIMARY KEY CLUSTERED ([CMENotification_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeStayAreas] (
    [CMeStayArea_ID] int IDENTITY(1,1) NOT NULL,
    [External_ID] varchar(50) NULL,
    [Name] varchar(50) NULL,
    [CMeDevice_ID] int NULL,
    CONSTRAINT [PK_CMeStayAreas] PRIMARY KEY CLUSTERED ([CMeStayArea_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeStays] (
    [CMeStay_ID] bigint IDENTITY(1,1) NOT NULL,
    [CMeStayArea_ID] int NULL,
    [TotalSecondsOccupied] int NULL,
    [SecondsOccupied] int NULL,
    [NumberServed] int NULL,
    [curtime] datetime NULL,
    [EndTime] datetime NULL,
    CONSTRAINT [PK_CMeStays] PRIMARY KEY CLUSTERED ([CMeStay_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeZoneDatas] (
    [CMeZoneData_ID] bigint IDENTITY(1,1) NOT NULL,
    [Zone_ID] int NULL,
    [currentdate] datetime NULL,
    [CurrentCount] int NULL,
    [ChangeType] smallint NULL,
    [innum] int NULL,
    [outnum] int NULL,
    CONSTRAINT [PK_CMeZoneDatas] PRIMARY KEY CLUSTERED ([CMeZoneData_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMeZones] (
    [CMeZone_ID] int IDENTITY(1,1) NOT NULL,
    [Zone_ID] int NULL,
    [LowAlarm] int NULL,
    [HighHighAlarm] int NULL,
    [MaxValue] int NULL,
    [MinValue] int NULL,
    [DeadBand] int NULL,
    [AlarmState] smallint NULL,
    [CurrentCount] int NULL,
    [HighAlarm] int NULL,
    [LastCount] int NULL,
    [LastDeadbandState] smallint NULL,
    [AcknowledgedState] smallint NULL,
    CONSTRAINT [PK_CMeZones] PRIMARY KEY CLUSTERED ([CMeZone_ID] ASC)
)
GO

CREATE TABLE [dbo].[CMRemoves] (
    [CMRemove_ID] int IDENTITY(1,1) NOT NULL,
    [CurrentMessage_ID] int NULL,
    [CMCancel_ID] int NULL,
    [Definition_ID] int NULL,
    [DefinitionResult] nvarchar(255) NULL,
    [CancellingUser_ID] int NULL,
    [Source] int NULL,
    [Definition] varchar(100) NULL,
    CONSTRAINT [PK_CMRemoves] PRIMARY KEY CLUSTERED ([CMRemove_ID] ASC)
)
GO

CREATE TABLE [dbo].[CoasterPagers] (
    [CoasterPager_ID] int IDENTITY(1,1) NOT NULL,
    [PagerName] nvarchar(255) NULL,
    [PagerAddress] nvarchar(255) NULL,
    [Zone_ID] int NULL,
    [NMConnection_ID] int NULL,
    [Status] smallint NULL,
    CONSTRAINT [PK_CoasterPagers] PRIMARY KEY CLUSTERED ([CoasterPager_ID] ASC)
)
GO

CREATE TABLE [dbo].[CompAssesmentTypes] (
    [CompAssesmentType _ID] int IDENTITY(1,1) NOT NULL,
    [SName] nvarchar(255) NULL,
    CONSTRAINT [PK_CompAssesmentTypes] PRIMARY KEY CLUSTERED ([CompAssesmentType _ID] ASC)
)
GO

CREATE TABLE [dbo].[CompBehaviours] (
    [CompBehaviour_ID] int IDENTITY(1,1) NOT NULL,
    [SName] nvarchar(255) NULL,
    [CompBehaviourType_ID] int NULL,
    CONSTRAINT [PK_CompBehaviours] PRIMARY KEY CLUSTERED ([CompBehaviour_ID] ASC)
)
GO

CREATE TABLE [dbo].[CompBehaviourTypes] (
    [CompBehaviourType_ID] int IDENTITY(1,1) NOT NULL,
    [TypeName] nvarchar(255) NULL,
    CONSTRAINT [PK_CompBehaviourTypes] PRIMARY KEY CLUSTERED ([CompBehaviourType_ID] ASC)
)
GO

CREATE TABLE [dbo].[CompImages] (
    [CompIncindent_ID] bigint NOT NULL,
    [FileLocation] nvarchar(255) NULL,
    CONSTRAINT [PK_CompImages] PRIMARY KEY CLUSTERED ([CompIncindent_ID] ASC)
)
GO

CREATE TABLE [dbo].[CompIncidents] (
    [CompIncindent_ID] bigint IDENTITY(1,1) NOT NULL,
    [EventType] int NULL,
    [MemberId] nvarchar(255) NULL,
    [Machineid] nvarchar(255) NULL,
    [MemberName] nvarchar(255) NULL,
    [AssesmentType] int NULL,
    [Comment] nvarchar(255) NULL,
    [ActionType] int NULL,
    [IncidentTime] datetime NULL,
    [NonMemberPOI] bit NULL,
    [BehaviourPKS] nvarchar(255) NULL,
    [NMUser_ID] int NULL,
    [NotifyMachineGroup_ID] int NULL,
    [HasImage] bit NULL,
    CONSTRAINT [PK_CompIncidents] PRIMARY KEY CLUSTERED ([CompIncindent_ID] ASC)
)
GO

CREATE TABLE [dbo].[CompIncPersons] (
    [CompIncPerson_ID] bigint IDENTITY(1,1) NOT NULL,
    [PersonType] int NULL,
    [FirstName] nvarchar(255) NULL,
    [LastName] nvarchar(255) NULL,
    [Address1] nvarchar(255) NULL,
    [Address2] nvarchar(255) NULL,
    [PostCode] nvarchar(255) NULL,
    [State] nvarchar(255) NULL,
    [Country] nvarchar(255) NULL,
    [OtherInfo] nvarchar(255) NULL,
    [Unknown] bit NULL,
    [IncidentTime] datetime NULL,
    [CompIncindent_ID] bigint NULL,
    CONSTRAINT [PK_CompIncPersons] PRIMARY KEY CLUSTERED ([CompIncPerson_ID] ASC)
)
GO

CREATE TABLE [dbo].[CompIncRptSents] (
    [CompIncRptSent_ID] bigint IDENTITY(1,1) NOT NULL,
    [CompIncindent_ID] bigint NULL,
    CONSTRAINT [PK_CompIncRptSents] PRIMARY KEY CLUSTERED ([CompIncRptSent_ID] ASC)
)
GO

CREATE TABLE [dbo].[CPSettings] (
    [CPSettings_ID] int IDENTITY(1,1) NOT NULL,
    [CPName] varchar(10) NULL,
    [BaudRate] int NULL,
    [DataBits] int NULL,
    [Handshake] smallint NULL,
    [Parity] smallint NULL,
    [StopBits] smallint NULL,
    CONSTRAINT [PK_CPSettings] PRIMARY KEY CLUSTERED ([CPSettings_ID] ASC)
)
GO

CREATE TABLE [dbo].[CurMessageUpdates] (
    [CurMessageUpdate_ID] int IDENTITY(1,1) NOT NULL,
    [CurrentMessage_ID] bigint NULL,
    [CMUpdateType] smallint NULL,
    [NotifyEvent_ID] int NULL,
    [ZoneSequence_ID] int NULL,
    [NMMachine_ID] int NULL,
    [UserAvailable_ID] int NULL,
    [MemberGroup_ID] int NULL,
    [Machine_ID] int NULL,
    [MemberName] varchar(50) NULL,
    [Memberid] int NULL,
    [Zone_ID] int NULL,
    [Machine_IDString] varchar(50) NULL,
    [TimeDispatched] datetime NULL,
    CONSTRAINT [PK_CurMessageUpdates] PRIMARY KEY CLUSTERED ([CurMessageUpdate_ID] ASC)
)
GO

CREATE TABLE [dbo].[CurrentMessages] (
    [CurrentMessage_ID] bigint IDENTITY(1,1) NOT NULL,
    [TimeAcknowleged] datetime NULL,
    [Machine_ID] int NULL,
    [MemberGroup_ID] int NULL,
    [ProductName] varchar(100) NULL,
    [ServiceONOFF] smallint NULL,
    [NotifyEvent_ID] int NULL,
    [UserAvailable_ID] int NULL,
    [Time_Received] datetime NULL,
    [Time_Notified1] datetime NULL,
    [TimeEscalated1] datetime NULL,
    [TimeEscalated2] datetime NULL,
    [TimeFinalised] datetime NULL,
    [IsFinalised] bit NULL,
    [IsNotified] bit NULL,
    [CustomerFirstCard_ID] int NULL,
    [MemberName] varchar(100) NULL,
    [Memberid] varchar(100) NULL,
    [ZoneSequence_ID] int NULL,
    [Escalation_ID] int NULL,
    [NMMachine_ID] int NULL,
    [LastDefinition] varchar(100) NULL,
    [ScheduledEvent_ID] int NULL,
    [Machine_IDString] varchar(50) NULL,
    [CustomMapping_ID1] int NULL,
    [CustomMapping_ID2] int NULL,
    [CustomMapping_ID3] int NULL,
    [Zone_ID] int NULL,
    [UserTarget_ID] int NULL,
    [Alert_ID] int NULL,
    [Product_ID] int NULL,
    [DPR] varchar(100) NULL,
    [DirectTarget] varchar(100) NULL,
    [TimeDispatched] datetime NULL,
    [TimeArrived] datetime NULL,
    [TimeAccepted] datetime NULL,
    [TimeParked] datetime NULL,
    [ParkReason] nvarchar(255) NULL,
    [EscalationDelayed] int NULL,
    [NotifyMachineGroup_ID] bigint NULL,
    [CMCancel_ID] int NULL,
    [Custom1] nvarchar(255) NULL,
    [Custom2] nvarchar(255) NULL,
    [Custom3] nvarchar(255) NULL,
    [Camera_ID] int NULL,
    CONSTRAINT [PK_CurrentMessages] PRIMARY KEY CLUSTERED ([CurrentMessage_ID] ASC)
)
GO

CREATE TABLE [dbo].[CustomColNames] (
    [CustomColName_ID] int IDENTITY(1,1) NOT NULL,
    [DisplayValueDirect] bit NULL,
    [CustomNum] smallint NULL,
    [ColumnName] varchar(50) NULL,
    CONSTRAINT [PK_CustomColNames] PRIMARY KEY CLUSTERED ([CustomColName_ID] ASC)
)
GO

CREATE TABLE [dbo].[CustomerFirstCards] (
    [CustomerFirstCard_ID] int IDENTITY(1,1) NOT NULL,
    [CustomerName] varchar(100) NULL,
    [MemberId] varchar(50) NULL,
    [LastServInfo] varchar(50) NULL,
    [ServiceRequired] smallint NULL,
    [CustomerInfo] varchar(100) NULL,
    [PersonType] int NULL,
    [CustomerImage] varbinary(max) NULL,
    [CustomerIdentifier] bigint NULL,
    [CustBitMap] varbinary(max) NULL,
    [ImageName] nvarchar(255) NULL,
    CONSTRAINT [PK_CustomerFirstCards] PRIMARY KEY CLUSTERED ([CustomerFirstCard_ID] ASC)
)
GO

CREATE TABLE [dbo].[Customers] (
    [Customer_ID] int IDENTITY(1,1) NOT NULL,
    [MemberId] varchar(50) NULL,
    [FirstName] varchar(60) NULL,
    [LastName] varchar(60) NULL,
    [FullName] varchar(60) NULL,
    [DOB] varchar(60) NULL,
    [MemberGroup_ID] int NULL,
    [BirthDayNotified] bit NULL,
    [NotifyReverseDate] datetime NULL,
    CONSTRAINT [PK_Customers] PRIMARY KEY CLUSTERED ([Customer_ID] ASC)
)
GO

CREATE TABLE [dbo].[CustomMappings] (
    [CustomMapping_ID] int IDENTITY(1,1) NOT NULL,
    [CustomColName_ID] int NULL,
    [CustomIdentifier] varchar(100) NULL,
    [DisplayValue] varchar(100) NULL,
    CONSTRAINT [PK_CustomMappings] PRIMARY KEY CLUSTERED ([CustomMapping_ID] ASC)
)
GO

CREATE TABLE [dbo].[CustomMessages] (
    [CustomMessage_ID] int IDENTITY(1,1) NOT NULL,
    [MessageInfo] varchar(800) NULL,
    [NMUser_ID] int NULL,
    [MessageCompleted] bit NULL,
    [LocationName] varchar(200) NULL,
    [NMConnection_ID] int NULL,
    [DeviceAddress] varchar(50) NULL,
    [DeviceName] varchar(50) NULL,
    CONSTRAINT [PK_CustomMessages] PRIMARY KEY CLUSTERED ([CustomMessage_ID] ASC)
)
GO

CREATE TABLE [dbo].[DBSourceConnections] (
    [DBSourceConnection_ID] int IDENTITY(1,1) NOT NULL,
    [NMConnection_ID] int NULL,
    [Username] varchar(50) NULL,
    [Password] varchar(50) NULL,
    [DSN] varchar(300) NULL,
    [WindowsAuthentication] bit NULL,
    [ServerName] varchar(50) NULL,
    [DBName] varchar(50) NULL,
    [DBConnectionType] smallint NULL,
    [LastUploadId] bigint NULL,
    [ViewSPName] varchar(150) NULL,
    [IsFileDSN] bit NULL,
    CONSTRAINT [PK_DBSourceConnections] PRIMARY KEY CLUSTERED ([DBSourceConnection_ID] ASC)
)
GO

CREATE TABLE [dbo].[Definitions] (
    [Definition_ID] int IDENTITY(1,1) NOT NULL,
    [DefName] varchar(100) NULL,
    [SavetoMember] bit NULL,
    [CMCancel_ID] int NULL,
    [IsBlank] bit NULL,
    CONSTRAINT [PK_Definitions] PRIMARY KEY CLUSTERED ([Definition_ID] ASC)
)
GO

CREATE TABLE [dbo].[EmailSettings] (
    [EmailSetting_ID] int IDENTITY(1,1) NOT NULL,
    [SMTPServer] varchar(50) NULL,
    [SMTPUserName] varchar(50) NULL,
    [Password] varchar(50) NULL,
    [SMPTPort] int NULL,
    [SmptType] smallint NULL,
    [AddressFrom] varchar(200) NULL,
    [NMConnection_ID] int NULL,
    [SettingType] smallint NULL,
    CONSTRAINT [PK_EmailSettings] PRIMARY KEY CLUSTERED ([EmailSetting_ID] ASC)
)
GO

CREATE TABLE [dbo].[EscalationGroups] (
    [EscalationGroup_ID] int IDENTITY(1,1) NOT NULL,
    [GroupName] varchar(50) NULL,
    [StartTimeType] smallint NULL,
    [EndTimeType] smallint NULL,
    CONSTRAINT [PK_EscalationGroups] PRIMARY KEY CLUSTERED ([EscalationGroup_ID] ASC)
)
GO

CREATE TABLE [dbo].[Escalations] (
    [Escalation_ID] int IDENTITY(1,1) NOT NULL,
    [UserGroupPKs] nvarchar(255) NULL,
    [EscalationLevel] smallint NULL,
    [EscalationType] smallint NULL,
    [DurationSeconds] smallint NULL,
    [DurationMinutes] smallint NULL,
    [UserGroup_ID] int NULL,
    [EscalationGroup_ID] int NULL,
    [UserTargetType] smallint NULL,
    [StartTimeType] smallint NULL,
    [EndTimeType] smallint NULL,
    [ShouldReserve] smallint NULL,
    [DefaultEscalation] bit NULL,
    [ColourValue] int NULL,
    [NotifyTargetType] smallint NULL,
    [NoUserCallForward] bit NULL,
    [EscName] varchar(50) NULL,
    [NotifyEvent_ID] int NULL,
    [WaitType] smallint NULL,
    CONSTRAINT [PK_Escalations] PRIMARY KEY CLUSTERED ([Escalation_ID] ASC)
)
GO

CREATE TABLE [dbo].[EventHistory] (
    [Id] int IDENTITY(1,1) NOT NULL,
    [UsersAvaillUpdateID] int NULL,
    [DeviceName] varchar(50) NULL,
    [Message] varchar(100) NULL,
    [Date] varchar(50) NULL,
    [Type] varchar(50) NULL,
    [ServiceDeviceID] int NULL,
    CONSTRAINT [PK_EventHistory] PRIMARY KEY CLUSTERED ([Id] ASC)
)
GO

CREATE TABLE [dbo].[EventInfos] (
    [EventInfo_ID] int IDENTITY(1,1) NOT NULL,
    [EventType] smallint NULL,
    [MessageInText] varchar(100) NULL,
    [EventName] varchar(50) NULL,
    CONSTRAINT [PK_EventInfos] PRIMARY KEY CLUSTERED ([EventInfo_ID] ASC)
)
GO

CREATE TABLE [dbo].[FRCameras] (
    [FRCamera_ID] int IDENTITY(1,1) NOT NULL,
    [Identifier] nvarchar(255) NULL,
    [SName] nvarchar(255) NULL,
    [Zone_ID] int NULL,
    CONSTRAINT [PK_FRCameras] PRIMARY KEY CLUSTERED ([FRCamera_ID] ASC)
)
GO

CREATE TABLE [dbo].[FREvents] (
    [FREvent_ID] bigint IDENTITY(1,1) NOT NULL,
    [VisitTime] datetime NULL,
    [Groups] nvarchar(255) NULL,
    [ImageExtension] nvarchar(255) NULL,
    [FRCamera_ID] int NULL,
    [ImageUNCLocation] nvarchar(255) NULL,
    [PersonName] nvarchar(255) NULL,
    [Zone_Id] int NULL,
    [employeeId] bigint NULL,
    [person_id] bigint NULL,
    [visitId] bigint NULL,
    CONSTRAINT [PK_FREvents] PRIMARY KEY CLUSTERED ([FREvent_ID] ASC)
)
GO

CREATE TABLE [dbo].[FRNotifications] (
    [FRNotification_ID] bigint IDENTITY(1,1) NOT NULL,
    [Zone_ID] int NULL,
    [Camera_ID] int NULL,
    [Categories] nvarchar(255) NULL,
    [PersonName] nvarchar(255) NULL,
    [FREvent_ID] bigint NULL,
    CONSTRAINT [PK_FRNotifications] PRIMARY KEY CLUSTERED ([FRNotification_ID] ASC)
)
GO

CREATE TABLE [dbo].[IGTMessages] (
    [IGTMessage_ID] int IDENTITY(1,1) NOT NULL,
    [FunctionCode] smallint NULL,
    [Dispatch] smallint NULL,
    [TierRanking] smallint NULL,
    [MemberNumber] varchar(50) NULL,
    [MemberName] varchar(100) NULL,
    [MachineAction] smallint NULL,
    [Amount] decimal(18, 2) NULL,
    [EntireString] varchar(300) NULL,
    [ActionsUpdated] bit NULL,
    [Zone_ID] int NULL,
    [MemberGroup_ID] int NULL,
    CONSTRAINT [PK_IGTMessages] PRIMARY KEY CLUSTERED ([IGTMessage_ID] ASC)
)
GO

CREATE TABLE [dbo].[IMSettings] (
    [IMSettings_ID] int IDENTITY(1,1) NOT NULL,
    [HostName] varchar(100) NULL,
    [UserName] varchar(100) NULL,
    [Password] varchar(50) NULL,
    [AllowTLS] bit NULL,
    [NMConnection_ID] int NULL,
    [ResourcesToIgnore] varchar(100) NULL,
    [AlternateUserName] varchar(100) NULL,
    [AlternatePassword] varchar(50) NULL,
    CONSTRAINT [PK_IMSettings] PRIMARY KEY CLUSTERED ([IMSettings_ID] ASC)
)
GO

CREATE TABLE [dbo].[IPOutputItems] (
    [IPOutputItem_ID] int IDENTITY(1,1) NOT NULL,
    [NIndex] int NULL,
    [NMConnection_ID] int NULL,
    [MessagePart] int NULL,
    CONSTRAINT [PK_IPOutputItems] PRIMARY KEY CLUSTERED ([IPOutputItem_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBConnections] (
    [LMConnectIon_ID] int IDENTITY(1,1) NOT NULL,
    [ListeningPort] int NULL,
    [IPAddress] varchar(50) NULL,
    [ReceiveBuffLen] int NULL,
    [TimeoutMS] int NULL,
    [ConnectionName] varchar(50) NULL,
    CONSTRAINT [PK_LBConnections] PRIMARY KEY CLUSTERED ([LMConnectIon_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBDatas] (
    [LBData_ID] int IDENTITY(1,1) NOT NULL,
    [LocationBeacon_ID] int NULL,
    [Battery] real NULL,
    [HasSignal] bit NULL,
    [XPos] real NULL,
    [YPos] real NULL,
    [Status] smallint NULL,
    [XPos2] real NULL,
    [YPos2] real NULL,
    [PointCount] smallint NULL,
    [LocationGateway_ID] int NULL,
    CONSTRAINT [PK_LBDatas] PRIMARY KEY CLUSTERED ([LBData_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBDistances] (
    [LBDistance_ID] int IDENTITY(1,1) NOT NULL,
    [SignalStrength] real NULL,
    [Distance] real NULL,
    [LBTest_ID] int NULL,
    CONSTRAINT [PK_LBDistances] PRIMARY KEY CLUSTERED ([LBDistance_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBEnvironments] (
    [LBEnviroment_ID] int IDENTITY(1,1) NOT NULL,
    [LocationGateway_ID] int NULL,
    [LocationGateway2_ID] int NULL,
    [GatewayDistance] real NULL,
    [GatewayDistance2] real NULL,
    [LocationBeacon_ID] int NULL,
    [DBlevel] int NULL,
    [TestName] varchar(50) NULL,
    [ShouldUse] bit NULL,
    [Battery] real NULL,
    [EnvironmentVariable] real NULL,
    CONSTRAINT [PK_LBEnvironments] PRIMARY KEY CLUSTERED ([LBEnviroment_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBMarkerSettings] (
    [LBMarkerSetting_ID] int IDENTITY(1,1) NOT NULL,
    [Width] int NULL,
    [Height] int NULL,
    [FillColorValue] int NULL,
    [TailBaseWidth] int NULL,
    [TailLength] int NULL,
    [TextColorValue] int NULL,
    [FontName] varchar(50) NULL,
    [FontSize] smallint NULL,
    [FontStyle] smallint NULL,
    [TailRotation] smallint NULL,
    CONSTRAINT [PK_LBMarkerSettings] PRIMARY KEY CLUSTERED ([LBMarkerSetting_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBSiteInfos] (
    [LBSiteInfo_ID] int IDENTITY(1,1) NOT NULL,
    [BeaconPrefix] varchar(50) NULL,
    [BeaconHeightCm] varchar(50) NULL,
    [StandardTableHeightMtrs] real NULL,
    [StandardGatewayHeightMtrs] real NULL,
    [LocationBeacon_ID] int NULL,
    [LocationGateway_ID] int NULL,
    [RSSICalculation] smallint NULL,
    CONSTRAINT [PK_LBSiteInfos] PRIMARY KEY CLUSTERED ([LBSiteInfo_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBTests] (
    [LBTest_ID] int IDENTITY(1,1) NOT NULL,
    [LBType_ID] int NULL,
    [DBlevel] int NULL,
    [TestName] varchar(50) NULL,
    [LocationBeacon_ID] int NULL,
    [ShouldUse] bit NULL,
    [Battery] real NULL,
    [LocationGateway_ID] int NULL,
    CONSTRAINT [PK_LBTests] PRIMARY KEY CLUSTERED ([LBTest_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBTypes] (
    [LBType_ID] int IDENTITY(1,1) NOT NULL,
    [BeaconType] varchar(50) NULL,
    CONSTRAINT [PK_LBTypes] PRIMARY KEY CLUSTERED ([LBType_ID] ASC)
)
GO

CREATE TABLE [dbo].[LBZoneImages] (
    [LBZoneImage_ID] int IDENTITY(1,1) NOT NULL,
    [Zone_ID] int NULL,
    [ImageData] varbinary(max) NULL,
    [Opacity] int NULL,
    CONSTRAINT [PK_LBZoneImages] PRIMARY KEY CLUSTERED ([LBZoneImage_ID] ASC)
)
GO

CREATE TABLE [dbo].[LocationBeacons] (
    [LocationBeacon_ID] int IDENTITY(1,1) NOT NULL,
    [BeaconTag] varchar(50) NULL,
    [LBType_ID] int NULL,
    [BeaconName] varchar(50) NULL,
    [AveragingCount] smallint NULL,
    [SignalTimeOutMS] int NULL,
    [DBlevel] int NULL,
    [BatteryLevel] real NULL,
    CONSTRAINT [PK_LocationBeacons] PRIMARY KEY CLUSTERED ([LocationBeacon_ID] ASC)
)
GO

CREATE TABLE [dbo].[LocationGateWays] (
    [LocationGateway_ID] int IDENTITY(1,1) NOT NULL,
    [IPAddress] varchar(50) NULL,
    [GateWayName] varchar(50) NULL,
    [LocationType] smallint NULL,
    [ZoneSequence_ID] int NULL,
    [XPos] real NULL,
    [YPos] real NULL,
    [Height] real NULL,
    [GatewayType] smallint NULL,
    [Zone_ID] int NULL,
    CONSTRAINT [PK_LocationGateWays] PRIMARY KEY CLUSTERED ([LocationGateway_ID] ASC)
)
GO

CREATE TABLE [dbo].[LocBeaconGateWays] (
    [LocBeaconGateway_ID] int IDENTITY(1,1) NOT NULL,
    [LocationBeacon_ID] int NULL,
    [LocationGateway_ID] int NULL,
    [SignalStrenth] smallint NULL,
    [IsCurrent] bit NULL,
    [Distance] real NULL,
    CONSTRAINT [PK_LocBeaconGateWays] PRIMARY KEY CLUSTERED ([LocBeaconGateway_ID] ASC)
)
GO

CREATE TABLE [dbo].[ManualActivates] (
    [ManualActivate_ID] int IDENTITY(1,1) NOT NULL,
    [NotifyEventPKs] varchar(250) NULL,
    [Zone_ID] int NULL,
    CONSTRAINT [PK_ManualActivates] PRIMARY KEY CLUSTERED ([ManualActivate_ID] ASC)
)
GO

CREATE TABLE [dbo].[MapItems] (
    [MapItem_ID] int IDENTITY(1,1) NOT NULL,
    [Delimiter] smallint NULL,
    [DelimitedFixed] smallint NULL,
    [Expectedlength] smallint NULL,
    [GeneralPartName] varchar(50) NULL,
    [MapParent_ID] int NULL,
    [MessageLen] smallint NULL,
    [MessageStart] smallint NULL,
    [TrimStartChar] smallint NULL,
    [TrimEndChar] smallint NULL,
    [NMPartName] smallint NULL,
    [Orientation] smallint NULL,
    [CanEdit] smallint NULL,
    [ItemIndex] smallint NULL,
    [NMConnection_ID] int NULL,
    [DBColumnName] varchar(70) NULL,
    [FillStartChars] varchar(10) NULL,
    [FillEndChars] varchar(10) NULL,
    [SeperationString] varchar(10) NULL,
    [MultiMessage] bit NULL,
    CONSTRAINT [PK_MapItems] PRIMARY KEY CLUSTERED ([MapItem_ID] ASC)
)
GO

CREATE TABLE [dbo].[MemberAlertsSent] (
    [MemberAlertsSent_ID] int IDENTITY(1,1) NOT NULL,
    [MemberId] nvarchar(255) NULL,
    [Alert_ID] int NULL,
    CONSTRAINT [PK_MemberAlertsSent] PRIMARY KEY CLUSTERED ([MemberAlertsSent_ID] ASC)
)
GO

CREATE TABLE [dbo].[MemberDefinitions] (
    [MemberDefInition_ID] int IDENTITY(1,1) NOT NULL,
    [MemberId] varchar(50) NULL,
    [MemberName] varchar(100) NULL,
    [LastDefinition] varchar(100) NULL,
    CONSTRAINT [PK_MemberDefinitions] PRIMARY KEY CLUSTERED ([MemberDefInition_ID] ASC)
)
GO

CREATE TABLE [dbo].[MemberGroups] (
    [MemberGroup_ID] int IDENTITY(1,1) NOT NULL,
    [GroupName] varchar(50) NULL,
    [GroupIdentifier] varchar(30) NULL,
    [GroupNum] int NULL,
    [IsPriority] bit NULL,
    [PriorityLevel] smallint NULL,
    [FirstCardCheck] bit NULL,
    CONSTRAINT [PK_MemberGroups] PRIMARY KEY CLUSTERED ([MemberGroup_ID] ASC)
)
GO

CREATE TABLE [dbo].[MemberSettings] (
    [MemberSetting_ID] int IDENTITY(1,1) NOT NULL,
    [LastBirthDayClear] datetime NULL,
    [EncryptedColumns] varchar(200) NULL,
    [DateofBirthFormat] varchar(50) NULL,
    CONSTRAINT [PK_MemberSettings] PRIMARY KEY CLUSTERED ([MemberSetting_ID] ASC)
)
GO

CREATE TABLE [dbo].[MemberVisitDatas] (
    [MemberVisitData_ID] int IDENTITY(1,1) NOT NULL,
    [Memberid] int NULL,
    [VisitTime] datetime NULL,
    [MemberName] nvarchar(255) NULL,
    [MachineId] nvarchar(255) NULL,
    [MemberGroup_ID] int NULL,
    CONSTRAINT [PK_MemberVisitDatas] PRIMARY KEY CLUSTERED ([MemberVisitData_ID] ASC)
)
GO

CREATE TABLE [dbo].[MessageDatas] (
    [MessageData_ID] bigint IDENTITY(1,1) NOT NULL,
    [TimeAccepted] datetime NULL,
    [Time_Received] datetime NULL,
    [Time_Notified] datetime NULL,
    [TimeFinalised] datetime NULL,
    [Escalations] varchar(50) NULL,
    [ZoneSequence_ID] int NULL,
    [MemberName] varchar(50) NULL,
    [NotifyEvent_ID] int NULL,
    [MemberGroup_ID] int NULL,
    [ProductName] varchar(50) NULL,
    [Machine_ID] int NULL,
    [MemberId] varchar(50) NULL,
    [NMUser_ID] int NULL,
    [NMMachine_ID] int NULL,
    [WasReserveType] bit NULL,
    [ManualRemove] bit NULL,
    [Definition] varchar(100) NULL,
    [TimePageFirstSent] datetime NULL,
    [ScheduledEvent_ID] int NULL,
    [Machine_IDString] varchar(50) NULL,
    [Alert_ID] int NULL,
    [Zone_ID] int NULL,
    [UserTarget_ID] int NULL,
    [TimeDispatched] datetime NULL,
    [TimeArrived] datetime NULL,
    [TimeParked] datetime NULL,
    [ParkReason] nvarchar(255) NULL,
    [TimeAcknowleged] datetime NULL,
    [CancelSource] int NULL,
    [testcol4] varchar(50) NULL,
    CONSTRAINT [PK_MessageDatas] PRIMARY KEY CLUSTERED ([MessageData_ID] ASC)
)
GO

CREATE TABLE [dbo].[MessageInfos] (
    [MessageInfo_ID] int IDENTITY(1,1) NOT NULL,
    [Protocol_ID] int NULL,
    [MessageText] varchar(50) NULL,
    [MessageIdentifier] smallint NULL,
    [Colour] int NULL,
    [DisplayText] varchar(50) NULL,
    [ActionRequired] smallint NULL,
    CONSTRAINT [PK_MessageInfos] PRIMARY KEY CLUSTERED ([MessageInfo_ID] ASC)
)
GO

CREATE TABLE [dbo].[MessageItems] (
    [MessageItem_ID] int IDENTITY(1,1) NOT NULL,
    [PartIndex] smallint NULL,
    [MessageItemName] smallint NULL,
    [Prefix] varchar(50) NULL,
    [NotifyEvent_ID] int NULL,
    CONSTRAINT [PK_MessageItems] PRIMARY KEY CLUSTERED ([MessageItem_ID] ASC)
)
GO

CREATE TABLE [dbo].[MessageParts] (
    [MessagePart_ID] int IDENTITY(1,1) NOT NULL,
    [Protocol_ID] int NULL,
    [ItemIndex] int NULL,
    [ItemType] smallint NULL,
    [ItemLen] smallint NULL,
    [ItemStartPos] int NULL,
    [MessagePartName] varchar(50) NULL,
    CONSTRAINT [PK_MessageParts] PRIMARY KEY CLUSTERED ([MessagePart_ID] ASC)
)
GO

CREATE TABLE [dbo].[MobileAppMessages] (
    [MobileAppMessage_ID] int IDENTITY(1,1) NOT NULL,
    [NotifyEvent_ID] int NULL,
    [CurrentMessage_ID] bigint NULL,
    [ColourValue] int NULL,
    [Message] nvarchar(255) NULL,
    [TimeSent] datetime NULL,
    [ServiceDevice_ID] int NULL,
    [NMUser_ID] int NULL,
    [Status] smallint NULL,
    [Machine_IDString] nvarchar(255) NULL,
    [Zone_ID] int NULL,
    [ActionEventType] smallint NULL,
    [WinServAction] smallint NULL,
    [Escalation_ID] int NULL,
    [Reason] nvarchar(255) NULL,
    [NFCMachineId] nvarchar(255) NULL,
    [ContactTypeChoice] int NULL,
    [ClosingComment] nvarchar(255) NULL,
    [ScheduledEvent_ID] int NULL,
    [FREvent_ID] bigint NULL,
    CONSTRAINT [PK_MobileAppMessages] PRIMARY KEY CLUSTERED ([MobileAppMessage_ID] ASC)
)
GO

CREATE TABLE [dbo].[MobileAppResponses] (
    [MobileAppResponse_ID] int IDENTITY(1,1) NOT NULL,
    [Status] smallint NULL,
    [WinServAction] smallint NULL,
    [NFCMachineId] nvarchar(255) NULL,
    [ContactTypeChoice] int NULL,
    [ClosingComment] nvarchar(255) NULL,
    [MobileAppMessage_ID] int NULL,
    CONSTRAINT [PK_MobileAppResponses] PRIMARY KEY CLUSTERED ([MobileAppResponse_ID] ASC)
)
GO

CREATE TABLE [dbo].[MobileHeartbeats] (
    [MobileHeartbeat_ID] int IDENTITY(1,1) NOT NULL,
    [ServiceDevice_ID] int NULL,
    [WriteTime] datetime NULL,
    CONSTRAINT [PK_MobileHeartbeats] PRIMARY KEY CLUSTERED ([MobileHeartbeat_ID] ASC)
)
GO

CREATE TABLE [dbo].[MsgScripts] (
    [MsgScript_ID] int IDENTITY(1,1) NOT NULL,
    [CodeLine] varchar(500) NULL,
    CONSTRAINT [PK_MsgScripts] PRIMARY KEY CLUSTERED ([MsgScript_ID] ASC)
)
GO

CREATE TABLE [dbo].[NEImages] (
    [NEImage_ID] int IDENTITY(1,1) NOT NULL,
    [EventImage] varbinary(max) NULL,
    [ImageName] varchar(100) NULL,
    [NotifyEvent_ID] int NULL,
    CONSTRAINT [PK_NEImages] PRIMARY KEY CLUSTERED ([NEImage_ID] ASC)
)
GO

CREATE TABLE [dbo].[NeoGateSettings] (
    [NeogateSetting_ID] int IDENTITY(1,1) NOT NULL,
    [UserId] varchar(50) NULL,
    [Password] varchar(50) NULL,
    [SMSCentreNo] varchar(50) NULL,
    [SMSPortNo] int NULL,
    [NMConnection_ID] int NULL,
    [CurrentSendingID] bigint NULL,
    CONSTRAINT [PK_NeoGateSettings] PRIMARY KEY CLUSTERED ([NeogateSetting_ID] ASC)
)
GO

CREATE TABLE [dbo].[NMConnections] (
    [NMConnection_ID] int IDENTITY(1,1) NOT NULL,
    [DeviceName] varchar(50) NULL,
    [IPAddress] varchar(50) NULL,
    [RemotePort] int NULL,
    [LocalPort] int NULL,
    [ConnectionType] smallint NULL,
    [WebAddess] varchar(300) NULL,
    [TimeoutMS] int NULL,
    [Target] smallint NULL,
    [CommPort] varchar(20) NULL,
    [CPSetting_ID] int NULL,
    [ListeningPort] int NULL,
    [Splitter_ID] int NULL,
    [IsPassThroughSource] bit NULL,
    [ConnectEachTime] bit NULL,
    [ReceiveBuffLen] int NULL,
    [WaitforReadONConnect] bit NULL,
    [DectProtocolType] smallint NULL,
    [ConnectionStatus] smallint NULL,
    [RegularConnectSeconds] int NULL,
    [Password] varchar(50) NULL,
    [Username] varchar(50) NULL,
    [HeartBeatSeconds] int NULL,
    [ReConnectSeconds] int NULL,
    [HeartBeatChars] varchar(20) NULL,
    [MinActivityMsgLength] int NULL,
    [Filter1] nvarchar(255) NULL,
    [AuthenticationType] int NULL,
    [AccessToken] nvarchar(255) NULL,
    [URL] nvarchar(255) NULL,
    [EncryptedPassword] varbinary(max) NULL,
    [SendAsyncAwait] bit NULL,
    [Enabled] bit NULL,
    [MultiSendCount] smallint NULL,
    [CPSettings_ID] int NULL,
    CONSTRAINT [PK_NMConnections] PRIMARY KEY CLUSTERED ([NMConnection_ID] ASC)
)
GO

CREATE TABLE [dbo].[NMConTraxSettings] (
    [NMConTraxSetting_ID] int IDENTITY(1,1) NOT NULL,
    [LevelGameNameCustomPart] int NULL,
    [JackpotCustomPart] int NULL,
    [NMConnection_ID] int NULL,
    [EGMJackpotNotifyEvent_ID] int NULL,
    [ControllerJackpotNotifyEvent_ID] int NULL,
    [MTGMJackpotNotifyEvent_ID] int NULL,
    CONSTRAINT [PK_NMConTraxSettings] PRIMARY KEY CLUSTERED ([NMConTraxSetting_ID] ASC)
)
GO

CREATE TABLE [dbo].[NMGMachines] (
    [NMGMachine_ID] int IDENTITY(1,1) NOT NULL,
    [NotifyMachineGroup_ID] int NULL,
    [MachineId] bigint NULL,
    CONSTRAINT [PK_NMGMachines] PRIMARY KEY CLUSTERED ([NMGMachine_ID] ASC)
)
GO

CREATE TABLE [dbo].[NMMachines] (
    [NMMachine_ID] int IDENTITY(1,1) NOT NULL,
    [MachineName] varchar(50) NULL,
    [MachineIdentifier] varchar(50) NULL,
    [Zone_ID] int NULL,
    [Machine_ID] int NULL,
    [egmElectronicId] nvarchar(255) NULL,
    CONSTRAINT [PK_NMMachines] PRIMARY KEY CLUSTERED ([NMMachine_ID] ASC)
)
GO

CREATE TABLE [dbo].[NMUsers] (
    [NMUser_ID] int IDENTITY(1,1) NOT NULL,
    [CannotLogOut] bit NULL,
    [NMUserName] varchar(50) NULL,
    [AccessLevel] smallint NULL,
    [LastName] varchar(50) NULL,
    [FirstName] varchar(50) NULL,
    [OtherNames] varchar(50) NULL,
    [Email] varchar(100) NULL,
    [MobilePhone] varchar(50) NULL,
    [FingerPrint] int NULL,
    [Password] varchar(20) NULL,
    [HandlesNotifications] bit NULL,
    [IMUserName] varchar(100) NULL,
    [TagID] nvarchar(255) NULL,
    [ComplianceTypes] nvarchar(255) NULL,
    [IsAttendant] bit NULL,
    CONSTRAINT [PK_NMUsers] PRIMARY KEY CLUSTERED ([NMUser_ID] ASC)
)
GO

CREATE TABLE [dbo].[NMUserUGroups] (
    [NMUserUGroup_ID] int IDENTITY(1,1) NOT NULL,
    [UserGroup_ID] int NULL,
    [NMUser_ID] int NULL,
    CONSTRAINT [PK_NMUserUGroups] PRIMARY KEY CLUSTERED ([NMUserUGroup_ID] ASC)
)
GO

CREATE TABLE [dbo].[NotifyEvents] (
    [NotifyEvent_ID] int IDENTITY(1,1) NOT NULL,
    [TagCheckType] int NULL,
    [MobileEventType] smallint NULL,
    [Identifier] varchar(100) NULL,
    [NotName] varchar(100) NULL,
    [Dispath_Complete] smallint NULL,
    [ReverseIdentifier] varchar(100) NULL,
    [ColourValue] int NULL,
    [CheckFirstCall] bit NULL,
    [EscalationGroup_ID] smallint NULL,
    [UserGroup_ID] int NULL,
    [NotifyGroup_ID] int NULL,
    [AllowDelete] smallint NULL,
    [CallDefOnClose] bit NULL,
    [EventType] smallint NULL,
    [ReverseNotType] int NULL,
    [ApplicationType] int NULL,
    [CardMovementType] int NULL,
    [PlayerAlertType] int NULL,
    [ReverseNotifyEvent_ID] int NULL,
    CONSTRAINT [PK_NotifyEvents] PRIMARY KEY CLUSTERED ([NotifyEvent_ID] ASC)
)
GO

CREATE TABLE [dbo].[NotifyGroups] (
    [NotifyGroup_ID] int IDENTITY(1,1) NOT NULL,
    [GroupName] varchar(50) NULL,
    [ColourValue] int NULL,
    [IconName] varchar(100) NULL,
    [ImageBytes] varbinary(max) NULL,
    CONSTRAINT [PK_NotifyGroups] PRIMARY KEY CLUSTERED ([NotifyGroup_ID] ASC)
)
GO

CREATE TABLE [dbo].[NotifyMachineGroups] (
    [NotifyMachineGroup_ID] int IDENTITY(1,1) NOT NULL,
    [GroupName] nvarchar(255) NULL,
    [NotifyEvent_ID] int NULL,
    [Notifications] nvarchar(255) NULL,
    [CancelMachineID] bigint NULL,
    [Location] nvarchar(255) NULL,
    [CancelBy] int NULL,
    [CMCancel_ID] int NULL,
    [SetAcknowlegedState] bit NULL,
    [NFCTagId] nvarchar(255) NULL,
    [LocationType] int NULL,
    [PlayerAlertTypes] nvarchar(255) NULL,
    CONSTRAINT [PK_NotifyMachineGroups] PRIMARY KEY CLUSTERED ([NotifyMachineGroup_ID] ASC)
)
GO

CREATE TABLE [dbo].[PagerConSettings] (
    [PagerConSetting_ID] int IDENTITY(1,1) NOT NULL,
    [Polarity] smallint NULL,
    [Baud] smallint NULL,
    [AlphaNumeric] smallint NULL,
    [Tone] smallint NULL,
    [Language] smallint NULL,
    [ControlBit] smallint NULL,
    [NMConnection_ID] int NULL,
    CONSTRAINT [PK_PagerConSettings] PRIMARY KEY CLUSTERED ([PagerConSetting_ID] ASC)
)
GO

CREATE TABLE [dbo].[PassThroughFilters] (
    [PassThroughFilter_ID] int IDENTITY(1,1) NOT NULL,
    [NotifyEvents] varchar(200) NULL,
    [Zones] varchar(200) NULL,
    [HasFilter] bit NULL,
    [DelayMs] int NULL,
    [NMConnection_ID] int NULL,
    [ShouldPassthrough] bit NULL,
    [IsSelbeNorFilter] bit NULL,
    CONSTRAINT [PK_PassThroughFilters] PRIMARY KEY CLUSTERED ([PassThroughFilter_ID] ASC)
)
GO

CREATE TABLE [dbo].[PMConnection_Datas] (
    [PMConnection_Data_ID] int IDENTITY(1,1) NOT NULL,
    [LastClientConnection] datetime NULL,
    [LastMaxGamingConnection] datetime NULL,
    [LastmaxGamingClientData] datetime NULL,
    [LastDataReceivedatServer] datetime NULL,
    [LastHeartBeatReceived] datetime NULL,
    [LastExceptionMaxGaming] datetime NULL,
    CONSTRAINT [PK_PMConnection_Datas] PRIMARY KEY CLUSTERED ([PMConnection_Data_ID] ASC)
)
GO

CREATE TABLE [dbo].[PMFieldData] (
    [PMFieldData_ID] int IDENTITY(1,1) NOT NULL,
    [Field] varchar(60) NULL,
    [ParentPath] varchar(300) NULL,
    [NamespacePath] varchar(700) NULL,
    CONSTRAINT [PK_PMFieldData] PRIMARY KEY CLUSTERED ([PMFieldData_ID] ASC)
)
GO

CREATE TABLE [dbo].[PMSiteEGMs] (
    [PMSite_EGM_ID] int IDENTITY(1,1) NOT NULL,
    [egmElectronicId] varchar(20) NULL,
    [interfaceId] varchar(50) NULL,
    [MachineIDString] nvarchar(255) NULL,
    [ZoneSequence_ID] int NULL,
    [PMSite_ID] int NULL,
    CONSTRAINT [PK_PMSiteEGMs] PRIMARY KEY CLUSTERED ([PMSite_EGM_ID] ASC)
)
GO

CREATE TABLE [dbo].[PMSites] (
    [PMSite_ID] int IDENTITY(1,1) NOT NULL,
    [SiteName] varchar(100) NULL,
    [venueId] varchar(50) NULL,
    [IPAddress] varchar(50) NULL,
    [OnlineStatus] smallint NULL,
    [LastRead] datetime NULL,
    [OfflineWarnMinutes] int NULL,
    [LastWarnTime] datetime NULL,
    [LastReceive] datetime NULL,
    CONSTRAINT [PK_PMSites] PRIMARY KEY CLUSTERED ([PMSite_ID] ASC)
)
GO

CREATE TABLE [dbo].[PMSiteUsers] (
    [PMSiteUser_ID] int IDENTITY(1,1) NOT NULL,
    [UserName] varchar(150) NULL,
    [EmailAddress] varchar(200) NULL,
    [MobileNumber] varchar(50) NULL,
    [SendSMSEmail] smallint NULL,
    [SiteInfo_ID] int NULL,
    [IsAdmin] bit NULL,
    CONSTRAINT [PK_PMSiteUsers] PRIMARY KEY CLUSTERED ([PMSiteUser_ID] ASC)
)
GO

CREATE TABLE [dbo].[PrintItems] (
    [PrintItem_ID] int IDENTITY(1,1) NOT NULL,
    [ItemName] varchar(50) NULL,
    [ItemIndex] smallint NULL,
    [ItemVal] smallint NULL,
    CONSTRAINT [PK_PrintItems] PRIMARY KEY CLUSTERED ([PrintItem_ID] ASC)
)
GO

CREATE TABLE [dbo].[ProdCategorys] (
    [ProdCategory_ID] int IDENTITY(1,1) NOT NULL,
    [CategoryName] varchar(100) NULL,
    [ProdPrinter_ID] int NULL,
    [NMConnection_ID] int NULL,
    [EscalationGroup_ID] int NULL,
    [PrintTiming] smallint NULL,
    CONSTRAINT [PK_ProdCategorys] PRIMARY KEY CLUSTERED ([ProdCategory_ID] ASC)
)
GO

CREATE TABLE [dbo].[ProdPrinters] (
    [ProdPrinter_ID] int IDENTITY(1,1) NOT NULL,
    [PrinterName] varchar(100) NULL,
    [Address] varchar(100) NULL,
    [IsLocal] bit NULL,
    [NMConnection_ID] int NULL,
    [PrinterStatus] varchar(200) NULL,
    [OutputType] int NULL,
    CONSTRAINT [PK_ProdPrinters] PRIMARY KEY CLUSTERED ([ProdPrinter_ID] ASC)
)
GO

CREATE TABLE [dbo].[Products] (
    [Product_ID] int IDENTITY(1,1) NOT NULL,
    [ProductIdentifier] varchar(100) NULL,
    [ProductName] varchar(100) NULL,
    [ProdCategory_ID] int NULL,
    CONSTRAINT [PK_Products] PRIMARY KEY CLUSTERED ([Product_ID] ASC)
)
GO

CREATE TABLE [dbo].[Protocols] (
    [Protocol_ID] int IDENTITY(1,1) NOT NULL,
    [ProtocolName] varchar(50) NULL,
    [Delimiter] smallint NULL,
    [StartCharacter] varchar(50) NULL,
    [EndCharacter] varchar(2) NULL,
    [ProtocolType] smallint NULL,
    [IsFixedLen] bit NULL,
    CONSTRAINT [PK_Protocols] PRIMARY KEY CLUSTERED ([Protocol_ID] ASC)
)
GO

CREATE TABLE [dbo].[ReportInfos] (
    [ReportInfo_ID] int IDENTITY(1,1) NOT NULL,
    [SummaryPeriod] int NULL,
    [ReportType] smallint NULL,
    [Grouping] smallint NULL,
    [ESCInts] varchar(50) NULL,
    [EscGroupInts] varchar(50) NULL,
    [ReportPeriod] smallint NULL,
    [TimeGrouping] int NULL,
    [ReportName] varchar(50) NULL,
    [TimeofDay] datetime NULL,
    [DayofMonth] smallint NULL,
    [DayOfWeek] smallint NULL,
    [MonthOfYear] smallint NULL,
    [LastReportDate] datetime NULL,
    [NotGroupInts] varchar(50) NULL,
    [ZoneInts] varchar(75) NULL,
    [NotifyInts] varchar(100) NULL,
    [AppEventInts] varchar(100) NULL,
    [DayOfWeekEnumVals] varchar(100) NULL,
    [TierInts] varchar(100) NULL,
    [GroupInts] varchar(100) NULL,
    [ProdInts] varchar(100) NULL,
    [ShowDetails] bit NULL,
    [ShowParts] smallint NULL,
    [ReservedInt] int NULL,
    [Filter] nvarchar(255) NULL,
    [ReservedBool] bit NULL,
    CONSTRAINT [PK_ReportInfos] PRIMARY KEY CLUSTERED ([ReportInfo_ID] ASC)
)
GO

CREATE TABLE [dbo].[ReportInfoUsers] (
    [ReportInfoUser_ID] int IDENTITY(1,1) NOT NULL,
    [NMUser_ID] int NULL,
    [ReportInfo_ID] int NULL,
    CONSTRAINT [PK_ReportInfoUsers] PRIMARY KEY CLUSTERED ([ReportInfoUser_ID] ASC)
)
GO

CREATE TABLE [dbo].[ScheduleCycles] (
    [ScheduleCycle_ID] int IDENTITY(1,1) NOT NULL,
    [EventTime] datetime NULL,
    [IsMaximum] bit NULL,
    [NumberOfMonths] int NULL,
    [NumberOfEvents] int NULL,
    [IsMonthly] bit NULL,
    [LastEvent] datetime NULL,
    [EventIndex] int NULL,
    CONSTRAINT [PK_ScheduleCycles] PRIMARY KEY CLUSTERED ([ScheduleCycle_ID] ASC)
)
GO

CREATE TABLE [dbo].[ScheduledEvents] (
    [ScheduledEvent_ID] int IDENTITY(1,1) NOT NULL,
    [NotifyEvent_ID] int NULL,
    [FirstEvent] datetime NULL,
    [Cycle] smallint NULL,
    [CycleCount] smallint NULL,
    [ScheduleCycle_ID] int NULL,
    [OneOffEvent] bit NULL,
    [NextCycle] datetime NULL,
    [Zone_ID] int NULL,
    [IsCompleted] bit NULL,
    [CustomMessage] varchar(200) NULL,
    [NFCTags] nvarchar(255) NULL,
    [EventType] int NULL,
    [SMachineID] nvarchar(255) NULL,
    CONSTRAINT [PK_ScheduledEvents] PRIMARY KEY CLUSTERED ([ScheduledEvent_ID] ASC)
)
GO

CREATE TABLE [dbo].[SensorBaseUnits] (
    [SensorBaseUnit_ID] int IDENTITY(1,1) NOT NULL,
    [UnitIdentifier] varchar(50) NULL,
    [UnitName] varchar(50) NULL,
    [NMConnection_ID] int NULL,
    [IPAddress] varchar(50) NULL,
    [ConnectionStatus] int NULL,
    [LastDataReceived] datetime NULL,
    [ConnectionFailTime] datetime NULL,
    [DataTimeOutSecs] int NULL,
    [HeartBeatSeconds] int NULL,
    CONSTRAINT [PK_SensorBaseUnits] PRIMARY KEY CLUSTERED ([SensorBaseUnit_ID] ASC)
)
GO

CREATE TABLE [dbo].[SensorCategorys] (
    [SensorCategory_ID] int IDENTITY(1,1) NOT NULL,
    [CategoryName] varchar(100) NULL,
    [ZoneSequence_ID] int NULL,
    [ReAlarmOnAckMinutes] int NULL,
    CONSTRAINT [PK_SensorCategorys] PRIMARY KEY CLUSTERED ([SensorCategory_ID] ASC)
)
GO

CREATE TABLE [dbo].[SensorDatas] (
    [SensorData_ID] int IDENTITY(1,1) NOT NULL,
    [Time_Received] datetime NULL,
    [CurrentLevel] real NULL,
    [AnaSensor_ID] int NULL,
    [BatteryLevel] real NULL,
    [KState] varchar(10) NULL,
    CONSTRAINT [PK_SensorDatas] PRIMARY KEY CLUSTERED ([SensorData_ID] ASC)
)
GO

CREATE TABLE [dbo].[SensorTables] (
    [SensorTable_ID] int IDENTITY(1,1) NOT NULL,
    [TableName] nvarchar(255) NULL,
    [FirstDate] datetime NULL,
    [LastDate] datetime NULL,
    [FirstPK] int NULL,
    [LastPK] int NULL,
    CONSTRAINT [PK_SensorTables] PRIMARY KEY CLUSTERED ([SensorTable_ID] ASC)
)
GO

CREATE TABLE [dbo].[ServiceDAppDatas] (
    [ServiceDAppData_ID] int IDENTITY(1,1) NOT NULL,
    [SoundFileName] nvarchar(255) NULL,
    [ServiceDevice_ID] int NULL,
    CONSTRAINT [PK_ServiceDAppDatas] PRIMARY KEY CLUSTERED ([ServiceDAppData_ID] ASC)
)
GO

CREATE TABLE [dbo].[ServiceDevices] (
    [ServiceDevice_ID] int IDENTITY(1,1) NOT NULL,
    [IPAddress] varchar(50) NULL,
    [RemotePort] int NULL,
    [LocalPort] int NULL,
    [CommPort] varchar(10) NULL,
    [DeviceType] smallint NULL,
    [ProtocolType] smallint NULL,
    [TimeOutMS] int NULL,
    [DeviceName] varchar(50) NULL,
    [DeviceAddress] varchar(100) NULL,
    [DeviceNumber] int NULL,
    [NMUser_ID] int NULL,
    [NMConnection_ID] int NULL,
    [AppDeviceToken] varchar(max) NULL,
    [AppDeviceType] smallint NULL,
    [IgnoreOnlineStatus] bit NULL,
    [AppUserId] nvarchar(255) NULL,
    [TAGID] nvarchar(255) NULL,
    CONSTRAINT [PK_ServiceDevices] PRIMARY KEY CLUSTERED ([ServiceDevice_ID] ASC)
)
GO

CREATE TABLE [dbo].[SiteDatas] (
    [SiteData_ID] int IDENTITY(1,1) NOT NULL,
    [LastCardclear] datetime NULL,
    [MatchRecentCardouts] bit NULL,
    [MaxMatchSeconds] int NULL,
    [CameraDuplicateIgnoreMins] int NULL,
    [ResendIfDifferentCamera] bit NULL,
    [SaveUnknowns] bit NULL,
    [LastUploadTime] datetime NULL,
    CONSTRAINT [PK_SiteDatas] PRIMARY KEY CLUSTERED ([SiteData_ID] ASC)
)
GO

CREATE TABLE [dbo].[SiteInfos] (
    [SiteInfo_ID] int IDENTITY(1,1) NOT NULL,
    [ServiceLogFilePath] varchar(300) NULL,
    [TimeMemberClear] datetime NULL,
    [ClearedToday] bit NULL,
    [MapFileDirectory] varchar(300) NULL,
    [TimeSiteOpen] datetime NULL,
    [TimeSiteClosed] datetime NULL,
    [ImagePath] varchar(350) NULL,
    [MembClearMinutes] int NULL,
    [LastClearTime] datetime NULL,
    [SiteName] varchar(200) NULL,
    [PrintTiming] smallint NULL,
    [RegWarningDays] smallint NULL,
    [RegData] varbinary(max) NULL,
    [RegistrationResult] smallint NULL,
    [RegDataV8] varbinary(max) NULL,
    [SiteVals] varbinary(max) NULL,
    [DebugService] bit NULL,
    [DebugServer] bit NULL,
    [DebugClients] bit NULL,
    CONSTRAINT [PK_SiteInfos] PRIMARY KEY CLUSTERED ([SiteInfo_ID] ASC)
)
GO

CREATE TABLE [dbo].[Splitters] (
    [Splitter_ID] int IDENTITY(1,1) NOT NULL,
    [SplitterName] varchar(50) NULL,
    [StartChars] varchar(8) NULL,
    [EndChars] varchar(8) NULL,
    [SplitterType] smallint NULL,
    [SingleStartChar] bit NULL,
    [StartCharAscValue] smallint NULL,
    [SingleEndChar] bit NULL,
    [EndCharAscValue] smallint NULL,
    CONSTRAINT [PK_Splitters] PRIMARY KEY CLUSTERED ([Splitter_ID] ASC)
)
GO

CREATE TABLE [dbo].[SUpdateClients] (
    [SUpdateClient_ID] int IDENTITY(1,1) NOT NULL,
    [LastUpdateDate] datetime NULL,
    [LastUpdateVersion] varchar(50) NULL,
    [ComputerName] varchar(300) NULL,
    [AppType] smallint NULL,
    CONSTRAINT [PK_SUpdateClients] PRIMARY KEY CLUSTERED ([SUpdateClient_ID] ASC)
)
GO

CREATE TABLE [dbo].[SUpdateDatas] (
    [SUpdateData_ID] int IDENTITY(1,1) NOT NULL,
    [AppName] varchar(50) NULL,
    [AppDirectory] varchar(300) NULL,
    [TempStoreDirectory] varchar(300) NULL,
    [AppType] smallint NULL,
    [ServerStorageDirectory] varchar(300) NULL,
    CONSTRAINT [PK_SUpdateDatas] PRIMARY KEY CLUSTERED ([SUpdateData_ID] ASC)
)
GO

CREATE TABLE [dbo].[TagLocations] (
    [TagLocation_ID] int IDENTITY(1,1) NOT NULL,
    [SName] nvarchar(255) NULL,
    [NFCTagId] nvarchar(255) NULL,
    CONSTRAINT [PK_TagLocations] PRIMARY KEY CLUSTERED ([TagLocation_ID] ASC)
)
GO

CREATE TABLE [dbo].[TagReaders] (
    [TagReader_ID] int IDENTITY(1,1) NOT NULL,
    [SocketType] int NULL,
    [TranslateByteType] int NULL,
    [ZoneSequence_ID] int NULL,
    [Zone_ID] int NULL,
    [Name] nvarchar(255) NULL,
    [IPAddress] nvarchar(255) NULL,
    [RemotePort] int NULL,
    [ByteOrder] int NULL,
    [TagStart] smallint NULL,
    [TagNumLength] smallint NULL,
    CONSTRAINT [PK_TagReaders] PRIMARY KEY CLUSTERED ([TagReader_ID] ASC)
)
GO

CREATE TABLE [dbo].[TestTable] (
    [TestTable_ID] int IDENTITY(1,1) NOT NULL,
    [TestParent_ID] int NULL,
    [Reverseidentifier] nvarchar(255) NULL,
    CONSTRAINT [PK_TestTable] PRIMARY KEY CLUSTERED ([TestTable_ID] ASC)
)
GO

CREATE TABLE [dbo].[TierCalls] (
    [TierCall_ID] int IDENTITY(1,1) NOT NULL,
    [MemberGroup_ID] int NULL,
    [Memberid] int NULL,
    [IsComplete] bit NULL,
    [VisitTime] datetime NULL,
    CONSTRAINT [PK_TierCalls] PRIMARY KEY CLUSTERED ([TierCall_ID] ASC)
)
GO

CREATE TABLE [dbo].[UserAStatusChanges] (
    [UserAStatusChange_ID] int IDENTITY(1,1) NOT NULL,
    [Zones] nvarchar(255) NULL,
    [DateTimeAdded] datetime NULL,
    [NotifyEvents] nvarchar(255) NULL,
    [StatusChange] int NULL,
    [Devices] nvarchar(255) NULL,
    [NotifyGroups] nvarchar(255) NULL,
    [NMUser_ID] int NULL,
    [Break_ID] int NULL,
    CONSTRAINT [PK_UserAStatusChanges] PRIMARY KEY CLUSTERED ([UserAStatusChange_ID] ASC)
)
GO

CREATE TABLE [dbo].[UserAvailables] (
    [UserAvailable_ID] bigint IDENTITY(1,1) NOT NULL,
    [NMUser_ID] int NULL,
    [Zones] varchar(200) NULL,
    [NotifyEvents] varchar(300) NULL,
    [DateTimeAdded] datetime NULL,
    [ServiceDevice_ID] int NULL,
    [CallFinishedTime] datetime NULL,
    [BreakEndedTime] datetime NULL,
    [Break_ID] int NULL,
    [BreakStartTime] datetime NULL,
    [CallsCompleted] int NULL,
    [BreakIsPending] bit NULL,
    [ServiceDevice2_ID] int NULL,
    [IMStatus] varchar(50) NULL,
    [IsOnline] bit NULL,
    [Devices] varchar(60) NULL,
    [NotifyGroups] varchar(200) NULL,
    [CallsReceived] int NULL,
    [LastCallTime] datetime NULL,
    [BreakStatus] smallint NULL,
    CONSTRAINT [PK_UserAvailables] PRIMARY KEY CLUSTERED ([UserAvailable_ID] ASC)
)
GO

CREATE TABLE [dbo].[UserAvailCMs] (
    [UserAvailCM_ID] int IDENTITY(1,1) NOT NULL,
    [CurrentMessage_ID] int NULL,
    [UserAvailable_ID] int NULL,
    [NotifyEvent_ID] int NULL,
    CONSTRAINT [PK_UserAvailCMs] PRIMARY KEY CLUSTERED ([UserAvailCM_ID] ASC)
)
GO

CREATE TABLE [dbo].[UserAvailUpdates] (
    [UsersAvaillUpdate_ID] bigint IDENTITY(1,1) NOT NULL,
    [NMUser_ID] int NULL,
    [Zones] varchar(200) NULL,
    [ServiceDevice_ID] int NULL,
    [DateTimeAdded] datetime NULL,
    [NotifyEvents] varchar(300) NULL,
    [LoginStatus] smallint NULL,
    [Break_ID] int NULL,
    [BreakStatus] smallint NULL,
    [ServiceDevice2_ID] int NULL,
    [Devices] varchar(60) NULL,
    [NotifyGroups] varchar(200) NULL,
    [UserGroups] nvarchar(max) NULL,
    CONSTRAINT [PK_UserAvailUpdates] PRIMARY KEY CLUSTERED ([UsersAvaillUpdate_ID] ASC)
)
GO

CREATE TABLE [dbo].[UserGroups] (
    [UserGroup_ID] int IDENTITY(1,1) NOT NULL,
    [GroupName] varchar(50) NULL,
    [GroupType] smallint NULL,
    [IsAttendantGroup] bit NULL,
    [IconName] varchar(50) NULL,
    [ImageBytes] varbinary(max) NULL,
    [PagerGroupNumber] varchar(50) NULL,
    CONSTRAINT [PK_UserGroups] PRIMARY KEY CLUSTERED ([UserGroup_ID] ASC)
)
GO

CREATE TABLE [dbo].[UserPageOptions] (
    [UserPageOption_ID] int IDENTITY(1,1) NOT NULL,
    [SendPageOnLogOn] bit NULL,
    [SendPageOnLogOff] bit NULL,
    CONSTRAINT [PK_UserPageOptions] PRIMARY KEY CLUSTERED ([UserPageOption_ID] ASC)
)
GO

CREATE TABLE [dbo].[Venues] (
    [Venue_ID] int IDENTITY(1,1) NOT NULL,
    [VenueName] varchar(100) NULL,
    [TimeOpen] datetime NULL,
    [TimeClosed] datetime NULL,
    [ShowClientLogin] bit NULL,
    CONSTRAINT [PK_Venues] PRIMARY KEY CLUSTERED ([Venue_ID] ASC)
)
GO

CREATE TABLE [dbo].[WalkthroughRuns] (
    [WalkthroughRun_ID] int IDENTITY(1,1) NOT NULL,
    [Walkthrough_ID] int NULL,
    [RunName] nvarchar(255) NULL,
    [StartedAt] datetime NULL,
    [FinishedAt] datetime NULL,
    [RunStatus] int NULL,
    [NMUser_ID] int NULL,
    [StepsPlanned] smallint NULL,
    [StepsClosed] smallint NULL,
    [OwnerConfirmed] bit NULL,
    [AbandonReason] nvarchar(255) NULL,
    [Zone_ID] int NULL,
    CONSTRAINT [PK_WalkthroughRuns] PRIMARY KEY CLUSTERED ([WalkthroughRun_ID] ASC)
)
GO

CREATE TABLE [dbo].[WalkthroughRunSteps] (
    [WalkthroughRunStep_ID] int IDENTITY(1,1) NOT NULL,
    [WalkthroughRun_ID] int NULL,
    [WalkthroughStep_ID] int NULL,
    [StepOrder] smallint NULL,
    [StepName] nvarchar(255) NULL,
    [LocationName] nvarchar(255) NULL,
    [NFCTagId] nvarchar(255) NULL,
    [RaisedAt] datetime NULL,
    [ClosedAt] datetime NULL,
    [StepOutcome] int NULL,
    [CancelSource] int NULL,
    [ClosedTagId] nvarchar(255) NULL,
    [ClosingComment] nvarchar(255) NULL,
    [LocationVerified] bit NULL,
    [NMUser_ID] int NULL,
    [CurrentMessage_ID] bigint NULL,
    [MessageData_ID] bigint NULL,
    CONSTRAINT [PK_WalkthroughRunSteps] PRIMARY KEY CLUSTERED ([WalkthroughRunStep_ID] ASC)
)
GO

CREATE TABLE [dbo].[Walkthroughs] (
    [Walkthrough_ID] int IDENTITY(1,1) NOT NULL,
    [WalkName] nvarchar(255) NULL,
    [Zone_ID] int NULL,
    [NotifyEvent_ID] int NULL,
    [StartTime] datetime NULL,
    [StartTimes] nvarchar(255) NULL,
    [DaysOfWeek] nvarchar(255) NULL,
    [IsActive] bit NULL,
    [LastRunDate] datetime NULL,
    [StartRequested] bit NULL,
    CONSTRAINT [PK_Walkthroughs] PRIMARY KEY CLUSTERED ([Walkthrough_ID] ASC)
)
GO

CREATE TABLE [dbo].[WalkthroughSteps] (
    [WalkthroughStep_ID] int IDENTITY(1,1) NOT NULL,
    [Walkthrough_ID] int NULL,
    [StepOrder] smallint NULL,
    [StepName] nvarchar(255) NULL,
    [NotifyMachineGroup_ID] int NULL,
    [NotifyEvent_ID] int NULL,
    [SMachineID] nvarchar(255) NULL,
    [TimeoutMinutes] smallint NULL,
    [CommentRequirement] int NULL,
    CONSTRAINT [PK_WalkthroughSteps] PRIMARY KEY CLUSTERED ([WalkthroughStep_ID] ASC)
)
GO

CREATE TABLE [dbo].[Zones] (
    [Zone_ID] int IDENTITY(1,1) NOT NULL,
    [ZoneName] varchar(200) NULL,
    [Venue_ID] int NULL,
    [ZoneIdentifier] varchar(50) NULL,
    [ZoneNumber] int NULL,
    [NMConnection_ID] int NULL,
    [ShortName] varchar(50) NULL,
    [ImageName] varchar(100) NULL,
    [ImageBytes] varbinary(max) NULL,
    [WidthXMT] real NULL,
    [BreadthYMT] real NULL,
    [ZoneType] smallint NULL,
    CONSTRAINT [PK_Zones] PRIMARY KEY CLUSTERED ([Zone_ID] ASC)
)
GO

CREATE TABLE [dbo].[ZoneSequences] (
    [ZoneSequence_ID] int IDENTITY(1,1) NOT NULL,
    [StartNumber] int NULL,
    [EndNumber] int NULL,
    [Zone_ID] int NULL,
    [SequenceName] varchar(50) NULL,
    [ZSIdentifier] varchar(100) NULL,
    CONSTRAINT [PK_ZoneSequences] PRIMARY KEY CLUSTERED ([ZoneSequence_ID] ASC)
)
GO

-- ---------------------------------------------------------------------------------------------
-- Stored procedures called by the push API (030/032) and checked by the 028 mobile diagnostics.
-- Output text goes back in @serror: '' means success, except sp_LoginMobileApp, which answers
-- '<user name> Logged In'. Message status values are the AppStatusTypes bit flags (NMApp).
-- ---------------------------------------------------------------------------------------------

CREATE PROCEDURE [dbo].[sp_LoginMobileApp]
    @ServiceDevice_ID int,
    @NotifyGroups varchar(200),
    @Zones varchar(200),
    @User_ID int,
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @UserName varchar(50);
    DECLARE @NotifyEvents varchar(300);
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM NMUsers WHERE NMUser_ID = @User_ID)
    BEGIN
        SET @serror = 'User not found';
        RETURN 0;
    END
    IF NOT EXISTS (SELECT 1 FROM ServiceDevices WHERE ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Device not found';
        RETURN 0;
    END
    SELECT @UserName = NMUserName FROM NMUsers WHERE NMUser_ID = @User_ID;
    SELECT @NotifyEvents = STRING_AGG(CAST(NotifyEvent_ID AS varchar(10)), ',') FROM NotifyEvents
        WHERE NotifyGroup_ID IN (SELECT TRY_CAST(value AS int) FROM STRING_SPLIT(@NotifyGroups, ','));
    UPDATE ServiceDevices SET NMUser_ID = @User_ID WHERE ServiceDevice_ID = @ServiceDevice_ID;
    -- one login request row per user (UserAvailUpdates), picked up by the service; 1 = Login_Pending
    IF EXISTS (SELECT 1 FROM UserAvailUpdates WHERE NMUser_ID = @User_ID)
    BEGIN
        UPDATE UserAvailUpdates SET Zones = @Zones, NotifyGroups = @NotifyGroups, NotifyEvents = ISNULL(@NotifyEvents, ''),
            ServiceDevice_ID = @ServiceDevice_ID, Devices = CAST(@ServiceDevice_ID AS varchar(10)), LoginStatus = 1,
            BreakStatus = 0, DateTimeAdded = GETDATE()
        WHERE NMUser_ID = @User_ID;
    END
    ELSE
    BEGIN
        INSERT INTO UserAvailUpdates (NMUser_ID, Zones, NotifyGroups, NotifyEvents, ServiceDevice_ID, Devices, LoginStatus, BreakStatus, DateTimeAdded)
        VALUES (@User_ID, @Zones, @NotifyGroups, ISNULL(@NotifyEvents, ''), @ServiceDevice_ID, CAST(@ServiceDevice_ID AS varchar(10)), 1, 0, GETDATE());
    END
    SET @serror = CONCAT(@UserName, ' Logged In');
END
GO

CREATE PROCEDURE [dbo].[sp_LogOutUser]
    @ServiceDevice_ID int,
    @User_ID int,
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM NMUsers WHERE NMUser_ID = @User_ID)
    BEGIN
        SET @serror = 'User not found';
        RETURN 0;
    END
    IF NOT EXISTS (SELECT 1 FROM ServiceDevices WHERE ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Device not found';
        RETURN 0;
    END
    UPDATE ServiceDevices SET NMUser_ID = NULL WHERE ServiceDevice_ID = @ServiceDevice_ID AND NMUser_ID = @User_ID;
    -- 2 = Logout_Pending
    UPDATE UserAvailUpdates SET LoginStatus = 2, DateTimeAdded = GETDATE() WHERE NMUser_ID = @User_ID;
END
GO

CREATE PROCEDURE [dbo].[sp_GetNotifyEvents]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT NotifyEvent_ID, NotName FROM NotifyEvents ORDER BY NotName;
END
GO

CREATE PROCEDURE [dbo].[sp_GetSequenceNames]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT z.Zone_ID, z.ZoneName, s.SequenceName, CAST(ISNULL(s.StartNumber, 0) AS int) AS StartNumber,
        CAST(ISNULL(s.EndNumber, 0) AS int) AS EndNumber, s.ZoneSequence_ID
    FROM ZoneSequences s INNER JOIN Zones z ON z.Zone_ID = s.Zone_ID
    ORDER BY z.ZoneName, s.SequenceName;
END
GO

CREATE PROCEDURE [dbo].[sp_CreateCall]
    @Machine_ID int,
    @ZoneSequence_ID int,
    @NotifyEvent_ID int,
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @Zone_ID int;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM NotifyEvents WHERE NotifyEvent_ID = @NotifyEvent_ID)
    BEGIN
        SET @serror = 'Notify event not found';
        RETURN 0;
    END
    SELECT @Zone_ID = Zone_ID FROM ZoneSequences WHERE ZoneSequence_ID = @ZoneSequence_ID;
    IF @Zone_ID IS NULL
    BEGIN
        SET @serror = 'Zone sequence not found';
        RETURN 0;
    END
    INSERT INTO CurrentMessages (Machine_ID, Machine_IDString, ZoneSequence_ID, Zone_ID, NotifyEvent_ID, Time_Received, IsFinalised, IsNotified)
    VALUES (@Machine_ID, CAST(@Machine_ID AS varchar(50)), @ZoneSequence_ID, @Zone_ID, @NotifyEvent_ID, GETDATE(), 0, 0);
END
GO

CREATE PROCEDURE [dbo].[sp_AcknowledgeCall]
    @MobileAppMessage_ID int,
    @ServiceDevice_ID int,
    @NFCMachineId varchar(50),
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM MobileAppMessages WHERE MobileAppMessage_ID = @MobileAppMessage_ID AND ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Message not found';
        RETURN 0;
    END
    -- 64 = NFCAcknowledged
    UPDATE MobileAppMessages SET [Status] = ISNULL([Status], 0) | 64, NFCMachineId = @NFCMachineId
    WHERE MobileAppMessage_ID = @MobileAppMessage_ID;
    RETURN 1;
END
GO

CREATE PROCEDURE [dbo].[sp_NFC_CloseWithOutFurtherAction]
    @MobileAppMessage_ID int,
    @ServiceDevice_ID int,
    @NFCMachineId varchar(50),
    @contactType int,
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM MobileAppMessages WHERE MobileAppMessage_ID = @MobileAppMessage_ID AND ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Message not found';
        RETURN 0;
    END
    -- 512 = CloseCallNoFutherAction
    UPDATE MobileAppMessages SET [Status] = ISNULL([Status], 0) | 512, NFCMachineId = @NFCMachineId, ContactTypeChoice = @contactType
    WHERE MobileAppMessage_ID = @MobileAppMessage_ID;
    RETURN 1;
END
GO

CREATE PROCEDURE [dbo].[sp_NFC_CloseandComment]
    @MobileAppMessage_ID int,
    @ServiceDevice_ID int,
    @NFCMachineId varchar(50),
    @contactType int,
    @Comment nvarchar(500) = NULL,
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM MobileAppMessages WHERE MobileAppMessage_ID = @MobileAppMessage_ID AND ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Message not found';
        RETURN 0;
    END
    -- 256 = ClosedWithComment
    UPDATE MobileAppMessages SET [Status] = ISNULL([Status], 0) | 256, NFCMachineId = @NFCMachineId, ContactTypeChoice = @contactType,
        ClosingComment = @Comment
    WHERE MobileAppMessage_ID = @MobileAppMessage_ID;
    RETURN 1;
END
GO

CREATE PROCEDURE [dbo].[sp_NFC_Escalate]
    @MobileAppMessage_ID int,
    @ServiceDevice_ID int,
    @NFCMachineId varchar(50),
    @contactType int,
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM MobileAppMessages WHERE MobileAppMessage_ID = @MobileAppMessage_ID AND ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Message not found';
        RETURN 0;
    END
    -- 128 = Escalated
    UPDATE MobileAppMessages SET [Status] = ISNULL([Status], 0) | 128, NFCMachineId = @NFCMachineId, ContactTypeChoice = @contactType
    WHERE MobileAppMessage_ID = @MobileAppMessage_ID;
    RETURN 1;
END
GO

CREATE PROCEDURE [dbo].[sp_GetMobileAppDevices]
    @CurrentDeviceId int = 0
AS
BEGIN
    SET NOCOUNT ON;
    -- DeviceType 13 = MobileApp; 0 lists them all
    SELECT ServiceDevice_ID, DeviceName, CAST(ISNULL(AppDeviceType, 0) AS smallint) AS AppDeviceType
    FROM ServiceDevices
    WHERE DeviceType = 13 AND (@CurrentDeviceId = 0 OR ServiceDevice_ID = @CurrentDeviceId)
    ORDER BY DeviceName;
END
GO

CREATE PROCEDURE [dbo].[sp_GetAllMobileAppDevices]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT ServiceDevice_ID, DeviceName, AppDeviceToken, CAST(ISNULL(AppDeviceType, 0) AS smallint) AS AppDeviceType, AppUserId, NMUser_ID
    FROM ServiceDevices
    WHERE DeviceType = 13
    ORDER BY DeviceName;
END
GO

CREATE PROCEDURE [dbo].[sp_RegisterMobileApp]
    @ServiceDevice_ID int,
    @AppDeviceType int,
    @AppDeviceToken nvarchar(200),
    @AppUserId nvarchar(200),
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM ServiceDevices WHERE ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Register Device not found';
        RETURN 0;
    END
    IF ISNULL(@AppDeviceToken, '') = ''
    BEGIN
        SET @serror = 'Mobile token is required';
        RETURN 0;
    END
    UPDATE ServiceDevices SET AppDeviceToken = @AppDeviceToken, AppDeviceType = @AppDeviceType, AppUserId = @AppUserId
    WHERE ServiceDevice_ID = @ServiceDevice_ID;
END
GO

CREATE PROCEDURE [dbo].[sp_UnRegisterMobileApp]
    @ServiceDevice_ID int,
    @AppDeviceToken nvarchar(200),
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM ServiceDevices WHERE ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Device not found';
        RETURN 0;
    END
    UPDATE ServiceDevices SET AppDeviceToken = '', AppUserId = ''
    WHERE ServiceDevice_ID = @ServiceDevice_ID AND (ISNULL(@AppDeviceToken, '') = '' OR AppDeviceToken = @AppDeviceToken);
END
GO

CREATE PROCEDURE [dbo].[sp_UpdateDeviceSoundFile]
    @ServiceDevice_ID int,
    @SoundFileName nvarchar(60),
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM ServiceDevices WHERE ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Device not found';
        RETURN 0;
    END
    IF EXISTS (SELECT 1 FROM ServiceDAppDatas WHERE ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        UPDATE ServiceDAppDatas SET SoundFileName = @SoundFileName WHERE ServiceDevice_ID = @ServiceDevice_ID;
    END
    ELSE
    BEGIN
        INSERT INTO ServiceDAppDatas (ServiceDevice_ID, SoundFileName) VALUES (@ServiceDevice_ID, @SoundFileName);
    END
END
GO

CREATE PROCEDURE [dbo].[sp_GetCurrentMessages]
    @User_ID int,
    @ServiceDevice_ID int
AS
BEGIN
    SET NOCOUNT ON;
    -- open messages: none of CloseCall 4, RejectCall 8, TimeOut 16, Escalated 128, ClosedWithComment 256,
    -- CloseCallNoFutherAction 512, AcceptedByAnother 4096
    SELECT m.MobileAppMessage_ID AS MobileAppmessage_Id, CAST(ISNULL(m.ColourValue, 0) AS int) AS ColourValue,
        CAST(ISNULL(m.ActionEventType, 0) AS smallint) AS ActionEventType, CAST(ISNULL(m.[Status], 0) AS smallint) AS [Status],
        m.[Message], m.TimeSent, m.Machine_IDString AS Machine, z.ZoneName, m.FREvent_ID AS FRImageID
    FROM MobileAppMessages m LEFT JOIN Zones z ON z.Zone_ID = m.Zone_ID
    WHERE m.ServiceDevice_ID = @ServiceDevice_ID AND (m.NMUser_ID = @User_ID OR m.NMUser_ID IS NULL) AND m.TimeSent IS NOT NULL
        AND (ISNULL(m.[Status], 0) & 5020) = 0
    ORDER BY m.TimeSent DESC;
END
GO

CREATE PROCEDURE [dbo].[sp_GetMessagesSinceLogOn]
    @User_ID int,
    @ServiceDevice_ID int
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @since datetime;
    SELECT @since = MAX(DateTimeAdded) FROM UserAvailables WHERE NMUser_ID = @User_ID;
    IF @since IS NULL
        SELECT @since = MAX(DateTimeAdded) FROM UserAvailUpdates WHERE NMUser_ID = @User_ID AND LoginStatus IN (1, 4);
    IF @since IS NULL
        SET @since = '1900-01-01';
    SELECT m.MobileAppMessage_ID AS MobileAppmessage_Id, CAST(ISNULL(m.ColourValue, 0) AS int) AS ColourValue,
        CAST(ISNULL(m.ActionEventType, 0) AS smallint) AS ActionEventType, CAST(ISNULL(m.[Status], 0) AS smallint) AS [Status],
        m.[Message], m.TimeSent, m.Machine_IDString AS Machine, z.ZoneName, m.FREvent_ID AS FRImageID
    FROM MobileAppMessages m LEFT JOIN Zones z ON z.Zone_ID = m.Zone_ID
    WHERE m.ServiceDevice_ID = @ServiceDevice_ID AND (m.NMUser_ID = @User_ID OR m.NMUser_ID IS NULL) AND m.TimeSent >= @since
    ORDER BY m.TimeSent DESC;
END
GO

CREATE PROCEDURE [dbo].[sp_UpdateMessageStatus]
    @MobileAppmessage_Id int,
    @ServiceDevice_ID int,
    @StatusChange int,
    @reason nvarchar(500),
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM MobileAppMessages WHERE MobileAppMessage_ID = @MobileAppmessage_Id AND ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        SET @serror = 'Message not found';
        RETURN 0;
    END
    UPDATE MobileAppMessages SET [Status] = ISNULL([Status], 0) | @StatusChange, Reason = ISNULL(@reason, Reason)
    WHERE MobileAppMessage_ID = @MobileAppmessage_Id;
END
GO

CREATE PROCEDURE [dbo].[sp_GetNotifyGroups]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT NotifyGroup_ID, GroupName FROM NotifyGroups ORDER BY GroupName;
END
GO

CREATE PROCEDURE [dbo].[sp_GetZones]
AS
BEGIN
    SET NOCOUNT ON;
    SELECT Zone_ID, ZoneName FROM Zones ORDER BY ZoneName;
END
GO

CREATE PROCEDURE [dbo].[sp_GetUsersLoggedOut]
AS
BEGIN
    SET NOCOUNT ON;
    -- users with no login in place and none pending (1 = Login_Pending, 4 = Logged_In)
    SELECT CAST(u.NMUser_ID AS int) AS User_ID, u.NMUserName,
        (SELECT STRING_AGG(g.GroupName, ',') FROM NMUserUGroups ug INNER JOIN UserGroups g ON g.UserGroup_ID = ug.UserGroup_ID
         WHERE ug.NMUser_ID = u.NMUser_ID) AS UserGroups
    FROM NMUsers u
    WHERE NOT EXISTS (SELECT 1 FROM UserAvailables a WHERE a.NMUser_ID = u.NMUser_ID)
        AND NOT EXISTS (SELECT 1 FROM UserAvailUpdates x WHERE x.NMUser_ID = u.NMUser_ID AND x.LoginStatus IN (1, 4))
    ORDER BY u.NMUserName;
END
GO

CREATE PROCEDURE [dbo].[sp_UpdateUserNotifyGroups]
    @User_ID int,
    @NotifyGroups varchar(200),
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    DECLARE @NotifyEvents varchar(300);
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM UserAvailUpdates WHERE NMUser_ID = @User_ID)
    BEGIN
        SET @serror = 'User not found';
        RETURN 0;
    END
    SELECT @NotifyEvents = STRING_AGG(CAST(NotifyEvent_ID AS varchar(10)), ',') FROM NotifyEvents
        WHERE NotifyGroup_ID IN (SELECT TRY_CAST(value AS int) FROM STRING_SPLIT(@NotifyGroups, ','));
    -- 10 = Notifications_Changed_By_Groups
    UPDATE UserAvailUpdates SET NotifyGroups = @NotifyGroups, NotifyEvents = ISNULL(@NotifyEvents, ''), LoginStatus = 10, DateTimeAdded = GETDATE()
    WHERE NMUser_ID = @User_ID;
END
GO

CREATE PROCEDURE [dbo].[sp_UpdateUserZones]
    @User_ID int,
    @Zones varchar(200),
    @serror varchar(255) OUTPUT
AS
BEGIN
    SET NOCOUNT ON;
    SET @serror = '';
    IF NOT EXISTS (SELECT 1 FROM UserAvailUpdates WHERE NMUser_ID = @User_ID)
    BEGIN
        SET @serror = 'User not found';
        RETURN 0;
    END
    -- 11 = Zones_Changed
    UPDATE UserAvailUpdates SET Zones = @Zones, LoginStatus = 11, DateTimeAdded = GETDATE() WHERE NMUser_ID = @User_ID;
END
GO

CREATE PROCEDURE [dbo].[sp_GetAppDeviceToken]
    @CurrentDeviceId int = 0
AS
BEGIN
    SET NOCOUNT ON;
    SELECT d.ServiceDevice_ID, d.DeviceName, d.AppDeviceToken, CAST(ISNULL(d.AppDeviceType, 0) AS smallint) AS AppDeviceType, a.SoundFileName
    FROM ServiceDevices d LEFT JOIN ServiceDAppDatas a ON a.ServiceDevice_ID = d.ServiceDevice_ID
    WHERE (@CurrentDeviceId = 0 OR d.ServiceDevice_ID = @CurrentDeviceId) AND ISNULL(d.AppDeviceToken, '') <> '';
END
GO

CREATE PROCEDURE [dbo].[sp_Heartbeat]
    @ServiceDevice_ID int
AS
BEGIN
    SET NOCOUNT ON;
    IF EXISTS (SELECT 1 FROM MobileHeartbeats WHERE ServiceDevice_ID = @ServiceDevice_ID)
    BEGIN
        UPDATE MobileHeartbeats SET WriteTime = GETDATE() WHERE ServiceDevice_ID = @ServiceDevice_ID;
    END
    ELSE
    BEGIN
        INSERT INTO MobileHeartbeats (ServiceDevice_ID, WriteTime) VALUES (@ServiceDevice_ID, GETDATE());
    END
    SELECT CAST(@ServiceDevice_ID AS int) AS ServiceDevice_ID;
END
GO
