Imports System.Data.SqlClient
Imports Xunit

Namespace WelneRiaTests

    ''' <summary>
    ''' Report jobs on the SQL Server stand-in: a report maker e-mails its PDF and CSV, and the report
    ''' service sends a due scheduled report and writes LastReportDate.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ReportJobTests
        Implements IDisposable

        ''' <summary>
        ''' xUnit passes in the shared fixture for the "DAL database" collection. Its Port is used
        ''' in every connection string below.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture
        ''' <summary>
        ''' The SMTP settings row inserted in the constructor points at this peer's port. Mail sent
        ''' by the code under test can therefore be read back with NextMessage.
        ''' </summary>
        Private ReadOnly _peer As New SmtpPeer

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
            ' The services share no type that is shown here, so each is held As Object and
            ' RefreshConnectionSettings is called late-bound.
            For Each sv As Object In {DAL.OBJ.ReportInfo.DB, DAL.OBJ.EmailSetting.DB, DAL.OBJ.CMCancelDataDirect.DB,
                                                      DAL.OBJ.NotifyMachineGroup.DB, DAL.OBJ.Escalation.DB, DAL.OBJ.CompIncRptSent.DB, DAL.OBJ.FREvent.DB}
                sv.RefreshConnectionSettings()
            Next
            ' The DELETE leaves only the row inserted next. Exec does not record DELETE
            ' statements, so only that INSERT is undone in Dispose.
            Exec("DELETE FROM EmailSettings")
            Exec("INSERT INTO EmailSettings (SMTPServer, SMTPUserName, Password, SMPTPort, SmptType, AddressFrom, SettingType) VALUES ('127.0.0.1', '', '', @p0, 1, 'venue@example.com', 1)", _peer.Port)
        End Sub

        ''' <summary>
        ''' The table and key of each row the test inserted, deleted again after it: the report
        ''' service reads every stored schedule, so no test may leave one for another.
        ''' </summary>
        Private ReadOnly _saved As New List(Of KeyValuePair(Of String, Long))

        Private Function Connect() As SqlConnection
            ' A new connection is opened on every call, and the caller must dispose it.
            Dim cn As New SqlConnection("Data Source=127.0.0.1," & _db.Port & ";Initial Catalog=SelbeNor;User ID=sa;Password=sa")
            cn.Open()
            Return cn
        End Function

        Private Function Exec(sql As String, ParamArray values As Object()) As Long
            ' SCOPE_IDENTITY is appended to every statement. After an INSERT into a table with an
            ' identity column it returns the new key.
            Using cn = Connect(), cmd As New SqlCommand(sql & "; SELECT SCOPE_IDENTITY();", cn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Dim o = cmd.ExecuteScalar()
                ' When the statement made no identity, for example a DELETE, the query gives NULL
                ' and 0 is returned.
                Dim id = If(o Is Nothing OrElse o Is DBNull.Value, 0, Convert.ToInt64(o))
                ' Only statements that begin with INSERT INTO are recorded, together with their
                ' table name and new key, so Dispose can delete them.
                Dim m = Text.RegularExpressions.Regex.Match(sql, "^INSERT INTO (\w+)")
                If m.Success Then _saved.Add(New KeyValuePair(Of String, Long)(m.Groups(1).Value, id))
                Return id
            End Using
        End Function

        ''' <summary>
        ''' A user, a notification and two cancellations: one on 1 March 2024 at 10:00, one a week
        ''' later.
        ''' </summary>
        Private Function AddCancellations() As Integer
            ' The user's e-mail address is where the report mail is sent.
            Dim usr = CInt(Exec("INSERT INTO NMUsers (NMUserName, FirstName, LastName, Email) VALUES ('ann', 'Ann', 'Lee', 'manager@example.com')"))
            Dim ne = CInt(Exec("INSERT INTO NotifyEvents (NotName, Dispath_Complete) VALUES ('Drinks', 1)"))
            ' @p2 fills both NMUser_ID and CancellingUser_ID with the one user.
            Exec("INSERT INTO CMCancelDatas (NotifyEvent_ID, CancelDate, NMUser_ID, CancellingUser_ID, MachineId, MemberId, MemberName, DefinitionResult) VALUES (@p0, @p1, @p2, @p2, 17, 'M1', 'Bob Day', 'Served')", ne, New Date(2024, 3, 1, 10, 0, 0), usr)
            ' The second cancellation is a week later, on 8 March, so it falls outside any one-day
            ' period starting 1 March.
            Exec("INSERT INTO CMCancelDatas (NotifyEvent_ID, CancelDate, NMUser_ID, CancellingUser_ID, MachineId, MemberId, MemberName, DefinitionResult) VALUES (@p0, @p1, @p2, @p2, 18, 'M2', 'Cy Late', 'Served')", ne, New Date(2024, 3, 8, 10, 0, 0), usr)
            Return usr
        End Function

        <Fact>
        Public Sub CancelDataReport_EmailsPdfAndCsvOfThePeriodsCancellations()
            Dim usr = AddCancellations()
            Dim maker As New WelneRia.DevReportStuff.ReportMakers.CancelDataReportMaker()
            ' The period 1 March 00:00 to 2 March 00:00 holds only the 10:00 cancellation of Bob
            ' Day.
            maker.ReportPeriods = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 3, 1), .ReportEnd = New Date(2024, 3, 2)}
            Dim serr As String = ""

            maker.BuildEmailSend(DAL.OBJ.NMUser.DB.GetOneByPk(usr), EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)

            ' serr is expected to come back still empty after the send.
            Assert.Equal("", serr)
            Dim data = _peer.NextMessage()
            Assert.NotNull(data)
            Assert.Contains("Cancelled Call Data", data)
            Dim name As String = ""
            ' The attachment name is the report title followed by the period start as
            ' yyyy_MM_dd_HH_mm_ss.
            Dim csv = SmtpPeer.Attachment(data, "Cancelled Call Data_2024_03_01_00_00_00.csv", name)
            Assert.StartsWith("CancelDate,MachineId,Notification Name", csv)
            Assert.Contains("01/03/2024 10:00:00,17,Drinks", csv)
            Assert.Contains("Bob Day", csv)
            ' Cy Late's cancellation on 8 March lies outside the period, so it must be absent.
            Assert.DoesNotContain("Cy Late", csv)
            Dim pdf = SmtpPeer.Attachment(data, "Cancelled Call Data_2024_03_01_00_00_00.pdf", name)
            ' The PDF attachment is checked only by its "%PDF" header.
            Assert.StartsWith("%PDF", pdf)
        End Sub

        ''' <summary>
        ''' A clock that returns whatever Value holds. The tests give it to the report service and
        ''' move it forward to make a schedule fall due.
        ''' </summary>
        Private Class DateGetter
            Implements CR.General.IDateGetter
            Public Property Value As Date
            Public Function GetDate() As Date Implements CR.General.IDateGetter.GetDate
                Return Value
            End Function
        End Class

        ''' <summary>
        ''' A daily 06:00 schedule, running on 1 March at 07:00, is due once its period ends on 2 March
        ''' at 06:00: the service mails that period's report and stores its end as LastReportDate.
        ''' </summary>
        <Fact>
        Public Sub ReportService_SendsTheDueScheduledReportAndWritesLastReportDate()
            Dim usr = AddCancellations()
            ' The schedule is daily at 06:00 and last ran on 29 February at 06:00. Its next period
            ' is therefore 1 March 06:00 to 2 March 06:00, which holds Bob Day's 10:00
            ' cancellation.
            Dim ri = CInt(Exec("INSERT INTO ReportInfos (ReportType, ReportPeriod, ReportName, TimeofDay, LastReportDate, ReservedBool) VALUES (@p0, @p1, 'Daily cancels', @p2, @p3, 0)",
                               CInt(NMApp.Reports.ReportTypes.CancelReport), CInt(DateInterval.Day), New Date(1900, 1, 1, 6, 0, 0), New Date(2024, 2, 29, 6, 0, 0)))
            Exec("INSERT INTO ReportInfoUsers (NMUser_ID, ReportInfo_ID) VALUES (@p0, @p1)", usr, ri)
            Dim clock As New DateGetter With {.Value = New Date(2024, 3, 1, 7, 0, 0)}
            Dim svc As New WelneRia.NMReportX.ReportServiceFunctionsX With {.DateGetter = clock}
            Dim data As String
            Try
                svc.ConnectFunctions()
                ' For 5 seconds the clock reads 1 March 07:00, before the period ends.
                ' NextMessage(0) is then expected to find no mail.
                Threading.Thread.Sleep(5000)
                Assert.Null(_peer.NextMessage(0))
                ' Moving the clock to 2 March 07:00 puts it past the period end of 2 March 06:00,
                ' so the report falls due.
                clock.Value = New Date(2024, 3, 2, 7, 0, 0)
                data = _peer.NextMessage()
                ' The date is written once the send has returned.
                For i = 1 To 40
                    ' The date is polled up to 40 times at 250 ms, about 10 seconds, until it
                    ' moves off the starting value of 29 February.
                    If DAL.OBJ.ReportInfo.DB.GetOneByPk(ri).LastReportDate <> New Date(2024, 2, 29, 6, 0, 0) Then Exit For
                    Threading.Thread.Sleep(250)
                Next
            Finally
                ' StopMe runs in Finally, so the service stops even when a wait or an assert
                ' throws.
                svc.StopMe()
            End Try
            Assert.NotNull(data)
            Dim name As String = ""
            ' The name carries the period start, 1 March 06:00, rather than midnight.
            Dim csv = SmtpPeer.Attachment(data, "Cancelled Call Data_2024_03_01_06_00_00.csv", name)
            Assert.Contains("Bob Day", csv)
            ' The period end, 2 March 06:00, is stored as the new LastReportDate.
            Assert.Equal(New Date(2024, 3, 2, 6, 0, 0), DAL.OBJ.ReportInfo.DB.GetOneByPk(ri).LastReportDate)
        End Sub

        ''' <summary>
        ''' A call report built for e-mail from the period's calls: the chart and the call-count CSV
        ''' (zones across, completion-time bands down). A call outside the period is left out.
        ''' </summary>
        <Fact>
        Public Sub CallCountReport_CountsThePeriodsCallsPerZone()
            Dim venue = Exec("INSERT INTO Venues (VenueName) VALUES ('Club')")
            ' The inner Exec inserts the zone first. The zone key then becomes the parent of the
            ' sequence that calls are linked to, and the sequence is recorded after its zone.
            Dim bar = Exec("INSERT INTO ZoneSequences (Zone_ID, SequenceName) VALUES (@p0, 'Bar 1')", Exec("INSERT INTO Zones (ZoneName, Venue_ID) VALUES ('Bar', @p0)", venue))
            Dim lounge = Exec("INSERT INTO ZoneSequences (Zone_ID, SequenceName) VALUES (@p0, 'Lounge 1')", Exec("INSERT INTO Zones (ZoneName, Venue_ID) VALUES ('Lounge', @p0)", venue))
            Dim ne = Exec("INSERT INTO NotifyEvents (NotName, Dispath_Complete) VALUES ('Drinks', 1)")
            ' Each tuple holds a sequence, an hour counted from 1 March 00:00, and the minutes to
            ' finalisation.
            For Each c In {(bar, 10, 2), (bar, 11, 3), (lounge, 12, 12), (bar, 30, 2)}
                ' Hours past 24 carry into later days: 30 gives 30 Mod 24 = 6 and 30 \ 24 = 1, so
                ' 2 March 06:00. That is after the period ends.
                Dim t = New Date(2024, 3, 1, c.Item2 Mod 24, 0, 0).AddDays(c.Item2 \ 24)
                Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, ZoneSequence_ID, NotifyEvent_ID, ManualRemove) VALUES (@p0, @p1, @p2, @p3, @p4, 0)",
                     t, t.AddMinutes(1), t.AddMinutes(c.Item3), c.Item1, ne)
            Next
            ' The report groups by zone and, with TimeGrouping 5, puts completion times into
            ' 5-minute bands.
            Dim ri As New WelneRia.ReportInfoRI With {.ReportType = NMApp.Reports.ReportTypes.CallCount, .Grouping = DAL.OBJ.MessageData.PropertyGrouping.Zone, .TimeGrouping = 5}
            ri.SE = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 3, 1), .ReportEnd = New Date(2024, 3, 2)}
            WelneRia.ReportBuilder.Inst.Load()

            Dim attachments = WelneRia.ReportBuilder.Inst.GetAttachmentsCreatorsBuilddates(ri)

            ' Attachment 0 is the chart PDF and attachment 1 is the CSV.
            Assert.Equal(2, attachments.Count)
            Dim csv As String
            Using att = attachments(1).CreateAttachment(), r As New IO.StreamReader(att.ContentStream)
                csv = r.ReadToEnd()
            End Using
            ' The chart attachment also leaves a copy of its PDF in the current folder.
            Dim cwd = Environment.CurrentDirectory
            ' The chart's PDF copy is written to the temp folder. The folder is restored in
            ' Finally so later tests keep the original.
            Environment.CurrentDirectory = IO.Path.GetTempPath()
            Try
                Using att = attachments(0).CreateAttachment(), r As New IO.StreamReader(att.ContentStream)
                    Assert.StartsWith("%PDF", r.ReadToEnd())
                End Using
            Finally
                Environment.CurrentDirectory = cwd
            End Try
            ' Bar's calls take 2 and 3 minutes, so the 00–05 band counts 2. Lounge's call takes 12
            ' minutes, so the 10–15 band counts 1. The 2 March call is left out, and no row is
            ' written for the empty 05–10 band.
            Assert.EndsWith(",Bar,Lounge" & vbCrLf & "From 00 to 05 Minutes,2,0" & vbCrLf & "From 10 to 15 Minutes,0,1" & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' Each tick the service deletes "Stranger Detected" face events older than two days with
        ''' their images; newer ones stay.
        ''' </summary>
        <Fact>
        Public Sub ReportService_DeletesOldStrangerEventsAndTheirImages()
            ' A new folder per run, named from a GUID without dashes, keeps image files from other
            ' runs out of the check.
            Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "fr_" & Guid.NewGuid.ToString("N"))
            IO.Directory.CreateDirectory(folder)
            Dim oldFolder = NMApp.Registry.Inst.FacialRecImagePath
            ' The image path is swapped for this test and set back in Finally.
            NMApp.Registry.Inst.FacialRecImagePath = folder
            Dim old = Exec("INSERT INTO FREvents (VisitTime, Groups, ImageExtension) VALUES (@p0, 'Stranger Detected', 'JPG')", New Date(2024, 2, 20))
            Dim recent = Exec("INSERT INTO FREvents (VisitTime, Groups, ImageExtension) VALUES (@p0, 'Stranger Detected', 'JPG')", New Date(2024, 2, 29))
            ' Only the old event has an image file, named from its key, whose removal the test
            ' waits on.
            IO.File.WriteAllText(IO.Path.Combine(folder, old & ".jpg"), "x")
            ' At 1 March 07:00 the 20 February event is more than two days old. The 29 February
            ' event is not.
            Dim svc As New WelneRia.NMReportX.ReportServiceFunctionsX With {.DateGetter = New DateGetter With {.Value = New Date(2024, 3, 1, 7, 0, 0)}}
            Try
                svc.ConnectFunctions()
                ' The test polls up to 80 times at 250 ms, about 20 seconds, for the file to
                ' disappear.
                For i = 1 To 80
                    If Not IO.File.Exists(IO.Path.Combine(folder, old & ".jpg")) Then Exit For
                    Threading.Thread.Sleep(250)
                Next
            Finally
                svc.StopMe()
                NMApp.Registry.Inst.FacialRecImagePath = oldFolder
            End Try
            Assert.False(IO.File.Exists(IO.Path.Combine(folder, old & ".jpg")))
            ' Queried as of 10 March, only the 29 February event is expected back, so the 20
            ' February row must have been deleted.
            Dim left = DAL.OBJ.FREvent.DB.GetAftertwodays(Of DAL.OBJ.FREvent)(New Date(2024, 3, 10), "Stranger Detected")
            Assert.Equal({CLng(recent)}, left.Values.Select(Function(f) CLng(f.PrimaryKey)).ToArray())
        End Sub

        ''' <summary>
        ''' The people-count report for e-mail: the chart report and the count rows of the chosen
        ''' zone in the period.
        ''' </summary>
        <Fact>
        Public Sub PeopleCountReport_ListsTheZonesCountsInThePeriod()
            Dim venue = Exec("INSERT INTO Venues (VenueName) VALUES ('Club')")
            Dim zone = Exec("INSERT INTO Zones (ZoneName, Venue_ID) VALUES ('Foyer', @p0)", venue)
            ' Two readings fall on 1 March, inside the period. The 3 March reading lies outside
            ' it.
            For Each c In {(New Date(2024, 3, 1, 10, 0, 0), 5, 5, 0), (New Date(2024, 3, 1, 10, 30, 0), 3, 0, 2), (New Date(2024, 3, 3, 10, 0, 0), 9, 9, 0)}
                Exec("INSERT INTO CMeZoneDatas (Zone_ID, currentdate, CurrentCount, ChangeType, innum, outnum) VALUES (@p0, @p1, @p2, 0, @p3, @p4)", zone, c.Item1, c.Item2, c.Item3, c.Item4)
            Next
            ' ZoneInts holds the zone key as text. TimeGrouping 0 is expected to list every
            ' reading in the period.
            Dim ri As New WelneRia.NewStuff.CountmeReportInfo(New DAL.OBJ.ReportInfo With {.ReportType = NMApp.Reports.ReportTypes.CountmeReportsingle,
                .ZoneInts = CStr(zone), .SummaryPeriod = NMApp.Reports.CmeReportperiods.OneDayeach, .TimeGrouping = 0})
            ri.SE = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 3, 1), .ReportEnd = New Date(2024, 3, 2)}

            Dim attachments = WelneRia.NewStuff.NewReportBuilder.Inst.GetAttachmentsCreatorsBuilddates(ri)

            Dim csv As String
            Using att = attachments(1).CreateAttachment(), r As New IO.StreamReader(att.ContentStream)
                csv = r.ReadToEnd()
            End Using
            Assert.StartsWith("People Counts" & vbCrLf, csv)
            ' Both 1 March readings appear in time order, with zone name, time, count, ins and
            ' outs, and the 3 March reading is absent.
            Assert.EndsWith(DAL.OBJ.CmeZoneData.CSVColumns & vbCrLf & "Foyer,01/03/2024 10:00:00,5,5,0" & vbCrLf & "Foyer,01/03/2024 10:30:00,3,0,2" & vbCrLf, csv)
            Using att = attachments(0).CreateAttachment(), r As New IO.StreamReader(att.ContentStream)
                Assert.StartsWith("%PDF", r.ReadToEnd())
            End Using
        End Sub

        ''' <summary>
        ''' Counts thinned to one row per 15 minutes: a reading kept for one boundary is listed once,
        ''' even when it is also the nearest to the next boundary.
        ''' </summary>
        <Fact>
        Public Sub PeopleCountReport_ListsEachKeptReadingOnce()
            Dim zone = Exec("INSERT INTO Zones (ZoneName, Venue_ID) VALUES ('Foyer', @p0)", Exec("INSERT INTO Venues (VenueName) VALUES ('Club')"))
            ' The readings at 10:10, 10:16 and 10:50 sit close to different 15-minute boundaries.
            For Each c In {(New Date(2024, 3, 1, 10, 10, 0), 5, 5, 0), (New Date(2024, 3, 1, 10, 16, 0), 3, 0, 2), (New Date(2024, 3, 1, 10, 50, 0), 4, 1, 0)}
                Exec("INSERT INTO CMeZoneDatas (Zone_ID, currentdate, CurrentCount, ChangeType, innum, outnum) VALUES (@p0, @p1, @p2, 0, @p3, @p4)", zone, c.Item1, c.Item2, c.Item3, c.Item4)
            Next
            Dim ri As New WelneRia.NewStuff.CountmeReportInfo(New DAL.OBJ.ReportInfo With {.ReportType = NMApp.Reports.ReportTypes.CountmeReportsingle,
                .ZoneInts = CStr(zone), .SummaryPeriod = NMApp.Reports.CmeReportperiods.OneDayeach, .TimeGrouping = 15})
            ri.SE = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 3, 1), .ReportEnd = New Date(2024, 3, 2)}

            Dim attachments = WelneRia.NewStuff.NewReportBuilder.Inst.GetAttachmentsCreatorsBuilddates(ri)

            Dim csv As String
            Using att = attachments(1).CreateAttachment(), r As New IO.StreamReader(att.ContentStream)
                csv = r.ReadToEnd()
            End Using
            ' Each of the three readings is expected exactly once, in time order.
            Assert.EndsWith(DAL.OBJ.CmeZoneData.CSVColumns & vbCrLf & "Foyer,01/03/2024 10:10:00,5,5,0" & vbCrLf & "Foyer,01/03/2024 10:16:00,3,0,2" & vbCrLf & "Foyer,01/03/2024 10:50:00,4,1,0" & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' "Send test" on an attendant response-time schedule mails the last finished period's
        ''' report to its users, with the per-attendant CSV.
        ''' </summary>
        <Fact>
        Public Sub SendTestEmail_MailsTheAttendantResponseTimesOfTheLastPeriod()
            Dim usr = CInt(Exec("INSERT INTO NMUsers (NMUserName, FirstName, LastName, Email) VALUES ('dee', 'Dee', 'Fox', 'boss@example.com')"))
            Dim ng = Exec("INSERT INTO NotifyGroups (GroupName) VALUES ('Floor')")
            Dim eg = Exec("INSERT INTO EscalationGroups (GroupName) VALUES ('Standard')")
            Dim ne = Exec("INSERT INTO NotifyEvents (NotName, Dispath_Complete, NotifyGroup_ID, EscalationGroup_ID) VALUES ('Service', 1, @p0, @p1)", ng, eg)
            ' Yesterday at 12:00 falls inside the last finished daily period counted back from
            ' today.
            Dim t = Today.AddDays(-1).AddHours(12)
            For Each secs In {30, 90}
                ' Response times are 30 and 90 seconds. Time_Notified equals Time_Received because
                ' @p0 fills both.
                Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, NMUser_ID, NotifyEvent_ID, ManualRemove) VALUES (@p0, @p0, @p1, @p2, @p3, 0)", t, t.AddSeconds(secs), usr, ne)
            Next
            ' @p2 fills both TimeofDay and LastReportDate. The grouping puts the notifications
            ' into one group.
            Dim ri = CInt(Exec("INSERT INTO ReportInfos (ReportType, ReportPeriod, ReportName, TimeofDay, DayofMonth, MonthOfYear, TimeGrouping, Filter, LastReportDate) VALUES (@p0, @p1, 'Response times', @p2, 1, 1, @p3, '', @p2)",
                               CInt(NMApp.Reports.ReportTypes.AttendantResponseTime), CInt(DateInterval.Day), New Date(1900, 1, 1),
                               CInt(NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group)))
            Exec("INSERT INTO ReportInfoUsers (NMUser_ID, ReportInfo_ID) VALUES (@p0, @p1)", usr, ri)
            Dim serr As String = ""

            ' The schedules screen lists the stored reports with their users.
            Dim row = DAL.OBJ.ReportInfo.DB.GetReportInfosandParents(Of WelneRia.OverrideObjects.RILogic)().First(Function(r) CInt(r.PrimaryKey) = ri)

            ' serr is passed as the assert message, so a failed send shows its error text.
            Assert.True(New WelneRia.NMReportX.ReportServiceFunctionsX().SendTestEmail(row, serr), serr)

            Dim data = _peer.NextMessage(10)
            Dim name As String = ""
            ' The name is built from yesterday's date with the same helper the report uses, so it
            ' matches on any day the test runs.
            Dim csv = SmtpPeer.Attachment(data, "Attendant Reponse Times_" & GPI.Dates.Standard.GetFiledateTimeFull(Today.AddDays(-1)) & ".csv", name)
            ' Dee's average is (30 + 90) / 2 = 60 seconds, shown as 00:01:00, over 2 responses
            ' with none timed out.
            Assert.Equal("User Name,Average Response Time,Response Count,Calls Closed by Time Out" & vbCrLf & "Dee,00:01:00,2,0" & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' A daily walkthrough report, as its screen schedules it, is mailed by the report service
        ''' once due, with the runs of its period.
        ''' </summary>
        <Fact>
        Public Sub ReportService_SendsTheDueWalkthroughReportWithThePeriodsRuns()
            Dim usr = CInt(Exec("INSERT INTO NMUsers (NMUserName, FirstName, LastName, Email) VALUES ('wal', 'Wal', 'Kerr', 'floor@example.com')"))
            ' The 1 March 22:00 run lies inside the period 1 March 06:00 to 2 March 06:00. The 27
            ' February run does not.
            Exec("INSERT INTO WalkthroughRuns (RunName, StartedAt, RunStatus) VALUES ('Closing round', @p0, 0)", New Date(2024, 3, 1, 22, 0, 0))
            Exec("INSERT INTO WalkthroughRuns (RunName, StartedAt, RunStatus) VALUES ('Older round', @p0, 0)", New Date(2024, 2, 27, 22, 0, 0))
            Dim ri = CInt(Exec("INSERT INTO ReportInfos (ReportType, ReportPeriod, ReportName, TimeofDay, LastReportDate, ReservedBool) VALUES (@p0, @p1, 'Walkthroughs', @p2, @p3, 0)",
                               CInt(NMApp.Reports.ReportTypes.Walkthroughs), CInt(DateInterval.Day), New Date(1900, 1, 1, 6, 0, 0), New Date(2024, 2, 29, 6, 0, 0)))
            Exec("INSERT INTO ReportInfoUsers (NMUser_ID, ReportInfo_ID) VALUES (@p0, @p1)", usr, ri)
            Dim clock As New DateGetter With {.Value = New Date(2024, 3, 1, 7, 0, 0)}
            Dim svc As New WelneRia.NMReportX.ReportServiceFunctionsX With {.DateGetter = clock}
            Dim data As String
            Try
                svc.ConnectFunctions()
                ' The service first runs for 3 seconds with the clock at 1 March 07:00, then the
                ' clock moves past the period end.
                Threading.Thread.Sleep(3000)
                clock.Value = New Date(2024, 3, 2, 7, 0, 0)
                data = _peer.NextMessage()
            Finally
                svc.StopMe()
            End Try
            Assert.NotNull(data)
            Dim name As String = ""
            Dim csv = SmtpPeer.Attachment(data, "Walkthroughs_2024_03_01_06_00_00.csv", name)
            Assert.Contains("Closing round", csv)
            Assert.DoesNotContain("Older round", csv)
        End Sub

        ''' <summary>
        ''' The Call Details report e-mailed from its screen: its CSV in the default layout (header,
        ''' blank line, one line per finalised call of the period).
        ''' </summary>
        <Fact>
        Public Sub CallDetailsReport_EmailsOneCsvLinePerCallOfThePeriod()
            ' The cancellations themselves fall in March and play no part. The call lines use the
            ' user from this helper.
            Dim usr = AddCancellations()
            Dim ne = Exec("INSERT INTO NotifyEvents (NotName, Dispath_Complete) VALUES ('Valet', 1)")
            ' Two calls fall on 1 April, inside the period. The 5 April call falls outside it.
            For Each t In {New Date(2024, 4, 1, 9, 0, 0), New Date(2024, 4, 1, 11, 0, 0), New Date(2024, 4, 5, 9, 0, 0)}
                Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, NotifyEvent_ID, NMUser_ID, MemberName, ManualRemove) VALUES (@p0, @p1, @p2, @p3, @p4, 'Day, Bob', 0)",
                     t, t.AddMinutes(1), t.AddMinutes(4), ne, usr)
            Next
            Dim maker As New WelneRia.DevReportStuff.ReportMakers.CalDetailsReportMaker(New WelneRia.OverrideObjects.RILogic With {.Filter = ""})
            maker.ReportPeriods = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 4, 1), .ReportEnd = New Date(2024, 4, 2)}
            Dim serr As String = ""

            maker.BuildEmailSend(DAL.OBJ.NMUser.DB.GetOneByPk(usr), EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)

            Assert.Equal("", serr)
            Dim name As String = ""
            Dim csv = SmtpPeer.Attachment(_peer.NextMessage(), "Call Details_2024_04_01_00_00_00.csv", name)
            Dim lines = csv.Split({vbCrLf}, StringSplitOptions.None)
            Assert.StartsWith("Time Received,Time Assigned,Time Finalised,Duration (mm:ss),", lines(0))
            Assert.Equal("", lines(1))
            ' A duration of 04:00 is the 4 minutes from receipt to finalisation.
            Assert.StartsWith("01/04/2024 09:00:00,01/04/2024 09:01:00,01/04/2024 09:04:00,04:00,", lines(2))
            ' A member name holding a comma stays one quoted cell.
            Assert.StartsWith("01/04/2024 09:00:00,01/04/2024 09:01:00,01/04/2024 09:04:00,04:00,""Day, Bob"",", lines(2))
            Assert.StartsWith("01/04/2024 11:00:00,", lines(3))
            ' After the two call lines, only the empty string left by the final CRLF remains.
            Assert.Equal({""}, lines.Skip(4).ToArray())
        End Sub

        ''' <summary>
        ''' Member visit counts e-mailed for the period: members of the chosen tiers with at least the
        ''' minimum number of visits.
        ''' </summary>
        <Fact>
        Public Sub MemberVisitsReport_CountsVisitsOfChosenTiersAboveTheMinimum()
            Dim usr = AddCancellations()
            Dim gold = Exec("INSERT INTO MemberGroups (GroupName) VALUES ('Gold')")
            Dim silver = Exec("INSERT INTO MemberGroups (GroupName) VALUES ('Silver')")
            ' Bob, Gold, has visits on 1, 2 and 20 May, and only the first two are inside 1–8 May.
            ' Al, Gold, has 1 visit. Cy has visits in Silver.
            For Each v In {(5, "Bob", gold, 1), (5, "Bob", gold, 2), (6, "Al", gold, 1), (7, "Cy", silver, 1), (7, "Cy", silver, 2), (5, "Bob", gold, 20)}
                Exec("INSERT INTO MemberVisitDatas (Memberid, VisitTime, MemberName, MemberGroup_ID) VALUES (@p0, @p1, @p2, @p3)", v.Item1, New Date(2024, 5, v.Item4, 20, 0, 0), v.Item2, v.Item3)
            Next
            ' ReservedInt 2 is the minimum number of visits. TierInts selects only the Gold group.
            Dim ri As New DAL.OBJ.ReportInfo With {.ReservedInt = 2, .TierInts = CStr(gold)}
            Dim maker As New WelneRia.NMReportX.MemberVisitReportMaker(ri)
            maker.ReportPeriods = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 5, 1), .ReportEnd = New Date(2024, 5, 8)}
            Dim serr As String = ""

            maker.BuildEmailSend(DAL.OBJ.NMUser.DB.GetOneByPk(usr), EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)

            Assert.Equal("", serr)
            Dim name As String = ""
            Dim csv = SmtpPeer.Attachment(_peer.NextMessage(), "Member Visit Counts_2024_05_01_00_00_00.csv", name)
            ' Only Bob, with 2 visits, remains. Al is below the minimum and Cy is in the wrong
            ' tier.
            Assert.Equal("Memberid,Member Name,Tier,Visit Count" & vbCrLf & "5,Bob,Gold,2" & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' The preview a report screen opens for a report maker shows the maker's built report.
        ''' </summary>
        <Fact>
        Public Sub PrintPreview_ShowsTheMakersBuiltReport()
            Dim maker As New WelneRia.DevReportStuff.ReportMakers.WalkthroughReportMaker()
            maker.ReportPeriods = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 6, 1), .ReportEnd = New Date(2024, 6, 2)}
            ' The form is disposed by Using once the checks are done.
            Using frm As New WelneRia.frmPrintPreview(maker)
                Dim viewer = frm.Controls.OfType(Of DevExpress.XtraPrinting.Preview.DocumentViewer)().Single()
                ' The viewer shows the very report object the maker built.
                Assert.Same(maker.RPT, viewer.DocumentSource)
                Assert.Contains("Walkthroughs", viewer.Controls(0).Text)
            End Using
        End Sub

        ''' <summary>
        ''' The Count Me device report, daily: entries and exits of the device's flow areas summed per
        ''' day of the period.
        ''' </summary>
        <Fact>
        Public Sub CountMeDeviceReport_SumsEntriesAndExitsPerDay()
            Dim zone = Exec("INSERT INTO Zones (ZoneName, Venue_ID) VALUES ('Foyer', @p0)", Exec("INSERT INTO Venues (VenueName) VALUES ('Club')"))
            Dim dev = Exec("INSERT INTO CMeDevices (DeviceName, Zone_ID) VALUES ('Door 1', @p0)", zone)
            Dim area = Exec("INSERT INTO CMeFlowAreas (Name, CMeDevice_ID, Zone_ID) VALUES ('In', @p0, @p1)", dev, zone)
            ' On 1 June the entries are 3 + 2 = 5 and the exits 1 + 1 = 2. On 2 June they are 4
            ' and 0.
            For Each c In {(New Date(2024, 6, 1, 9, 0, 0), 3, 1), (New Date(2024, 6, 1, 17, 0, 0), 2, 1), (New Date(2024, 6, 2, 9, 0, 0), 4, 0)}
                ' @p3 fills both curtime and EndTime with the reading time.
                Exec("INSERT INTO CMeCounts (CMeFlowArea_ID, innum, outnum, curtime, EndTime) VALUES (@p0, @p1, @p2, @p3, @p3)", area, c.Item2, c.Item3, c.Item1)
            Next
            ' ReservedInt carries the device key that picks the device's flow areas.
            Dim ri As New WelneRia.NewStuff.CMDReportInfo(New DAL.OBJ.ReportInfo With {.ReportType = NMApp.Reports.ReportTypes.CmeDeviceReport, .ReservedInt = CInt(dev)})
            ri.IsDaily = WelneRia.NewStuff.CMDReportInfo.DailyOrNonDaily.Daily
            ri.SE = New DevReports.DevStartEndDates With {.ReportStart = New Date(2024, 6, 1), .ReportEnd = New Date(2024, 6, 3)}

            Dim attachments = WelneRia.NewStuff.NewReportBuilder.Inst.GetAttachmentsCreatorsBuilddates(ri)

            Dim csv As String
            Using att = attachments(1).CreateAttachment(), r As New IO.StreamReader(att.ContentStream)
                csv = r.ReadToEnd()
            End Using
            Assert.StartsWith("Device Entries and Exits" & vbCrLf, csv)
            ' One row per day, each dated at midnight, with the summed entries and exits.
            Assert.EndsWith(DAL.OBJ.CmeCountDirect.CSVColumns & vbCrLf & "Foyer,Door 1,01/06/2024 00:00:00,5,2" & vbCrLf & "Foyer,Door 1,02/06/2024 00:00:00,4,0" & vbCrLf, csv)
        End Sub

        ''' <summary>
        ''' A compliance incident mailed as its PDF report, with the incident's fields in the header.
        ''' </summary>
        <Fact>
        Public Sub ComplianceIncidentReport_MailsTheIncidentPdf()
            Dim usr = AddCancellations()
            ' HasImage is 0 and BehaviourPKS is empty, so the report has no picture and no
            ' behaviours.
            Dim inc = Exec("INSERT INTO CompIncidents (EventType, MemberId, MemberName, Comment, IncidentTime, BehaviourPKS, HasImage) VALUES (1, 'M9', 'Rex Roe', 'Refused service', @p0, '', 0)", New Date(2024, 7, 1, 21, 0, 0))
            Dim maker As New WelneRia.DevReportStuff.ReportMakers.CompIncidentReportmaker(inc, Nothing)
            ' Init is called on the maker before the send.
            maker.Init()
            Dim serr As String = ""

            ' This maker takes a list of recipients rather than a single user.
            maker.BuildEmailSend(New List(Of DAL.OBJ.NMUser) From {DAL.OBJ.NMUser.DB.GetOneByPk(usr)}, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)

            Assert.Equal("", serr)
            Dim data = _peer.NextMessage()
            Assert.Contains("Compliance Incident", data)
            Dim name As String = ""
            Dim pdf = SmtpPeer.Attachment(data, "Compliance Incident.pdf", name)
            Assert.StartsWith("%PDF", pdf)
            ' The incident's member name and comment are expected as readable text in the PDF
            ' bytes.
            Assert.Contains("Rex Roe", pdf)
            Assert.Contains("Refused service", pdf)
        End Sub

        ''' <summary>
        ''' The group summary names the chosen notification groups, not the groups that share a
        ''' chosen zone's id.
        ''' </summary>
        <Fact>
        Public Sub NotifyGroupsNames_NamesTheChosenGroups()
            Dim floor = Exec("INSERT INTO NotifyGroups (GroupName) VALUES ('Floor')")
            Exec("INSERT INTO NotifyGroups (GroupName) VALUES ('Bar')")
            Dim filler = WelneRia.DataSourceBuilding.MessageDataDirectFiller.Inst
            ' The filler's lookups are loaded after both groups are inserted.
            filler.Load(False)
            ' ZoneInts is set to floor + 1, a value other than Floor's key. Only "Floor", chosen
            ' through NotGroupInts, is expected in the result.
            Assert.Equal("Floor", filler.GetNotifyGroupsnames(New DAL.OBJ.ReportInfo With {.ZoneInts = CStr(floor + 1), .NotGroupInts = CStr(floor)}))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The mail peer is closed before the rows are removed.
            _peer.Dispose()
            ' Each table's key is its first column.
            For i = _saved.Count - 1 To 0 Step -1
                Dim key As String
                ' TOP 0 returns no rows, but the reader still exposes the column names.
                Using cn = Connect(), cmd As New SqlCommand("SELECT TOP 0 * FROM " & _saved(i).Key, cn), r = cmd.ExecuteReader()
                    key = r.GetName(0)
                End Using
                ' The delete matches on the key Exec recorded for that insert.
                Exec("DELETE FROM " & _saved(i).Key & " WHERE " & key & " = @p0", _saved(i).Value)
            Next
        End Sub
    End Class

End Namespace
