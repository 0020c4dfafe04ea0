' Carries the settings of a count report, either built fresh or copied from a stored ReportInfo
' record, and writes them back to such a record. The constructor taking a ReportInfo keeps it, so
' Isedit is True and UpdateRi() later writes edits back into that same record. GetReportInfo
' instead fills a new record. Serialise and deserialise save and load the last-used settings
' through one shared XMLSerialise file. The nested Serialdata is a smaller snapshot without RI or
' SE, saved to its own file.
Imports CR
Imports CR.Serialisation
Imports DevReports
Imports DevReportSettings
Imports DAL.OBJ
Imports NMApp.Reports
Namespace NewStuff
Public Class CountmeReportInfo
    Implements IReportInfo

    Public Enum DailyOrNonDaily
        Daily = 1
        NonDaily = 2
    End Enum
    ''' <summary>
    ''' Stored in ReportInfo.ReservedInt as its integer value, 1 for Daily or 2 for NonDaily.
    ''' </summary>
    Property IsDaily As DailyOrNonDaily = DailyOrNonDaily.NonDaily
    Property SummaryPeriod As CmeReportperiods = CmeReportperiods.MinMaxAvg
    Private _ri As ReportInfo

    Sub New()

        BFailCount = 0
    End Sub
    Sub New(ri As ReportInfo)
        _ri = ri
        ' Sets the backing field of SE to a new DevStartEndDates rather than taking dates from the
        ' record.
        _SE = New DevStartEndDates
        _ReportType = ri.ReportType
        ZonePKs = ri.ZoneInts
        ShowDetails = ri.ShowDetails
        TimeGrouping = ri.TimeGrouping
        ShowParts = ri.ShowParts
        ' A stored 0 is not a member of the enum, so it is read as NonDaily; 1 gives Daily and 2
        ' gives NonDaily.
        IsDaily = If(ri.ReservedInt = 0, DailyOrNonDaily.NonDaily, CType(ri.ReservedInt, DailyOrNonDaily))
        SummaryPeriod = ri.SummaryPeriod

    End Sub
    Public Property TimeGrouping As Integer
    Property BFailCount As Integer Implements IReportInfo.BFailCount

    Public ReadOnly Property RI As ReportInfo Implements IReportInfo.RI
        Get
            Return _ri
        End Get
    End Property

    ReadOnly Property Isedit As Boolean
        Get
            Return _ri IsNot Nothing
        End Get
    End Property
    Public Property ShowParts As ReportParts = ReportParts.All

    Public Property ShowDetails As Boolean

    Public Property ZonePKs As String = ""

    Public Sub Serialise(ByRef serr As String) Implements IReportInfo.Serialise
        _ser.Serialise(Me)
        serr = _ser.serr
    End Sub
    ''' <summary>
    ''' Shared by every instance, so all of them read and write one file; serr receives the
    ''' serializer's error text after each call.
    ''' </summary>
    Private Shared _ser As New XMLSerialise("LastCountMeReportInfo.dat")

    Shared Function deserialise(ByRef serr As String) As CountmeReportInfo
        Dim res As CountmeReportInfo = _ser.Deserialise(Of CountmeReportInfo)()
        serr = _ser.serr
        Return res
    End Function

    Property ReportType As ReportTypes = ReportTypes.CMeData Implements IReportInfo.ReportType

    Property SE As IStartEndTimes Implements IReportInfo.SE


    Public Function GetZoneInts() As List(Of Integer)
        Dim lst As List(Of Integer) = PropertyConverter.GetIntlistFromString(ZonePKs)
        Return lst
    End Function
    ''' <summary>
    ''' Fills a new record, leaving the one given to the constructor untouched.
    ''' </summary>
    Function GetReportInfo() As ReportInfo
        Dim ri As New ReportInfo
        UpdateRi(ri)
        Return ri
    End Function
    ''' <summary>
    ''' Writes into the record passed to the constructor, the one Isedit checks.
    ''' </summary>
    Sub UpdateRi()
        UpdateRi(_ri)
    End Sub
    Private Sub UpdateRi(ri As ReportInfo)
        ri.ReportType = ReportType
        ri.ShowParts = ShowParts
        ri.ShowDetails = ShowDetails
        ri.ZoneInts = ZonePKs
        ri.TimeGrouping = TimeGrouping
        ' Writes the enum's integer, which the constructor turns back into IsDaily.
        ri.ReservedInt = IsDaily
        ri.SummaryPeriod = SummaryPeriod
    End Sub
    ''' <summary>
    ''' Copies only the plain settings, so it can be saved without the ReportInfo or date objects.
    ''' </summary>
    Public Class Serialdata
        Public Sub New(ri As CountmeReportInfo)
            _ReportType = ri.ReportType
            ZonePKs = ri.ZonePKs
            ShowDetails = ri.ShowDetails
            TimeGrouping = ri.TimeGrouping
            ShowParts = ri.ShowParts
            IsDaily = ri.IsDaily
            SummaryPeriod = ri.SummaryPeriod
        End Sub
        Property TimeGrouping As Integer
        Property ShowParts As ReportParts = ReportParts.All
        Property ShowDetails As Boolean
        Property ZonePKs As String = ""
        Property IsDaily As DailyOrNonDaily = DailyOrNonDaily.NonDaily
        Property ReportType As ReportTypes
        Property SummaryPeriod As CmeReportperiods = CmeReportperiods.MinMaxAvg

        Public Sub Serialise(ByRef serr As String)
            _ser.Serialise(Me)
            serr = _ser.serr
        End Sub
        Private Shared _ser As New XMLSerialise("LastSerialCountMeReportInfo.dat")

        Public Shared Function deserialise(ByRef serr As String) As Serialdata
            Return _ser.Deserialise(Of Serialdata)()
        End Function

    End Class

End Class
End Namespace
