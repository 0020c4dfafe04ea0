' Holds the people-count report settings as a ReportInfo subclass that serves as its own RI.
' IsDaily reuses ReservedInt, and the ReportType getter is fixed to CountmeData. Saving and
' loading go through the nested Serialdata, which copies a subset of fields to and from a fixed
' file. Fields it does not copy, such as ReportPeriod, BFailCount, SE and Isedit, come back as
' defaults after a load.
Imports NMApp

Namespace NewStuff
Public Class CountmeReportInfo2
    Inherits DAL.OBJ.ReportInfo
    Implements IReportInfo

    Public Enum DailyOrNonDaily
        Daily = 1
        NonDaily = 2
    End Enum

    Public Property IsDaily As DailyOrNonDaily
        Get
            ' An unset ReservedInt of 0 reads as NonDaily. Any other value is cast without
            ' checking, so 1 is Daily, 2 is NonDaily, and other integers pass through unchanged.
            If ReservedInt = 0 Then
                Return DailyOrNonDaily.NonDaily
            Else
                Return DirectCast(ReservedInt, DailyOrNonDaily)
            End If
        End Get
        Set
            ReservedInt = Value
        End Set
    End Property

    Public Sub New()
        BFailCount = 0
        ' The default is to show both summary and details.
        ShowParts = Reports.ReportParts.boths
    End Sub
    Public Sub New(ri As DAL.OBJ.ReportInfo)
        BFailCount = 0
        ShowParts = Reports.ReportParts.boths
        _ReportType = ri.ReportType
        ZoneInts = ri.ZoneInts
        ShowDetails = ri.ShowDetails
        TimeGrouping = ri.TimeGrouping
        ' Overrides the boths default set above with ri's value.
        ShowParts = ri.ShowParts
        ' A source ReservedInt of 0 is stored as 0, so the getter still reads it as NonDaily.
        IsDaily = DirectCast(ri.ReservedInt, DailyOrNonDaily)
        SummaryPeriod = ri.SummaryPeriod
        ReportPeriod = ri.ReportPeriod
    End Sub

    Public Property BFailCount As Integer Implements IReportInfo.BFailCount

    Public ReadOnly Property RI As DAL.OBJ.ReportInfo Implements IReportInfo.RI
        Get
            Return Me
        End Get
    End Property

    Public Property Isedit As Boolean

    Public Overrides Property ShowParts As Reports.ReportParts

    Public Overloads Overrides Property ReportType As Reports.ReportTypes Implements IReportInfo.ReportType
        Get
            ' Always reports CountmeData, whatever the setter stored in _ReportType.
            Return Reports.ReportTypes.CountmeData
        End Get
        Set(value As Reports.ReportTypes)
            _ReportType = value
        End Set
    End Property

    Public Property SE As DevReportSettings.IStartEndTimes Implements IReportInfo.SE

    Public Function GetZoneInts() As List(Of Integer)
        ' ZoneInts is kept as a string, and each call parses it into a new list of zone IDs.
        Dim lstz As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(ZoneInts)
        Return lstz
    End Function
    Public Shared Function deserialise(ByRef serr As String) As CountmeReportInfo2
        Return Serialdata.deserialise(serr)
    End Function
    Public Sub serialise(ByRef serr As String) Implements IReportInfo.Serialise
        Serialdata.Serialise(Me, serr)

    End Sub

    ''' <summary>
    ''' A flat copy used for persistence; when a field is absent from the file, the initializers
    ''' below supply its default.
    ''' </summary>
    Class Serialdata
        Public Sub New(ri As CountmeReportInfo2)
            ' ri.ReportType always returns CountmeData, so that is the value saved.
            _ReportType = ri.ReportType
            ZonePKs = ri.ZoneInts
            ShowDetails = ri.ShowDetails
            TimeGrouping = ri.TimeGrouping
            ShowParts = ri.ShowParts
            IsDaily = ri.IsDaily
            SummaryPeriod = ri.SummaryPeriod
        End Sub
        ''' <summary>
        ''' One fixed file, so each save replaces the previous settings.
        ''' </summary>
        Friend Shared _ser As New CR.Serialisation.XMLSerialise("LastSerialCountMeReportInfo.dat")
        Public Property TimeGrouping As Integer
        Public Property ShowParts As Reports.ReportParts = Reports.ReportParts.boths
        Property ShowDetails As Boolean
        Property ZonePKs As String = ""

        Property IsDaily As DailyOrNonDaily = DailyOrNonDaily.NonDaily
        Public Property ReportType As Reports.ReportTypes
        Public Property SummaryPeriod As Reports.CmeReportperiods = Reports.CmeReportperiods.OneDayeach

        Public Shared Sub Serialise(parent As CountmeReportInfo2, ByRef serr As String)
            Dim sd As Serialdata = New Serialdata(parent)
            _ser.Serialise(sd)
            serr = _ser.serr
        End Sub
        Public Shared Function deserialise(ByRef serr As String) As CountmeReportInfo2
            Dim sd As Serialdata = _ser.Deserialise(Of Serialdata)
            Return sd.GetCMRmi()
        End Function

        Public Function GetCMRmi() As CountmeReportInfo2
            ' A fresh instance, so SE, BFailCount and ReportPeriod keep their defaults and must be
            ' set by the caller.
            Dim ri As New CountmeReportInfo2
            With ri
                ._ReportType = ReportType
                .ZoneInts = ZonePKs
                .ShowDetails = ShowDetails
                .TimeGrouping = TimeGrouping
                .ShowParts = ShowParts
                .IsDaily = IsDaily
                .SummaryPeriod = SummaryPeriod
            End With

            Return ri
        End Function
    End Class
End Class
End Namespace
