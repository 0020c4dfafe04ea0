-- Schema of the archive database (SelbeNorArchive, registry value Archiving\ArchivingDatabase):
-- the archive-table index SensorTables and the first archive copies of MessageDatas and SensorDatas.
-- Archive copies keep the live keys (inserted with InsertPK), so their keys are not IDENTITY columns;
-- further copies are created by the archiving code in the same layout.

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

CREATE TABLE [dbo].[MessageDatas] (
    [MessageData_ID] bigint NOT NULL,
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

CREATE TABLE [dbo].[SensorDatas] (
    [SensorData_ID] bigint NOT NULL,
    [Time_Received] datetime NULL,
    [CurrentLevel] real NULL,
    [AnaSensor_ID] int NULL,
    [BatteryLevel] real NULL,
    [KState] varchar(10) NULL,
    CONSTRAINT [PK_SensorDatas] PRIMARY KEY CLUSTERED ([SensorData_ID] ASC)
)
GO
