Imports DAL.OBJ
Imports NMApp.Reports
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>The product report the ribbon opens in frmNewReport: with details ticked, Print lists the period's product calls.</summary>
    <Collection("DAL database")>
    Public Class ProductReportTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub ProductReport_WithDetails_PrintListsTheProductCalls()
            ' The product name carries the site tag, so the report text can be searched for this
            ' one row.
            Dim product = "Club sandwich " & SiteData.Tag
            Dim zs = Saved(ZoneSequence.DB, New ZoneSequence With {.SequenceName = "Bar " & SiteData.Tag, .Zone_Parent = SiteData.NewZone()})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "Food " & SiteData.Tag, .EscalationGroup_Parent = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "F" & SiteData.Tag})})
            Dim t = New Date(2033, 2, 5, 19, 0, 0)
            ' One message row is inserted directly by SQL. It is received at t, notified a minute
            ' later and finalised three minutes after t, and its product name is a parameter.
            Exec("INSERT INTO MessageDatas (Time_Received, Time_Notified, TimeFinalised, ZoneSequence_ID, NotifyEvent_ID, ProductName, MemberName, ManualRemove) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 'Ann Lee', 0)",
                 t, t.AddMinutes(1), t.AddMinutes(3), CInt(zs.PrimaryKey), CInt(ne.PrimaryKey), product)
            Try
                Dim f As New SelbeNor.frmNewReport()
                f.SetRT(ReportTypes.ProductReport)
                Show(f)
                Dim details = Ctl(Of CheckBox)(f, "chkShowDetails")
                Assert.True(details.Visible)
                details.Checked = True
                ' The period is set on the date control's settings object, from the day of t to
                ' the next day, so the inserted row falls inside it.
                Dim se = Ctl(Of NMControls.DateControl)(f, "DateControl1").GetSET
                se.ReportStart = New Date(2033, 2, 5)
                se.ReportEnd = New Date(2033, 2, 6)
                Dim text As String = Nothing
                Answering(Sub() Click(f, "BarPrint"), Sub(d)
                                                          ' The preview's text is read from the first child
                                                          ' control of its document viewer.
                                                          text = Ctl(Of Control)(d, "DocumentViewer1").Controls(0).Text
                                                          d.Close()
                                                      End Sub)
                Assert.Contains(product, text)
            Finally
                ' Removes the inserted row by its NotifyEvent even if the report or an assertion
                ' fails.
                Exec("DELETE FROM MessageDatas WHERE NotifyEvent_ID = @p0", CInt(ne.PrimaryKey))
            End Try
        End Sub
    End Class

End Namespace
