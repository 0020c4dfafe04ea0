Imports Xunit

Namespace WelneRiaTests

    ''' <summary>
    ''' The rules the report jobs rest on: when a scheduled report is due, and how makers name their
    ''' report and attachments.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ReportRuleTests

        ''' <summary>
        ''' Due once the period has ended and LastReportDate is still before its end; after the send
        ''' stores that end, the same period is never due again.
        ''' </summary>
        <Fact>
        Public Sub Souldsend_OnlyOnceThePeriodHasEndedAndNotYetSent()
            Dim sender As New WelneRia.ReportServiceFunctions.ReportSender(New WelneRia.ReportServiceFunctions)
            Dim rir As New WelneRia.ReportInfoRI(New DAL.OBJ.ReportInfo With {.LastReportDate = New Date(2024, 3, 1, 6, 0, 0)})
            rir.SE = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 3, 1, 6, 0, 0), .ReportEnd = New Date(2024, 3, 2, 6, 0, 0)}

            Assert.False(sender.Souldsend(rir, New Date(2024, 3, 2, 5, 0, 0)))
            Assert.True(sender.Souldsend(rir, New Date(2024, 3, 2, 7, 0, 0)))
            rir.RI.LastReportDate = New Date(2024, 3, 2, 6, 0, 0)
            Assert.False(sender.Souldsend(rir, New Date(2024, 3, 2, 7, 0, 0)))
        End Sub

        ''' <summary>
        ''' The attendant report's name follows its grouping, and the CSV attachment is named after
        ''' the report and its period start.
        ''' </summary>
        <Fact>
        Public Sub AttendantTimes_NameFollowsTheGrouping()
            ' The stored-row copy the maker makes works once the data layer has registered its tables.
            Dim registers = DAL.OBJ.ReportInfo.DB
            Dim ri As New DAL.OBJ.ReportInfo With {.TimeGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group}
            Dim maker As New WelneRia.NMReportX.AttendantTimesRMaker(ri)
            Assert.Equal("Attendant Reponse Times", maker.Getheader)
            maker.ReportPeriods = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 3, 1, 6, 0, 0), .ReportEnd = New Date(2024, 3, 2, 6, 0, 0)}
            Assert.Equal("Attendant Reponse Times_2024_03_01_06_00_00.csv", maker.GetCSVAttachmentCreator().Name)
            ri.TimeGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotGrouped
            Assert.Equal("Attendant Response Times By Notification Group", New WelneRia.NMReportX.AttendantTimesRMaker(ri).Getheader)
        End Sub

    End Class

End Namespace
