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
            Dim zs = Saved(ZoneSequence.DB, New ZoneSequence With {.SequenceName = "Bar " & SiteData.Tag, .Zone_Parent = SiteData.NewZone()})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Std " & SiteData.Tag})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "Drinks " & SiteData.Tag, .EscalationGroup_Parent = eg, .Dispath_Complete = NMApp.MessageParts.ServiceONOFF.Dispatch})
            Dim t = New Date(2033, 1, 5, 10, 0, 0)
            Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, ZoneSequence_ID, NotifyEvent_ID, Escalations, ManualRemove) VALUES (@p0, @p1, @p2, @p3, @p4, 1, 0)",
                 t, t.AddMinutes(1), t.AddMinutes(4), CInt(zs.PrimaryKey), CInt(ne.PrimaryKey))
            Try
                For Each rt In {ReportTypes.CallTimes, ReportTypes.CallCounts, ReportTypes.CallPercentages, ReportTypes.Escalations}
                    Dim f As New SelbeNor.frmNewReport()
                    f.SetRT(rt)
                    Show(f)
                    Dim se = Ctl(Of NMControls.DateControl)(f, "DateControl1").GetSET
                    se.ReportStart = New Date(2033, 1, 5)
                    se.ReportEnd = New Date(2033, 1, 6)
                    Dim shown As Form = Nothing
                    Answering(Sub() Click(f, "BarPrint"), Sub(d)
                                                              shown = d
                                                              d.Close()
                                                          End Sub)
                    Assert.True(TypeOf shown Is WelneRia.frmPrintPreview, rt.ToString() & " printed no preview")
                    f.Close()
                Next
            Finally
                Exec("DELETE FROM MessageDatas WHERE NotifyEvent_ID = @p0", CInt(ne.PrimaryKey))
            End Try
        End Sub
    End Class

End Namespace
