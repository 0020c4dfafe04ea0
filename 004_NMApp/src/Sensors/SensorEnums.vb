Namespace Sensors

    ''' <summary>
    ''' Values 2 and 3 match SocketType and the IP members of ConnectionType.
    ''' </summary>
    Public Enum SensorConnectionType

        ''' <summary>
        ''' Base 1 is declared last, and there is no 0 member, so a default value matches no
        ''' connection type.
        ''' </summary>
        IP_Connection_Client = 2
        IP_Connection_Server = 3
        Base = 1
    End Enum

    Public Enum SensorConnectionStatus
        ''' <summary>
        ''' Closed is 0, so an unset status reads as Closed, which is also named NONE.
        ''' </summary>
        Closed = 0
        Connected = 1

        Our_Client_Connection_Fail = 2


        Data_TimeOut = 3

        Their_Client_Connect_TimeOut = 4

        Their_Client_Connection_Fail = 5
        ''' <summary>
        ''' NONE, NOT_CONNECTED and NOT_RECEIVING_DATA equal 0, 2 and 3. UNKNOWN 6 comes after the
        ''' last failure value, 5.
        ''' </summary>
        NONE = Closed
        NOT_CONNECTED = Our_Client_Connection_Fail
        NOT_RECEIVING_DATA = Data_TimeOut
        UNKNOWN = 6
    End Enum

    ''' <summary>
    ''' OK 1, Sensor_Fail 3 and No_SensorData 99 share values with SensorState.
    ''' </summary>
    Public Enum SensorError
        OK = 1
        Com_Error = 2
        Sensor_Fail = 3
        Connected_Waiting = 4
        Waiting = 5
        No_Service = 6
        Not_Connected = 7
        Scan_Fail = 8
        No_SensorData = 99
        ''' <summary>
        ''' No_Error and None both equal OK, so success is 1, and a default 0 matches no SensorError
        ''' name.
        ''' </summary>
        No_Error = OK
        None = OK
        NoService = No_Service
        notinservice = No_Service
        ShortCircuit = 9
    End Enum
    Public Enum SensorState

        ''' <summary>
        ''' Not_set 0 is the default, and SensorState has no name for value 2.
        ''' </summary>
        Fail = 3
        OK = 1
        NoData = 99
        Not_set = 0
        SensorGood = OK
        SensorFailed = Fail
        Smoke_Fail = 4
        Not_Inuse = 5
        Spare = Not_Inuse
    End Enum

    ''' <summary>
    ''' Declared from high alarm down to low alarm; Unknown is 6.
    ''' </summary>
    Public Enum StateArea
        HighAlarm = 1
        HighAlarmInDeadBand = 2
        Normal = 3
        LowAlarmInDeadBand = 4
        LowAlarm = 5
        Unknown = 6
        Not_set = 0
        ''' <summary>
        ''' These names repeat HighAlarm through Unknown one for one. [error] is in brackets because
        ''' Error is a Visual Basic keyword.
        ''' </summary>
        UHighZone = HighAlarm
        HighDead = HighAlarmInDeadBand
        NormalZone = Normal
        LowDead = LowAlarmInDeadBand
        LowerZone = LowAlarm
        [error] = Unknown
        ErrHigh = 7
        ErrLow = 8
    End Enum


    ''' <summary>
    ''' HighHigh is 5, after NoRead, so numeric order does not follow alarm level.
    ''' </summary>
    Public Enum AlarmState
        Low = 1
        High = 2
        Normal = 3
        NoRead = 4
        HighHigh = 5
        Unknown = 6
        Notset = 0
        LowAlarm = Low
        HighAlarm = High
        ''' <summary>
        ''' High 2 has three other names, just as HighHigh 5 has Critical, RedAlarm and Alarm.
        ''' </summary>
        OrangeAlarm = High
        Warning = High
        NoAlarm = Normal
        NoData = NoRead
        Critical = HighHigh
        RedAlarm = HighHigh
        Alarm = HighHigh
        ''' <summary>
        ''' ErrLVlUnset equals Unknown 6. The values 7 to 11 after it have no other names, and
        ''' Notset 0 is the default.
        ''' </summary>
        ErrLVlUnset = Unknown
        FailCunt = 7
        Not_Inuse = 8
        Unacknowledged = 9
        Alarm1 = 10
        Alarm2 = 11
    End Enum

    ''' <summary>
    ''' OK is 3, not 1 as in SensorState.
    ''' </summary>
    Public Enum BatteryState

        ''' <summary>
        ''' BatteryState has no 0 member, so a default value matches no battery state.
        ''' </summary>
        OK = 3
        Low = 1
        Offline = 2
        NoRead = Offline
        Critical = 4
    End Enum

    Public Enum AcknowlegedState
        ''' <summary>
        ''' Notset 0 is the default, and every other name equals 1 or 2, giving three distinct
        ''' values.
        ''' </summary>
        Not_Acknowledged = 1
        Acknowledged = 2
        Notset = 0
        Unack = Not_Acknowledged
        NOT_ACK = Not_Acknowledged
        No = Not_Acknowledged
        Unacknowledgedx = Not_Acknowledged
        UnAkknowledged = Not_Acknowledged
        Ack = Acknowledged
        ACKNOWLEGED = Acknowledged
        ACK_RECEIVED = Acknowledged
        Yes = Acknowledged
    End Enum
End Namespace

Namespace Sensors.CountMe

    ''' <summary>
    ''' The thresholds are plain Integers, so nothing here keeps HighHighAlarm above HighAlarm or
    ''' LowAlarm below them.
    ''' </summary>
    Public Interface ICountAlarmObject
        Property HighHighAlarm As Integer
        Property HighAlarm As Integer
        Property DeadBand As Integer
        Property LowAlarm As Integer

        Property AcknowledgedState() As AcknowlegedState
        ReadOnly Property ZoneId As Integer


    End Interface
    Public Enum CMAlertTypes
        Critical = 1
        Warning = 2
        Low = 3
        ''' <summary>
        ''' GoningHigh and GoningLow equal Critical 1 and Low 3. NoLongerAlarm 4 has no other name.
        ''' </summary>
        GoningHigh = Critical
        GoningLow = Low
        NoLongerAlarm = 4
    End Enum
    ''' <summary>
    ''' There is no 0 member, so a default value matches neither choice.
    ''' </summary>
    Public Enum ZoneCountChangeType
        From_Counts = 1
        User = 2

    End Enum
    ''' <summary>
    ''' NoDeadband is 0; HighHigh 1 to Low 3 runs in the reverse order of StateChanges.
    ''' </summary>
    Public Enum DeadBandState
        NoDeadband = 0
        HighHigh = 1
        High = 2
        Low = 3
    End Enum
    Public Enum NotScript
        Zone_Name = 1
        Current_Count = 2
        Critical_Difference = 3
        Critical_level = 4
        Warning_Level = 5
        ''' <summary>
        ''' These names repeat the five values above. Count_Remaining and
        ''' Count_Above_or_Below_Critical both equal Critical_Difference, 3.
        ''' </summary>
        Count_Value = Current_Count
        Count_Above_or_Below_Critical = Critical_Difference
        Count_Remaining = Critical_Difference
        High_High_Alarm = Critical_level
        High_Alarm = Warning_Level
        LEEWayLevel = Warning_Level
    End Enum

    ''' <summary>
    ''' Low 1 to HighHigh 4 rise with the count level; No_Change is 0.
    ''' </summary>
    Public Enum StateChanges
        No_Change = 0
        HighHigh = 4
        High = 3
        Normal = 2
        Low = 1
        None = No_Change
        ''' <summary>
        ''' WarningAlarm and GoingHigh both equal High 3, and NoLongerAlarm and ReturnToNormal both
        ''' equal Normal 2.
        ''' </summary>
        CriticalAlarm = HighHigh
        WarningAlarm = High
        GoingHigh = High
        GoingLow = Low
        NoLongerAlarm = Normal
        ReturnToNormal = Normal
    End Enum

    Public Interface IFlowResultString
        ReadOnly Property FlowResultString() As String
    End Interface
End Namespace
