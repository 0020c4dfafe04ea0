' Keeps one report's settings in a DAL.OBJ.ReportInfo record and exposes its fields as typed
' properties, so every read and write goes straight to that record. Some fields are reused:
' IsDaily is stored in Grouping, and the device key is stored in ReservedInt. Serialise writes the
' whole instance to a fixed file through a shared XML serialiser, and the shared deserialise reads
' the last saved instance back.
Imports DevReports
Imports NMApp

Namespace NewStuff
Public Class CMDReportInfo
    Implements IReportInfo

    ''' <summary>
    ''' Backing record for most properties here; RI hands this same object out.
    ''' </summary>
    Private _ri As DAL.OBJ.ReportInfo
    Private _DeviceParent As DAL.OBJ.CMeDevice
    ''' <summary>
    ''' Shared by all instances, so there is one saved file per application and each Serialise
    ''' overwrites it.
    ''' </summary>
    Private Shared _ser As New CR.Serialisation.XMLSerialise("LastCMDeviceReportInfo.dat")
    Public Enum DailyOrNonDaily
        Daily = 1
        NonDaily = 2
    End Enum

    ''' <summary>
    ''' Stored as the enum's integer value, so Grouping holds 1 for Daily and 2 for NonDaily.
    ''' </summary>
    Public Property IsDaily As DailyOrNonDaily
        Set(value As DailyOrNonDaily)
            _ri.Grouping = value
        End Set
        Get
            Return _ri.Grouping
        End Get
    End Property

    Public Sub New()
        _ri = New DAL.OBJ.ReportInfo
        IsDaily = DailyOrNonDaily.NonDaily
    End Sub

    Public Sub New(ri As DAL.OBJ.ReportInfo)
        _ri = ri
        ' Start/end times are always a fresh DevStartEndDates here; they are not read from ri.
        SE = New DevStartEndDates
    End Sub
    Property DeviceParent As DAL.OBJ.CMeDevice
        Get
            Return _DeviceParent
        End Get
        Set(value As DAL.OBJ.CMeDevice)
            ' Writes the key into ReservedInt before keeping the object, so DevicePK follows the
            ' parent; value must not be Nothing, and CInt throws if the key cannot convert.
            DevicePK = CInt(value.PrimaryKey)
            _DeviceParent = value
        End Set
    End Property
    ''' <summary>
    ''' Shares ReservedInt with the DeviceParent setter, so setting either one overwrites the
    ''' other's key.
    ''' </summary>
    Property DevicePK As Integer
        Get
            Return _ri.ReservedInt
        End Get
        Set(value As Integer)
            _ri.ReservedInt = value
        End Set
    End Property
    Property TimeGrouping As Integer
        Get
            Return _ri.TimeGrouping
        End Get
        Set(value As Integer)
            _ri.TimeGrouping = value
        End Set
    End Property

    Public Property BFailCount As Integer = 0 Implements IReportInfo.BFailCount

    Public ReadOnly Property RI As DAL.OBJ.ReportInfo Implements IReportInfo.RI
        Get
            Return _ri
        End Get
    End Property

    Public ReadOnly Property Isedit As Boolean
        Get
            ' True once the wrapped record is no longer new, i.e. it is being edited rather than
            ' created.
            Return Not _ri.IsNew
        End Get
    End Property

    Public Property ShowParts As Reports.ReportParts
        Get
            Return _ri.ShowParts
        End Get

        Set(value As Reports.ReportParts)
            _ri.ShowParts = value
        End Set
    End Property

    Public Property ShowDetails As Boolean
        Get
            Return _ri.ShowDetails
        End Get
        Set(value As Boolean)
            _ri.ShowDetails = value
        End Set
    End Property

    Public Sub Serialise(ByRef serr As String) Implements IReportInfo.Serialise
        _ser.Serialise(Me)
        ' serr receives the serialiser's error text after the write; callers check it rather than
        ' catching an exception.
        serr = _ser.serr
    End Sub
    Public Shared Function deserialise(ByRef serr As String) As CMDReportInfo
        Dim result As CMDReportInfo = _ser.Deserialise(Of CMDReportInfo)()
        serr = _ser.serr
        Return result
    End Function

    Public Property ReportType As Reports.ReportTypes Implements IReportInfo.ReportType
        Set(value As Reports.ReportTypes)
            _ri.ReportType = value
        End Set
        Get
            Return _ri.ReportType
        End Get
    End Property

    Public Property SE As DevReportSettings.IStartEndTimes Implements IReportInfo.SE

End Class
End Namespace
