Imports DAL.ArchOld.Objects.SqlDirect
Imports Xunit

Namespace WelneRiaTests

    ''' <summary>
    ''' The CSV attachments of the call reports and report makers, built from given rows.
    ''' </summary>
    Public Class CSVBuilderTests

        ''' <summary>
        ''' Every report here covers 1 March 2024 to 2 March 2024, and the report type picks the
        ''' title and filter text.
        ''' </summary>
        Private Shared Function Report(rt As NMApp.Reports.ReportTypes) As WelneRia.ReportInfoRI
            Dim ri As New WelneRia.ReportInfoRI With {.ReportType = rt}
            ri.SE = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 3, 1), .ReportEnd = New Date(2024, 3, 2)}
            Return ri
        End Function

        ''' <summary>
        ''' The call is notified one minute after it is received and finalised the given number of
        ''' minutes after it is received. For example, 3 gives 10:00, 10:01 and 10:03.
        ''' </summary>
        Private Shared Function CallAt(received As Date, minutes As Integer, definition As String) As MessageDataDirect
            Return New MessageDataDirect With {.Time_Received = received, .Time_Notified = received.AddMinutes(1),
                .TimeFinalised = received.AddMinutes(minutes), .Definition = definition}
        End Function

        ''' <summary>
        ''' Title, period and filters, then one table per data value: a column per XHeader in order of
        ''' first appearance and a row per YHeader, empty where a row has no item.
        ''' </summary>
        <Fact>
        Public Sub CSVBuilderBase_PivotsTheItemsByXAndYHeader()
            ' Bar appears before Lounge, so it comes first across. "Level 2" has no Lounge item,
            ' so its row ends in an empty cell.
            Dim rows As New List(Of WelneRia.DataSourceObjects.EscalationCount) From {
                New WelneRia.DataSourceObjects.EscalationCount With {.Argument = "Bar", .Series = "Level 1", .value = 3},
                New WelneRia.DataSourceObjects.EscalationCount With {.Argument = "Lounge", .Series = "Level 1", .value = 1},
                New WelneRia.DataSourceObjects.EscalationCount With {.Argument = "Bar", .Series = "Level 2", .value = 2}}

            Dim csv = New WelneRia.CSVBuilderBase(Report(NMApp.Reports.ReportTypes.EscalatedCallCount), rows).GetCSVString()

            Dim lines = csv.Split({vbCrLf}, StringSplitOptions.None)
            ' The report range text is expected with its commas removed, so it stays a single CSV
            ' cell.
            Assert.Equal(NMApp.Formatting.DateFMT.ReportRange(New Date(2024, 3, 1), New Date(2024, 3, 2)).Replace(",", ""), lines(1))
            Assert.Equal("All Zones | All Days", lines(2))
            ' From the rows: Level 1 has Bar 3 and Lounge 1, and Level 2 has Bar 2 and nothing for
            ' Lounge, which gives "Level 2,2,".
            Assert.EndsWith(vbCrLf & vbCrLf & ",Bar,Lounge" & vbCrLf & "Level 1,3,1" & vbCrLf & "Level 2,2," & vbCrLf, csv)
        End Sub

        <Fact>
        Public Sub CallsClosedCSVBuilder_WritesOneLinePerCall()
            Dim c = CallAt(New Date(2024, 3, 1, 10, 0, 0), 3, "Served")
            Dim csv = New WelneRia.CallsClosedCSVBuilder(Report(NMApp.Reports.ReportTypes.CancelledCalls), New List(Of MessageDataDirect) From {c}).GetCSVString()
            ' The empty second cell is the event type, since the call has no notification. "03:00"
            ' is the 3 minutes from receipt to finalisation, shown as mm:ss.
            Assert.EndsWith("Time Received,Event Type,Call Completion Time,Definition" & vbCrLf & vbCrLf &
                            NMApp.Formatting.DateFMT.DateandTime(c.Time_Received) & ",,03:00,Served" & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' A definition holding a comma stays one quoted cell, so the row keeps four columns.
        ''' </summary>
        <Fact>
        Public Sub CallsClosedCSVBuilder_QuotesADefinitionWithAComma()
            Dim c = CallAt(New Date(2024, 3, 1, 10, 0, 0), 3, "Served, late")
            Dim csv = New WelneRia.CallsClosedCSVBuilder(Report(NMApp.Reports.ReportTypes.CancelledCalls), New List(Of MessageDataDirect) From {c}).GetCSVString()
            ' The doubled quote marks in the literal stand for one quote each, so the cell reads
            ' "Served, late" inside quotes.
            Assert.EndsWith(",03:00,""Served, late""" & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' Two rows, pre-dispatch and dispatch time, with each grouping's averages: as minutes and
        ''' seconds, then as minutes.
        ''' </summary>
        <Fact>
        Public Sub CallPercentageCSVBuilder_GivesPreDispatchAndDispatchRows()
            Dim c1 = CallAt(New Date(2024, 3, 1, 10, 0, 0), 3, "")
            ' The first call is received at 10:00, notified at 10:01 and finalised at 10:03. It is
            ' grouped by hour of day with the grouping label "10".
            Dim item As New WelneRia.DataSourceObjects.CallAverageItems(c1, New WelneRia.DataSourceObjects.TimeDiffVal(c1, New Date(2024, 3, 1), DAL.OBJ.MessageData.PropertyGrouping.HourofDay)) With {.CallGrouping = "10"}
            ' The second call, received at 10:30, is finalised after 5 minutes. The expected
            ' Dispatch Time of 4 matches the mean of the 3 and 5 minutes.
            item.AddNew(CallAt(New Date(2024, 3, 1, 10, 30, 0), 5, ""))
            Dim csv = New WelneRia.CallPercentageCSVBuilder(Report(NMApp.Reports.ReportTypes.AverageCallChart), New List(Of WelneRia.DataSourceObjects.CallAverageItems) From {item}).GetCSVString()
            ' Both tables head the column ",10". The pre-dispatch average of 1 minute comes from
            ' the one minute between receipt and notification in both calls.
            Assert.EndsWith(",10" & vbCrLf & "Pre Dispatch Time,1 Min 0 s" & vbCrLf & "Dispatch Time,4 Min 0 s" & vbCrLf & vbCrLf & vbCrLf &
                            ",10" & vbCrLf & "Pre Dispatch Time,1" & vbCrLf & "Dispatch Time,4" & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' The second data value is the group's share of calls: 1 call of 4 gives 0.25.
        ''' </summary>
        <Fact>
        Public Sub CallPercentages_CSVGivesTheShareOfCalls()
            Dim cp As WelneRia.DataSourceObjects.ICSVString = New WelneRia.DataSourceObjects.CallPercentages With {.value = 1, .TotalCallCount = 4}
            ' The default indexer with index 1 picks the second value: 1 call of 4 is 1 / 4 =
            ' 0.25.
            Assert.Equal("0.25", cp("", 1))
        End Sub

        ''' <summary>
        ''' Weekly rows run from the report start: week 1 before week 2.
        ''' </summary>
        <Fact>
        Public Sub CallPercentages_WeeklyRowsRunFromTheFirstWeek()
            Dim ri = Report(NMApp.Reports.ReportTypes.CallPercent)
            ri.Grouping = DAL.OBJ.MessageData.PropertyGrouping.Weekly
            ' The 9 March call is listed before the 2 March one, so the expected week order cannot
            ' simply come from the list order.
            ri.lstMessage = New List(Of MessageDataDirect) From {CallAt(New Date(2024, 3, 9, 10, 0, 0), 3, ""), CallAt(New Date(2024, 3, 2, 10, 0, 0), 3, "")}
            For Each c In ri.lstMessage
                ' Each call is given the report start, 1 March, which the week numbers count from.
                c.ReportStartDate = ri.SE.ReportStart
            Next
            Dim rows = WelneRia.DataSourceBuilding.Manipulator.Inst.BuildReportCallPercentages(ri)
            ' 2 March falls in week 1 and 9 March, eight days after the start, in week 2.
            Assert.Equal({"Week 1", "Week 2"}, rows.Select(Function(r) r.Argument))
        End Sub

        ''' <summary>
        ''' By date, a call in the afternoon of the start day is still in day 0.
        ''' </summary>
        <Fact>
        Public Sub CallAverageItems_DateGroupingKeepsAnAfternoonCallInTheStartDay()
            Dim c = CallAt(New Date(2024, 3, 1, 15, 0, 0), 3, "")
            Dim item As New WelneRia.DataSourceObjects.CallAverageItems(c, New WelneRia.DataSourceObjects.TimeDiffVal(c, New Date(2024, 3, 1), DAL.OBJ.MessageData.PropertyGrouping.Date))
            ' 15:00 is more than half a day after the start, yet it is expected to stay in day 0
            ' rather than round up to day 1.
            Assert.Equal(0, item.TimeDiffval)
        End Sub

        <Fact>
        Public Sub AttendantEventCSVBuilder_WritesEventsWithTheirUsers()
            Dim ev As New DAL.OBJ.ApplicationEvent With {.Date_Time = New Date(2024, 3, 1, 9, 0, 0), .EventType = NMApp.Reports.AppEvents.Login_Attendant,
                .NMUser_Parent = New DAL.OBJ.NMUser With {.NMUserName = "ann"}, .EventInfo = "a,b"}
            Dim ri = Report(NMApp.Reports.ReportTypes.AttendantEvents)
            ' EventInfo "a,b" holds a comma, and the expected line below turns commas in the
            ' display info into " | ".
            Dim csv = New WelneRia.AttendantEventCSVBuilder(ri, New List(Of DAL.OBJ.ApplicationEvent) From {ev}).GetCSVString()
            Assert.Contains("All Events | All Days" & vbCrLf, csv)
            ' The empty fourth cell is the authorising user, which this event does not set.
            Assert.EndsWith("Time Received,Event Type,Attendant,Authorising User,Event Information" & vbCrLf & vbCrLf &
                            NMApp.Formatting.DateFMT.DateandTime(ev.Date_Time) & "," & ev.EventTypeString & ",ann,," & ev.DisplayInfo.Replace(",", " | ") & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' An attendant name holding a comma stays in the Attendant column.
        ''' </summary>
        <Fact>
        Public Sub AttendantEventCSVBuilder_KeepsANameWithACommaInOneCell()
            Dim ev As New DAL.OBJ.ApplicationEvent With {.Date_Time = New Date(2024, 3, 1, 9, 0, 0), .EventType = NMApp.Reports.AppEvents.Login_Attendant,
                .NMUser_Parent = New DAL.OBJ.NMUser With {.NMUserName = "Lee, Ann"}, .EventInfo = ""}
            Dim csv = New WelneRia.AttendantEventCSVBuilder(Report(NMApp.Reports.ReportTypes.AttendantEvents), New List(Of DAL.OBJ.ApplicationEvent) From {ev}).GetCSVString()
            ' Empty lines are dropped, so Last() is the event's own row.
            Dim cells = csv.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Last().Split(","c)
            Assert.Equal(5, cells.Length)
            ' "Lee, Ann" becomes "Lee |  Ann". The comma becomes " | " and the space that followed
            ' it stays, which leaves two spaces and keeps five cells.
            Assert.Equal("Lee |  Ann", cells(2))
        End Sub

        <Fact>
        Public Sub SensorCSVBuilder_WritesTitlesColumnsAndReadings()
            Dim sd As New SensorDataDirect With {.Time_Received = New Date(2024, 3, 1, 9, 0, 0), .CurrentLevel = 21.5F, .KState = "00"}
            Dim csv = New WelneRia.NewStuff.SensorCSVBuilder(New List(Of SensorDataDirect) From {sd}, New List(Of String) From {"Sensor Data", "March"}).GetCSVString()
            ' Each given title line comes first, then a blank line, the headings and the reading.
            ' The reading starts with an empty cell and writes its time as day/month/year.
            Assert.Equal("Sensor Data" & vbCrLf & "March" & vbCrLf & vbCrLf & SensorDataDirect.CSVColumns & vbCrLf & ",01/03/2024 09:00:00,21.5,0,OK" & vbCrLf, csv)
        End Sub


        Private Shared Function MakerCSV(maker As Object, rows As IList) As String
            ' maker is typed Object, so GetCSVAttachmentCreator is called late-bound and any
            ' report maker can be passed in.
            Return CType(maker.GetCSVAttachmentCreator(), WelneRia.CSVAttachCreator).GetCSVStringfromlst(rows)
        End Function

        ''' <summary>
        ''' Every field is quoted with its quotes doubled, and a run with no steps still gives a row.
        ''' </summary>
        <Fact>
        Public Sub WalkthroughCSV_QuotesEveryField()
            ' The run name holds both quotes and a comma, and the run has no steps.
            Dim run As New DAL.OBJ.WalkthroughRun With {.RunName = "Close ""A"", bar", .StartedAt = New Date(2024, 3, 1, 22, 0, 0)}
            Dim csv = MakerCSV(New WelneRia.DevReportStuff.ReportMakers.WalkthroughReportMaker(), WelneRia.WalkthroughModel.WalkthroughRow.FromRuns(New List(Of DAL.OBJ.WalkthroughRun) From {run}))
            ' Lines are split on CRLF or a bare LF with empty entries dropped. The heading and the
            ' single run row therefore give 2 lines.
            Dim lines = csv.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(2, lines.Length)
            Assert.StartsWith("Walkthrough,Run date,", lines(0))
            ' Each quote in the name is doubled and the whole field is quoted. 1 March 2024 is a
            ' Friday, hence "Fri 1 Mar 2024".
            Assert.StartsWith("""Close """"A"""", bar"",""Fri 1 Mar 2024"",", lines(1))
        End Sub

    End Class

End Namespace
