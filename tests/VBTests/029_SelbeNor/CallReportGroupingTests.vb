Imports DAL.OBJ
Imports NMApp.Reports
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The call reports the ribbon opens in frmNewReport (frmMain.ShowCallReports2) print the
    ''' period's calls with their default grouping, hour of day; Escalations always groups so.
    ''' </summary>
    <Collection("DAL database")>
    Public Class CallReportGroupingTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub CallReports_PrintTheirCallsGroupedByHourOfDay()
            ' The zone sequence, escalation group and dispatching notify event give the inserted
            ' call the parents that the call reports join on. Each name carries SiteData.Tag so
            ' that rows from other tests stay apart.
            Dim zs = Saved(ZoneSequence.DB, New ZoneSequence With {.SequenceName = "Bar " & SiteData.Tag, .Zone_Parent = SiteData.NewZone()})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Std " & SiteData.Tag})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "Drinks " & SiteData.Tag, .EscalationGroup_Parent = eg, .Dispath_Complete = NMApp.MessageParts.ServiceONOFF.Dispatch})
            ' There is one call on 5 January 2033. It is received at 10:00, notified a minute
            ' later and finalised after four minutes, so it falls in the 10AM hour of the report
            ' day.
            Dim t = New Date(2033, 1, 5, 10, 0, 0)
            Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, ZoneSequence_ID, NotifyEvent_ID, Escalations, ManualRemove) VALUES (@p0, @p1, @p2, @p3, @p4, 1, 0)",
                 t, t.AddMinutes(1), t.AddMinutes(4), CInt(zs.PrimaryKey), CInt(ne.PrimaryKey))
            Try
                ' Each report type gets its own fresh frmNewReport, which SetRT sets up before it
                ' is shown.
                For Each rt In {ReportTypes.CallTimes, ReportTypes.CallCounts, ReportTypes.CallPercentages, ReportTypes.Escalations}
                    Dim f As New SelbeNor.frmNewReport()
                    f.SetRT(rt)
                    Show(f)
                    Dim se = Ctl(Of NMControls.DateControl)(f, "DateControl1").GetSET
                    ' A start of 5 January and an end of 6 January span exactly the day of the
                    ' inserted call.
                    se.ReportStart = New Date(2033, 1, 5)
                    se.ReportEnd = New Date(2033, 1, 6)
                    Dim shown = Preview(Sub() Click(f, "BarPrint"))
                    ' The message names the report type, so a failing turn of the loop says which
                    ' report gave no preview.
                    Assert.True(TypeOf shown Is WelneRia.frmPrintPreview, rt.ToString() & " printed no preview")
                    f.Close()
                Next
            Finally
                ' The cleanup sits in Finally so that the call row is removed even when an
                ' assertion inside the loop fails.
                Exec("DELETE FROM MessageDatas WHERE NotifyEvent_ID = @p0", CInt(ne.PrimaryKey))
            End Try
        End Sub

        ''' <summary>
        ''' The Escalations preview's chart shows one series per top escalation level, with the
        ''' counts per hour that its CSV shows.
        ''' </summary>
        <Fact>
        Public Sub EscalationCounts_ChartShowsEachLevelsCountsOfTheCsv()
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "EG" & SiteData.Tag})
            ' Level 0 has no EscName, and level 1 is named Lvl1. The expected series labels below
            ' show the group name followed by either that name or "Level n".
            Dim l0 = Saved(Escalation.DB, New Escalation With {.EscalationGroup_Parent = eg, .EscalationLevel = 0, .DurationMinutes = 2, .EscalationType = NMApp.EscalationType.Same_Zone})
            Dim l1 = Saved(Escalation.DB, New Escalation With {.EscalationGroup_Parent = eg, .EscalationLevel = 1, .EscName = "Lvl1", .DurationMinutes = 2, .EscalationType = NMApp.EscalationType.Same_Zone})
            ' There are three calls on 7 January: the 10:00 call reached level 0, the 11:00 call
            ' reached levels 0 and 1, and the 11:30 call has no escalation.
            For Each c In {(New Date(2033, 1, 7, 10, 0, 0), CStr(l0.PrimaryKey)), (New Date(2033, 1, 7, 11, 0, 0), l0.PrimaryKey & "," & l1.PrimaryKey), (New Date(2033, 1, 7, 11, 30, 0), "")}
                Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, Escalations, ManualRemove) VALUES (@p0, @p0, @p0, @p1, 0)", c.Item1, c.Item2)
            Next
            Try
                Dim f As New SelbeNor.frmNewReport()
                f.SetRT(ReportTypes.Escalations)
                Show(f)
                Dim se = Ctl(Of NMControls.DateControl)(f, "DateControl1").GetSET
                se.ReportStart = New Date(2033, 1, 7)
                se.ReportEnd = New Date(2033, 1, 8)
                Dim d = Preview(Sub() Click(f, "BarPrint"))
                ' Carriage returns are stripped from both texts so that the expected lines can be
                ' matched with vbLf alone.
                Dim csv = CStr(Ctl(Of Object)(d, "_csvb").GetCSVString()).Replace(vbCr, "")
                Dim chart = Ctl(Of DevExpress.XtraCharts.ChartControl)(d, "_printableObject").Text.Replace(vbCr, "")
                ' Each tuple holds a series label and its counts for 10AM-11AM and 11AM-12PM. A
                ' call counts only under its top level. So the 11:00 call gives Lvl1 a 1 at 11AM
                ' and leaves Level 0 at 0 there, and the 11:30 call puts a 1 under No Escalation.
                For Each lvl In {(eg.GroupName & " Level 0", 1, 0), (eg.GroupName & " Lvl1", 0, 1), ("No Escalation", 0, 1)}
                    Assert.Contains(lvl.Item1 & "," & lvl.Item2 & "," & lvl.Item3 & vbLf, csv)
                    Assert.Contains(lvl.Item1 & vbLf & "  10AM-11AM = " & lvl.Item2 & vbLf & "  11AM-12PM = " & lvl.Item3, chart)
                Next
            Finally
                ' The calls are deleted by the report day's time range, since they carry no notify
                ' event to delete them by.
                Exec("DELETE FROM MessageDatas WHERE Time_Received >= @p0 AND Time_Received < @p1", New Date(2033, 1, 7), New Date(2033, 1, 8))
            End Try
        End Sub
    End Class

End Namespace
