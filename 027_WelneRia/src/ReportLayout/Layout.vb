' Maps a report type to the object that prints it and, for product reports, also to its CSV
' builder. Layout is a lazily created single instance reached through Inst. CreatePrintableandCSV
' either fills a report's title, date and filter labels from the ReportInfoRI and binds its data
' sources to the result lists, or hands the result list to a chart builder typed to the item
' class. Report types without a Case return the PrintOBJCSVB with neither member set.
Imports DevExpress.XtraReports.UI
Imports WelneRia.ReportBuilder
Namespace ReportLayout
Public Class Layout
    Private Shared _inst As Layout
    Shared ReadOnly Property Inst As Layout
        Get
            ' Created on first access; the private constructor leaves Inst as the only way to get
            ' an instance.
            If _inst Is Nothing Then
                _inst = New Layout
            End If
            Return _inst

        End Get

    End Property
    Private Sub New()

    End Sub
    Function CreatePrintableandCSV(ri As ReportInfoRI) As PrintOBJCSVB
        Dim rtnobj As New PrintOBJCSVB
        Select Case ri.ReportType
            Case NMApp.Reports.ReportTypes.Cancelled_Calls

                Dim rpt As New WelneRia.rptCancelledCalls

                ' The printed title uses " , " as its separator, where the CSV title uses " | ".
                rpt.xrReportTitle.Text = ri.GetTitle(" , ")
                rpt.xrDateTitle.Text = NMApp.Formatting.DateFMT.ReportRange(ri.MDFilter.se.ReportStart, ri.MDFilter.se.ReportEnd)
                rpt.xrEvents.Text = ri.GeteventFilterString()
                rpt.xrZones.Text = ri.GetZoneandDaysFilter(",")
                rpt.MessageDataDirectBindingSource.DataSource = ri.ResultList
                rpt.CancelledCallsBindingSource.DataSource = ri.ExtraList
                rtnobj.PrintObject = rpt
            Case NMApp.Reports.ReportTypes.Average_Call_Handling_Time

                Dim cc As New AverageCallChartBuilder
                rtnobj.PrintObject = cc.CreateChart(Of DataSourceObjects.CallAverageItems)(ri, ri.ResultList)
            Case NMApp.Reports.ReportTypes.CallVolume
                Dim cc As New CallCountChartBuilder
                rtnobj.PrintObject = cc.CreateChart(Of DataSourceObjects.CallCountItems)(ri, ri.ResultList)

            Case NMApp.Reports.ReportTypes.Escalation_Report
                Dim cc As New EscalationChartBuilder
                rtnobj.PrintObject = cc.CreateChart(Of DataSourceObjects.EscalationCount)(ri, ri.ResultList)

            Case NMApp.Reports.ReportTypes.Percentage_of_Calls

                ' This chart builder receives the notify event and image dictionary from the
                ' database when it is constructed.
                Dim cc As New CallPercentageChartBuilder(DAL.OBJ.NotifyEvent.DB.GetNotifyEventsandImageDict)
                rtnobj.PrintObject = cc.CreateChart(Of DataSourceObjects.CallPercentages)(ri, ri.ResultList)

            Case NMApp.Reports.ReportTypes.Attendant_Event_Report
                Dim rpt As New WelneRia.rptAppEvents

                rpt.xrDateTitle.Text = NMApp.Formatting.DateFMT.ReportRange(ri.MDFilter.se.ReportStart, ri.MDFilter.se.ReportEnd)

                ' Unlike the CSV, the printed event names and days keep their commas.
                rpt.xrEvents.Text = ri.AttendantEventNamesandDays

                rpt.ApplicationEventsBindingSource.DataSource = ri.ResultList
                rtnobj.PrintObject = rpt
            Case NMApp.Reports.ReportTypes.Product_Sold
                Dim rpt As New WelneRia.rptProduct
                rpt.xrDates.Text = NMApp.Formatting.DateFMT.ReportRange(ri.MDFilter.se.ReportStart, ri.MDFilter.se.ReportEnd)
                rpt.xrdaysZonesFilter.Text = ri.GetZoneandDaysFilter(",")
                rpt.xrTierfilter.Text = ri.GetTierFilter(",")
                Dim groupnames As List(Of String) = DataSourceObjects.CallProducts.ag.GetGroupNameLst
                ' With no group names the second chart is hidden and the header shrunk; one name
                ' drives both argument and series, and with two or more only the first two are
                ' used.
                If groupnames.Count = 0 Then
                    rpt.XrChart2.Visible = False
                    rpt.XrChart2.HeightF = 10
                    rpt.ReportHeader.HeightF = 50
                ElseIf groupnames.Count = 1 Then
                    rpt.XrChart2.SeriesTemplate.ArgumentDataMember = groupnames(0)
                    rpt.XrChart2.SeriesDataMember = groupnames(0)
                ElseIf groupnames.Count >= 2 Then
                    rpt.XrChart2.SeriesTemplate.ArgumentDataMember = groupnames(0)
                    rpt.XrChart2.SeriesDataMember = groupnames(1)
                End If

                rpt.CallProductBindingSource.DataSource = ri.ResultList
                ' The data source is bound before the creator builds groups and details, and the
                ' same creator then serves as this report's CSV builder.
                Dim prc As New ProductReportCreator(rpt, ri)
                prc.BuildGroupandDetails()
                rtnobj.PrintObject = rpt
                rtnobj.CsvBuilder = prc

        End Select
        Return rtnobj
    End Function

End Class
End Namespace
