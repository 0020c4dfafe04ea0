Imports DAL.ArchOld.Objects.SqlDirect

''' <summary>
''' A call report's settings with its period (MDFilter.se), the calls read for it and the rows
''' built from them.
''' </summary>
Public Class ReportInfoRI
    Inherits OverrideObjects.RILogic
    Implements IReportInfo

    Private _ri As DAL.OBJ.ReportInfo

    Public MDFilter As DAL.MDReportFilter
    Public lstMessage As List(Of MessageDataDirect)
    Public ResultList As IList
    Public ExtraList As IList

    Public Sub New()
        MDFilter = New DAL.MDReportFilter(Me, New DevReports.DevStartEndDates)
    End Sub

    ''' <summary>
    ''' Copies the stored row's settings and key. RI stays the stored row, so the service saves to it.
    ''' </summary>
    Public Sub New(ri As DAL.OBJ.ReportInfo)
        MyBase.New(ri)
        PrimaryKey = ri.PrimaryKey
        _ri = ri
        MDFilter = New DAL.MDReportFilter(Me, New DevReports.DevStartEndDates)
    End Sub

    Public ReadOnly Property RI As DAL.OBJ.ReportInfo Implements IReportInfo.RI
        Get
            If _ri Is Nothing Then Return Me
            Return _ri
        End Get
    End Property

    Public Property SE As DevReportSettings.IStartEndTimes Implements IReportInfo.SE
        Get
            Return MDFilter.se
        End Get
        Set(value As DevReportSettings.IStartEndTimes)
            MDFilter.se = value
        End Set
    End Property

    Public Property ReportTypeRI As NMApp.Reports.ReportTypes Implements IReportInfo.ReportType
        Get
            Return ReportType
        End Get
        Set(value As NMApp.Reports.ReportTypes)
            ReportType = value
        End Set
    End Property

    Public Property BFailCount As Integer Implements IReportInfo.BFailCount

    ''' <summary>
    ''' The chosen escalation groups and escalation levels as keys.
    ''' </summary>
    Public ReadOnly Property pkEgroupints As List(Of Integer)
        Get
            Return CR.PropertyConverter.GetIntlistFromString(EscGroupInts)
        End Get
    End Property

    Public ReadOnly Property esclevelInts As List(Of Integer)
        Get
            Return CR.PropertyConverter.GetIntlistFromString(ESCInts)
        End Get
    End Property

    ''' <summary>
    ''' Call reports keep their settings in the database, so there is nothing to write here.
    ''' </summary>
    Public Sub Serialise(ByRef serr As String) Implements IReportInfo.Serialise
        serr = ""
    End Sub

    ''' <summary>
    ''' For example "Call Counts , Zone".
    ''' </summary>
    Public Function GetTitle(sep As String) As String
        Dim str = ReportTypeString
        If GroupingString <> "" Then str &= sep & GroupingString
        Return str
    End Function

    Public Function GetZoneandDaysFilter(sep As String) As String
        Return DataSourceBuilding.MessageDataDirectFiller.Inst.GetZoneNames(Me) & sep & DayFilter("All Days")
    End Function

    Public Function GeteventFilterString() As String
        Return DataSourceBuilding.MessageDataDirectFiller.Inst.GetNEventnames(Me)
    End Function

    Public Function GetTierFilter(sep As String) As String
        Return DataSourceBuilding.MessageDataDirectFiller.Inst.GetTiernames(Me).Replace(",", sep)
    End Function

    ''' <summary>
    ''' The chosen notification types as one CSV cell, or "" when all are chosen.
    ''' </summary>
    Public Function GetNotfyCSVFilterString() As String
        If NotifyInts = "" Then Return ""
        Return GeteventFilterString().Replace(",", " | ")
    End Function

    ''' <summary>
    ''' The chosen attendant events, then the days.
    ''' </summary>
    Public ReadOnly Property AttendantEventNamesandDays As String
        Get
            Dim evs = "All Events"
            If AppEventInts <> "" Then evs = DORMERIX.Utilities.EnumHolder.GetNamesFromChosenstring(Of NMApp.Reports.AppEvents)(AppEventInts, evs)
            Return evs & "," & DayFilter("All Days")
        End Get
    End Property

    ''' <summary>
    ''' The report type and period, e.g. "CallCount_2024_03_01_00_00_to_2024_03_02_00_00".
    ''' </summary>
    Public Shared Function GetEasySortFileName(rir As IReportInfo) As String
        Return rir.ReportType.ToString & "_" & rir.SE.GetEasySortFileName
    End Function
End Class
