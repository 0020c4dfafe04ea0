Imports DevExpress.XtraReports.UI

''' <summary>
''' Plain layout of the attendant events report: period, chosen events and days, then one line per
''' event.
''' </summary>
Public Class rptAppEvents
    Inherits XtraReport
    Friend xrDateTitle As XRLabel
    Friend xrEvents As XRLabel
    Friend ApplicationEventsBindingSource As New BindingSource

    Public Sub New()
        xrDateTitle = Label("xrDateTitle")
        xrEvents = Label("xrEvents")
        Bands.AddRange({NewBand(Of ReportHeaderBand)("ReportHeader", xrDateTitle, xrEvents),
                        NewBand(Of DetailBand)("Detail", Label("xrlDate", "Date_Time"), Label("xrlType", "EventType"), Label("xrlInfo", "EventInfo"))})
        DataSource = ApplicationEventsBindingSource
    End Sub
End Class
