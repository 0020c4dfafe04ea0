Imports NMApp.Reports

Namespace Reports
    Public Interface IREportInfoBase
        Property ReportType() As ReportTypes
    End Interface

    ''' <summary>
    ''' Values run 1 to 14 without gaps; Average_Call_Times is 1 here but 9 in AlertTypes.
    ''' </summary>
    Public Enum ReportTypes
        Average_Call_Times = 1
        Call_Counts = 2
        Escalation_Counts = 3
        Call_Percentages = 4
        Closed_Calls = 5
        Attendant_Events = 6
        Products = 7
        Sensor = 8
        CountMeZone = 9
        CountMe_Device = 10
        Close_Call_Data = 11
        Call_Details = 12
        Attendant_Response_Times = 13
        MemberVisits = 14


    End Enum

    Public Enum ReportParts
        All = 1
        Chart_and_Details = 2
        Chart_and_Summary = 3
        Chart_Only = 4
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
    End Interface


    ''' <summary>
    ''' Times, counts and IDs are all typed as String here, not Date or numeric.
    ''' </summary>
    Public Interface IMessgeData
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
