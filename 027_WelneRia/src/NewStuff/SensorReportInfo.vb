' Holds the settings for a sensor report, optionally wrapping a stored ReportInfo row, and can
' save or load itself as XML. The selected sensor keys travel in the row's TierInts field;
' UpdateRi and GetReportInfo write the report type, detail flag and those keys back into a row.
Imports DAL.OBJ
Namespace NewStuff
Public Class SensorReportInfo
    Implements IReportInfo
    Private _ri As ReportInfo
    Property BFailCount As Integer Implements IReportInfo.BFailCount
    Public Sub New()

    End Sub

    Sub New(ByVal ri As ReportInfo)
        _ri = ri
        ' The period is not taken from the row; every wrapped instance starts with a new default
        ' start and end.
        SE = New DevReports.DevStartEndDates()
        _ReportType = ri.ReportType
        _AnasensorPKs = ri.TierInts

        ShowDetails = ri.ShowDetails
    End Sub
    Public ReadOnly Property RI As ReportInfo Implements IReportInfo.RI

        Get
            Return _ri
        End Get
    End Property
    ''' <summary>
    ''' True only when built around an existing row, which UpdateRi() then writes into.
    ''' </summary>
    Public ReadOnly Property Isedit As Boolean

        Get
            Return _ri IsNot Nothing
        End Get
    End Property
    Public Property ShowDetails As Boolean
    Public Property AnasensorPKs As String = ""

    ''' <summary>
    ''' One serializer on one file is shared by all instances, so each save overwrites the last
    ''' saved settings.
    ''' </summary>
    Shared _ser As New CR.Serialisation.XMLSerialise("LastSensorReportInfo.dat")
    Public Sub Serialise(ByRef serr As String) Implements IReportInfo.Serialise
            _ser.Serialise(Me)
            ' serr receives whatever error text the serializer recorded for this call.
            serr = _ser.serr
    End Sub
    Public Shared Function deserialise(ByRef serr As String) As SensorReportInfo
        Dim result = _ser.Deserialise(Of SensorReportInfo)()
        serr = _ser.serr
        Return result
    End Function

    Private _ReportType As NMApp.Reports.ReportTypes = NMApp.Reports.ReportTypes.SensorReport
    Public Property ReportType As NMApp.Reports.ReportTypes Implements IReportInfo.ReportType
        Set(value As NMApp.Reports.ReportTypes)
            _ReportType = value
        End Set
        Get
            Return _ReportType
        End Get
    End Property

    Public Property SE As DevReportSettings.IStartEndTimes Implements IReportInfo.SE

    Public Function GetAnaInts() As List(Of Integer)
        Return CR.PropertyConverter.GetIntlistFromString(AnasensorPKs)
    End Function

    Public Function GetReportInfo() As ReportInfo
        Dim ri As New ReportInfo
        UpdateRi(ri)
        Return ri
    End Function

    Public Sub UpdateRi()
        UpdateRi(_ri)
    End Sub
    Private Sub UpdateRi(ByVal ri As ReportInfo)

        ri.ReportType = Me.ReportType
        ri.ShowDetails = Me.ShowDetails
        ri.TierInts = Me.AnasensorPKs
    End Sub
End Class

End Namespace
