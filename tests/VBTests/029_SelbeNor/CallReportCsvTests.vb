Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The call report screen (frmNewReport, as frmMain's ribbon opens it for a report type): Print
    ''' opens the preview, whose CSV (Save CSV, the e-mailed CSV) is built from the period's calls.
    ''' </summary>
    <Collection("DAL database")>
    Public Class CallReportCsvTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Two finalised calls on 5 July 2033 (received, waited, served minutes), then the CSV of
        ''' the preview that Print opens for the report type, grouped by zone (both in none).
        ''' </summary>
        Private Function PrintedCsv(rt As NMApp.Reports.ReportTypes) As String
            For Each c In {(New Date(2033, 7, 5, 10, 0, 0), 1, 3, "M1"), (New Date(2033, 7, 5, 10, 20, 0), 3, 7, "M2")}
                Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, MemberId, MemberName, ProductName, ManualRemove) VALUES (@p0, @p1, @p2, @p3, 'Ann', 'Chips', 0)",
                     c.Item1, c.Item1.AddMinutes(c.Item2), c.Item1.AddMinutes(c.Item3), c.Item4)
            Next
            Try
                Dim f As New SelbeNor.frmNewReport
                f.SetRT(rt)
                Show(f)
                Dim se = Ctl(Of NMControls.DateControl)(f, "DateControl1").GetSET
                se.ReportStart = New Date(2033, 7, 5)
                se.ReportEnd = New Date(2033, 7, 6)
                Ctl(Of MiveRix.EnumGroupBox)(Ctl(Of Object)(f, "GroupingControl1"), "egbOtherGrouping").EditValue = DAL.OBJ.MessageData.PropertyGrouping.Zone
                Dim shown = Preview(Sub() Click(f, "BarPrint"))
                Return CStr(Ctl(Of Object)(shown, "_csvb").GetCSVString())
            Finally
                Exec("DELETE FROM MessageDatas WHERE Time_Received >= @p0 AND Time_Received < @p1", New Date(2033, 7, 5), New Date(2033, 7, 6))
            End Try
        End Function

        ''' <summary>Calls of 1 and 3 minutes' wait, 3 and 7 minutes in all: averages 2 and 5.</summary>
        <Fact>
        Public Sub AverageCallTimes_CsvGivesTheAveragesOfTheCalls()
            Dim csv = PrintedCsv(NMApp.Reports.ReportTypes.CallTimes)
            Assert.Contains("Pre Dispatch Time,2 Min 0 s" & vbCrLf & "Dispatch Time,5 Min 0 s" & vbCrLf, csv)
            Assert.Contains("Pre Dispatch Time,2" & vbCrLf & "Dispatch Time,5" & vbCrLf, csv)
        End Sub

        <Fact>
        Public Sub ProductReport_CsvListsEachCallsMemberAndProduct()
            Dim csv = PrintedCsv(NMApp.Reports.ReportTypes.ProductReport)
            Assert.Contains(",Ann,M1,Chips,", csv)
            Assert.Contains(",Ann,M2,Chips,", csv)
        End Sub
    End Class

End Namespace
