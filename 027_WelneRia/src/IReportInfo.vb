''' <summary>
''' A report the service schedules and the preview shows: its stored row, its period and type, and
''' the count of failed sends.
''' </summary>
Public Interface IReportInfo
    ReadOnly Property RI As DAL.OBJ.ReportInfo
    Property SE As DevReportSettings.IStartEndTimes
    Property ReportType As NMApp.Reports.ReportTypes
    Property BFailCount As Integer
    Sub Serialise(ByRef serr As String)
End Interface
