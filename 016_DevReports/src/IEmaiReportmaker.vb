Imports DevExpress.XtraReports.UI
' Part of the DevReportSettings contracts (the rest are in 023_CR). It lives here because it names
' this project's IReportInfoBase.
Namespace Global.DevReportSettings
    ''' <summary>
    ''' What the e-mail of a report needs from its maker: the report, its info, subject and footer.
    ''' </summary>
    Public Interface IEmaiReportmaker
        ReadOnly Property RPT As XtraReport
        ReadOnly Property ReportInfo As DevReports.IReportInfoBase
        ReadOnly Property EmailSubject As String
        ReadOnly Property EmailFooter As String
    End Interface
End Namespace
