Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The Count Me, attendant-event and attendant-response report screens: Print shows, in the
    ''' preview, the rows of the chosen period (and zone); opened for a scheduled report, Save keeps
    ''' the settings edited.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ReportScreenTests
        Inherits ScreenTestBase

        ''' <summary>Opens the Count Me report on one zone and period, from 1 March 2031 to the end given.</summary>
        Private Function OpenCountMeReport(z As Zone, period As NMApp.Reports.CmeReportperiods, [end] As Date) As Form
            ' The zone set on LUZones is the row of the form's own ZoneBindingSource that has z's
            ' primary key, not z itself. Single throws if that zone is missing from the list or
            ' listed twice.
            Dim f = Open(Of SelbeNor.frmCountMeReport)()
            Ctl(Of DevExpress.XtraEditors.LookUpEdit)(f, "LUZones").EditValue = Rows(Of Zone)(f, "ZoneBindingSource").Single(Function(r) CInt(r.PrimaryKey) = CInt(z.PrimaryKey))
            Ctl(Of DevExpress.XtraEditors.LookUpEdit)(f, "luPeriod").EditValue = period
            ' The period is written straight onto the settings object that the date control's
            ' GetSET returns. The start is always 1 March 2031, so every caller's rows must fall
            ' on or after that day.
            Dim se = Ctl(Of NMControls.DateControl)(f, "DateControl1").GetSET
            se.ReportStart = New Date(2031, 3, 1)
            se.ReportEnd = [end]
            Return f
        End Function

        <Fact>
        Public Sub CountMeReport_PrintShowsTheChosenZonesCountsInThePeriod()
            ' A second zone is needed so the test can show that the report keeps to the chosen
            ' zone.
            Dim z = SiteData.NewZone()
            Dim other = SiteData.NewZone()
            ' There are three readings. z has 5 on 1 March at 10:00, other has 8 at the same time,
            ' and z has 9 on 9 April, which is after the 2 March end.
            For Each c In {(z, New Date(2031, 3, 1, 10, 0, 0), 5), (other, New Date(2031, 3, 1, 10, 0, 0), 8), (z, New Date(2031, 4, 9, 10, 0, 0), 9)}
                ' @p2 fills both CurrentCount and innum, and outnum is 0, so each row reads count,
                ' count, 0 in the CSV.
                Exec("INSERT INTO CMeZoneDatas (Zone_ID, currentdate, CurrentCount, ChangeType, innum, outnum) VALUES (@p0, @p1, @p2, 0, @p2, 0)", CInt(c.Item1.PrimaryKey), c.Item2, c.Item3)
            Next
            ' OneDayeach with an end of 2 March covers only the 1 March readings.
            Dim f = OpenCountMeReport(z, NMApp.Reports.CmeReportperiods.OneDayeach, New Date(2031, 3, 2))

            ' Preview clicks BarPrint, keeps the preview window it opens and closes that window.
            Dim d = Preview(Sub() Click(f, "BarPrint"))
            ' The raw-SQL rows are removed before the asserts, so they go even when an assert
            ' fails.
            Exec("DELETE FROM CMeZoneDatas WHERE Zone_ID IN (@p0, @p1)", CInt(z.PrimaryKey), CInt(other.PrimaryKey))
            ' _csvb is read by reflection. Ctl also tries the name with a leading underscore.
            ' GetCSVString is called late-bound on the Object it returns.
            Dim csv = CStr(Ctl(Of Object)(d, "_csvb").GetCSVString())
            ' The expected line is z's 1 March reading: count 5, in 5, out 0, with the date
            ' written day first.
            Assert.Contains(z.DisplayName & ",01/03/2031 10:00:00,5,5,0", csv)
            ' Other's reading of 8 has the same time, so only the zone filter keeps it out.
            Assert.DoesNotContain(other.DisplayName, csv)
            ' This would only match the 9 April reading of 9, which lies outside the period.
            Assert.DoesNotContain("2031 10:00:00,9", csv)
        End Sub

        ''' <summary>
        ''' Save CSV in the Count Me preview of a summary period (Daily) writes the chosen zone's
        ''' period rows: one per day, with that day's entries and exits.
        ''' </summary>
        <Fact>
        Public Sub CountMeReport_SaveCsvOfASummaryPeriodWritesTheZonesPeriodRows()
            ' Each reading has outnum 1, and innum equals its count.
            Dim z = SiteData.NewZone()
            ' Two readings fall on 1 March (5 and 2) and one falls on 2 March (9), so the Daily
            ' rows can be checked as sums.
            For Each c In {(New Date(2031, 3, 1, 10, 0, 0), 5), (New Date(2031, 3, 1, 14, 0, 0), 2), (New Date(2031, 3, 2, 10, 0, 0), 9)}
                Exec("INSERT INTO CMeZoneDatas (Zone_ID, currentdate, CurrentCount, ChangeType, innum, outnum) VALUES (@p0, @p1, @p2, 0, @p2, 1)", CInt(z.PrimaryKey), c.Item1, c.Item2)
            Next
            Dim f = OpenCountMeReport(z, NMApp.Reports.CmeReportperiods.Daily, New Date(2031, 3, 3))
            ' SiteData.Tag keeps the temp file name distinct for this run.
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "cme_" & SiteData.Tag & ".csv")
            Dim preview As Form = Nothing, failed As Exception = Nothing
            ' This opens three windows in turn: the preview, then the save dialog that barprintcsv
            ' opens. The third answer fills in the path on that dialog.
            Answering(Sub() Click(f, "BarPrint"),
                      Sub(d)
                          preview = d
                          ' BeginInvoke lets this answer return before the CSV click runs. The
                          ' dialog that the click opens is then answered by the next action.
                          d.BeginInvoke(Sub()
                                            Try
                                                ' An exception here would not reach the test method,
                                                ' so it is kept in failed and checked after the
                                                ' preview closes.
                                                Click(d, "barprintcsv")
                                            Catch ex As Exception
                                                failed = ex
                                            End Try
                                            ' Closing the preview lets the BarPrint click return.
                                            d.Close()
                                        End Sub)
                      End Sub,
                      Sub(s) ChooseFile(Ctl(Of FileDialog)(preview, "SaveFileDialog1"), file))
            Exec("DELETE FROM CMeZoneDatas WHERE Zone_ID = @p0", CInt(z.PrimaryKey))
            ' If no file was written, the empty text makes the Contains asserts fail instead of
            ' ReadAllText throwing.
            Dim csv = If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
            IO.File.Delete(file)
            ' A failure inside the CSV click is reported first, before the content asserts.
            Assert.Null(failed)
            ' 1 March: count 5 + 2 = 7, outs 1 + 1 = 2.
            Assert.Contains(z.DisplayName & ",01/03/2031 00:00:00,7,2", csv)
            ' 2 March has one reading: count 9, out 1.
            Assert.Contains(z.DisplayName & ",02/03/2031 00:00:00,9,1", csv)
        End Sub

        <Fact>
        Public Sub AttendantResponseReport_PrintShowsTheAttendantsCallsOfThePeriod()
            ' Two users are needed so the test can show that the second one's call is left out.
            Dim usr = Saved(NMUser.DB, New NMUser With {.NMUserName = "att" & SiteData.Tag, .Password = "pw", .AccessLevel = NMApp.AccessLevels.Standard_Read_Only})
            Dim late = Saved(NMUser.DB, New NMUser With {.NMUserName = "late" & SiteData.Tag, .Password = "pw", .AccessLevel = NMApp.AccessLevels.Standard_Read_Only})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "Floor " & SiteData.Tag})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Std " & SiteData.Tag})
            ' The message rows below refer to this event, so it needs its notify group and
            ' escalation group saved first.
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "Service " & SiteData.Tag, .NotifyGroup_Parent = ng, .EscalationGroup_Parent = eg})
            ' One call falls on 2 May and is handled by usr. The other falls on 2 June and is
            ' handled by late, outside the May period.
            For Each c In {(New Date(2031, 5, 2, 12, 0, 0), usr), (New Date(2031, 6, 2, 12, 0, 0), late)}
                ' Received and notified share a time, and the call is finalised 45 seconds later.
                Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, NMUser_ID, NotifyEvent_ID, ManualRemove) VALUES (@p0, @p0, @p1, @p2, @p3, 0)",
                     c.Item1, c.Item1.AddSeconds(45), CInt(c.Item2.PrimaryKey), CInt(ne.PrimaryKey))
            Next
            Dim f = Open(Of SelbeNor.frmAttendantReport)()
            ' This screen uses its own date control, whose GetSET settings are set directly as on
            ' the Count Me screen.
            Dim se = Ctl(Of AldaZa.DevdateControl)(f, "DevdateControl1").GetSET
            se.ReportStart = New Date(2031, 5, 1)
            se.ReportEnd = New Date(2031, 5, 31)

            ' Ctl matches names ignoring case, so barPrint finds the item whatever its case.
            Dim d = Preview(Sub() Click(f, "barPrint"))
            Exec("DELETE FROM MessageDatas WHERE NotifyEvent_ID = @p0", CInt(ne.PrimaryKey))
            ' The listed entries are read late-bound through the preview's _rMaker and its _sc.
            ' Each PersonNumber is compared as a Long with the users' primary keys.
            Dim listed = CType(Ctl(Of Object)(Ctl(Of Object)(d, "_rMaker"), "_sc").lstms, IEnumerable).Cast(Of Object).Select(Function(s) CLng(s.PersonNumber)).ToList()
            Assert.Contains(CLng(usr.PrimaryKey), listed)
            Assert.DoesNotContain(CLng(late.PrimaryKey), listed)
        End Sub
        ''' <summary>
        ''' "Edit details" of a scheduled report opens the report's own screen, whose Save stores
        ''' the edited setting in the schedule.
        ''' </summary>
        <Theory>
        <InlineData(NMApp.Reports.ReportTypes.CounterReport, "frmCountMeReport")>
        <InlineData(NMApp.Reports.ReportTypes.ActivityTimeline, "frmAppEventReports")>
        <InlineData(NMApp.Reports.ReportTypes.AttendantReports, "frmAttendantReport")>
        Public Sub ScheduledReport_EditDetailsSavesTheReportScreensSettings(type As NMApp.Reports.ReportTypes, screen As String)
            ' This is a daily schedule at 06:00 of the report type under test.
            Dim ri = Saved(ReportInfo.DB, New ReportInfo With {.ReportName = "Sched " & SiteData.Tag(), .ReportType = type,
                                                               .ReportPeriod = DateInterval.Day, .TimeofDay = New Date(1900, 1, 1, 6, 0, 0)})
            Dim f = Open(Of SelbeNor.frmEmailReports)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' The grid row is found by primary key through GPI.IPK. First throws if the saved
            ' schedule is not listed.
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), GPI.IPK).PrimaryKey) = CInt(ri.PrimaryKey))
            ' Pump lets the focus change reach the form before Edit details is clicked.
            Pump()
            Dim shown As String = Nothing, failed As Exception = Nothing
            Answering(Sub() Click(f, "barEditDetails"),
                      Sub(d)
                          ' The type name is kept so the test can check that each report type
                          ' opens its own screen.
                          shown = d.GetType.Name
                          Try
                              Select Case screen
                                  Case "frmCountMeReport"
                                      ' The Count Me screen's time grouping is set to 15, which
                                      ' the assert below expects in TimeGrouping.
                                      Ctl(Of DevExpress.XtraEditors.SpinEdit)(d, "spTimegrouping").Value = 15
                                  Case "frmAppEventReports"
                                      ' Only the first attendant event stays chosen.
                                      For Each h In Rows(Of NMControls.TestReportFilter.EHolder)(d, "AppeventsEnumHolderBindingSource").Select(Function(x, i) (x, i))
                                          h.x.DisplaySelected = h.i = 0
                                      Next
                                  Case Else
                                      ' The attendant screen binds a single RPersistInfo, whose
                                      ' grouping is changed here.
                                      Rows(Of EmailReportLogic.ERLX.RPersistInfo)(d, "RPersistInfoBindingSource").Single().MessageGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group
                              End Select
                              Click(d, "barSave")
                          Catch ex As Exception
                              failed = ex
                          End Try
                          ' The window is closed only if Save left it open, so the click on
                          ' barEditDetails returns.
                          If d.Visible Then d.Close()
                      End Sub)
            Assert.Null(failed)
            Assert.Equal(screen, shown)
            ' The schedule is read back from the database, not from the screen.
            Dim back = ReportInfo.DB.GetOneByPk(ri.PrimaryKey)
            Select Case screen
                Case "frmCountMeReport"
                    Assert.Equal(15, back.TimeGrouping)
                Case "frmAppEventReports"
                    Dim first = DORMERIX.Utilities.EnumHolder.GetHolderList(Of NMApp.Reports.AppEvents, NMControls.TestReportFilter.EHolder)().First()
                    ' With one event chosen, AppEventInts holds just the text of that holder's
                    ' primary key.
                    Assert.Equal(CStr(first.PrimaryKey), back.AppEventInts)
                Case Else
                    ' The attendant grouping is stored in TimeGrouping, as the integer value of
                    ' the enum.
                    Assert.Equal(CInt(NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group), back.TimeGrouping)
            End Select
        End Sub
    End Class

End Namespace
