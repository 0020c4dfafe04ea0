Imports NMApp.Reports

Namespace Reports
    ''' <summary>
    ''' Four members have enum types: ReportTypes, CmeReportperiods, ReportParts and DateInterval.
    ''' The rest are Boolean, String or Integer, so Month's type does not limit its range.
    ''' </summary>
    Public Interface IREportInfoBase
        Property ReportType() As ReportTypes
        Property ReservedBool As Boolean
        Property Filter As String
        Property SummaryPeriod As CmeReportperiods
        Property ReservedInt As Integer
        Property ShowParts As ReportParts
        Property ShowDetails As Boolean
        Property UserGroups As String
        Property Month As Integer
        ''' <summary>
        ''' DateInterval is the Visual Basic enum also taken by DateAdd and DateDiff.
        ''' </summary>
        Property ReportInterval As DateInterval
        Property IncludeOnlyMembers As Boolean
        Property ShowOnlyMachineGroupCancellations As Boolean
    End Interface

    ''' <summary>
    ''' Values run 0 to 39 (29 and 30 unused); Average_Call_Times is 1 here but 9 in AlertTypes. A name set
    ''' equal to another member is another name of that report. Names stand in value order, each first name
    ''' where Mono's ToString finds it, so titles and file names read Average_Call_Times, Products, ...
    ''' </summary>
    Public Enum ReportTypes
        ''' <summary>
        ''' Ignored is 0, so a report type that was never set reads as Ignored.
        ''' </summary>
        Ignored = 0
        ''' <summary>
        ''' CallTimes, AverageCallChart, AverageTimes and Average_Call_Handling_Time all equal
        ''' Average_Call_Times (1), so they compare equal to it.
        ''' </summary>
        CallTimes = Average_Call_Times
        AverageCallChart = Average_Call_Times
        AverageTimes = Average_Call_Times
        Average_Call_Times = 1
        Average_Call_Handling_Time = Average_Call_Times
        ''' <summary>
        ''' CallCounts, CallCount and CallVolume all hold Call_Counts' value, 2.
        ''' </summary>
        CallCounts = Call_Counts
        Call_Counts = 2
        CallCount = Call_Counts
        CallVolume = Call_Counts
        ''' <summary>
        ''' Six names share 3: Escalation_Counts and the five aliases after it.
        ''' </summary>
        Escalation_Counts = 3
        Escalations = Escalation_Counts
        EscalatedCallCount = Escalation_Counts
        Escalation_Report = Escalation_Counts
        EscalationGrphics = Escalation_Counts
        EscalationStats = Escalation_Counts
        ''' <summary>
        ''' Five names share 4.
        ''' </summary>
        Call_Percentages = 4
        CallPercentages = Call_Percentages
        CallPercentageChart = Call_Percentages
        CallPercent = Call_Percentages
        Percentage_of_Calls = Call_Percentages
        ''' <summary>
        ''' Six names share Closed_Calls' value, 5, from Cancels down to CancelReport.
        ''' </summary>
        Cancels = Closed_Calls
        Closed_Calls = 5
        CancelledCalls = Closed_Calls
        CallCancel = Closed_Calls
        Cancelled_Calls = Closed_Calls
        CancelReport = Closed_Calls
        ''' <summary>
        ''' Six names share 6, from ReportAppEvent down to ActivityTimeline.
        ''' </summary>
        ReportAppEvent = Attendant_Events
        Attendant_Events = 6
        AttendantEvents = Attendant_Events
        ApplicationEvent = Attendant_Events
        Attendant_Event_Report = Attendant_Events
        ActivityTimeline = Attendant_Events
        ''' <summary>
        ''' Seven names share 7, including EXPORTED_ENERGY_FIELD and RateReport.
        ''' </summary>
        ProductReport = Products
        Products = 7
        MyProductReport = Products
        CallProduct = Products
        Product_Sold = Products
        EXPORTED_ENERGY_FIELD = Products
        RateReport = Products
        ''' <summary>
        ''' Sensor 8 has three other names.
        ''' </summary>
        Sensor = 8
        SensorTimeline = Sensor
        SensorReport = Sensor
        SensorReportNew = Sensor
        ''' <summary>
        ''' Eight names share CountMeZone's value, 9.
        ''' </summary>
        CmeSitesinZones = CountMeZone
        CounterReport = CountMeZone
        CountMeZone = 9
        CountmeReportsingle = CountMeZone
        CountMeReportNew = CountMeZone
        CountMeReport = CountMeZone
        CMeData = CountMeZone
        CountmeData = CountMeZone
        ''' <summary>
        ''' Five names share 10.
        ''' </summary>
        CountMe_Device = 10
        countMeDevice = CountMe_Device
        DeviceReport = CountMe_Device
        CmeDeviceReport = CountMe_Device
        CMDReportNew = CountMe_Device
        ''' <summary>
        ''' eventlevelstyle is the only other name for Close_Call_Data, 11.
        ''' </summary>
        eventlevelstyle = Close_Call_Data
        Close_Call_Data = 11
        ''' <summary>
        ''' Three other names share Call_Details' value, 12.
        ''' </summary>
        CallDetailsReport = Call_Details
        MsgDetailsReport = Call_Details
        Call_Details = 12
        CalibReportDetail = Call_Details
        ''' <summary>
        ''' Four names share 13, and the four names after them share 14.
        ''' </summary>
        AttendantReports = Attendant_Response_Times
        Attendant_Response_Times = 13
        AttendantResponseTime = Attendant_Response_Times
        NmAttendantperformance = Attendant_Response_Times
        ActivityReports = MemberVisits
        RIvsitors = MemberVisits
        MemberActivity = MemberVisits
        MemberVisits = 14
        ''' <summary>
        ''' From Walkthroughs on, each name has its own value, rising by one up to 28 and again from
        ''' 31 to TierReport 39.
        ''' </summary>
        Walkthroughs = 15
        CModuleReport = 16
        CellReport = 17
        CModuleNetReport = 18
        SensorNetReport = 19
        CountMeNetReport = 20
        GroupEscalations = 21
        Escalation_Summary = 22
        PanicReport = 23
        CorrectiveMaintenance = 24
        MainLog = 25
        AudioRecording = 26
        STAT_PLANT = 27
        LOAD_DISTRIBUTION = 28
        CallPercentageWeek = 31
        NotesTab = 32
        RepeatAlarms = 33
        ActiveAlertsReportMessageItem = 34
        NotificationMessageList = 35
        NOTIFICATION_SUMMARY = 36
        ManualRemove = 37
        Unfinalised = 38
        TierReport = 39
    End Enum

    ''' <summary>
    ''' ReportParts has no 0 member, so a default value matches no choice. The lowercase names
    ''' repeat 1 to 4 in order.
    ''' </summary>
    Public Enum ReportParts
        All = 1
        Chart_and_Details = 2
        Chart_and_Summary = 3
        Chart_Only = 4
        boths = All
        details = Chart_and_Details
        summary = Chart_and_Summary
        none = Chart_Only
    End Enum


    ''' <summary>
    ''' Adds a DisplaySelected flag to the inherited interface.
    ''' </summary>
    Public Interface IDisplaySelected
        Inherits GPI.IPK
        Property DisplaySelected() As Boolean
    End Interface
End Namespace


Namespace Reports
    ''' <summary>
    ''' Both restrictions are read-only to consumers.
    ''' </summary>
    Public Interface IDataRestriction
        ReadOnly Property OnlyFinalisedandNotifiedCalls() As Boolean
        ReadOnly Property OnlyManualRemove() As Boolean
        ''' <summary>
        ''' ReportType uses the same ReportTypes values as the read-write ReportType of
        ''' IREportInfoBase.
        ''' </summary>
        ReadOnly Property ReportType As ReportTypes
    End Interface


    ''' <summary>
    ''' Times, counts and IDs are all typed as String here, not Date or numeric.
    ''' </summary>
    Public Interface IMessgeData
        ''' <summary>
        ''' Because these are Strings, the type does not reject empty or badly formed times and IDs.
        ''' Converting them to dates or numbers is left to the code that reads them.
        ''' </summary>
        Property Time_Received() As String
        Property Time_Notified() As String
        Property TimeFinalised() As String
        Property Escalations() As String
        Property UserAvailable_ID() As String
        Property ZoneSequence_ID() As String
        Property MemberName() As String
        Property NotifyEvent_ID() As String
        Property MemberGroup_ID() As String
        Property ProductName() As String
        Property Machine_ID() As String

    End Interface
End Namespace
