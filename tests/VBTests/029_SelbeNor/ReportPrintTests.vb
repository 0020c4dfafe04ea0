Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The walkthrough and sensor report screens: Print shows, in the preview, the rows of the
    ''' chosen period, and the preview mails that report to a user through an SMTP peer on
    ''' 127.0.0.1; the screen's e-mail button saves the report's schedule.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ReportPrintTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Runs print; in the preview it opens, clicks the send button of the user mailed (answering
        ''' the message that follows), then closes it. Returns the preview.
        ''' </summary>
        Private Shared Function PreviewAndMail(print As Action, mailed As NMUser) As Form
            ' Both values are filled inside the handlers and checked only after Answering returns.
            Dim shown As Form = Nothing, said As String = Nothing
            Answering(print, Sub(d)
                                 shown = d
                                 ' Each send item carries an NMUser in its Tag. Single picks the
                                 ' one for the mailed user by primary key and fails if that user
                                 ' is missing or listed twice.
                                 Dim send = Ctl(Of DevExpress.XtraBars.BarSubItem)(d, "BarSendEmail").ItemLinks.Select(Function(l) l.Item).
                                     Single(Function(i) TypeOf i.Tag Is NMUser AndAlso CInt(CType(i.Tag, NMUser).PrimaryKey) = CInt(mailed.PrimaryKey))
                                 ' Clicked from the preview's own message loop, as a user clicks it.
                                 d.BeginInvoke(Sub()
                                                   ' Runs later from the preview's message loop: first
                                                   ' the send, then the close.
                                                   send.PerformClick()
                                                   d.Close()
                                               End Sub)
                             End Sub,
                      Sub(m)
                          ' The message that follows the send is read by reflection and answered
                          ' with OK; its text must be "message sent".
                          said = CStr(m.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(m))
                          CalviLioTests.DialogAnswer.Click(m, "OK")
                      End Sub)
            Assert.Equal("message sent", said)
            Return shown
        End Function

        ''' <summary>
        ''' Clears the report e-mail settings and saves one ReportMaster SMTP setting aimed at the
        ''' peer's port on loopback, with an empty user name. It returns a new user with an e-mail
        ''' address, who is the user mailed.
        ''' </summary>
        Private Function MailUser(peer As SmtpPeer) As NMUser
            EmailData.RemoveReportSettings()
            Saved(EmailSetting.DB, New EmailSetting With {.SettingType = NMApp.Misc.EmailSettingType.ReportMaster, .SMTPServer = "127.0.0.1",
                                                          .SMPTPort = peer.Port, .SMTPUserName = "", .AddressFrom = "venue@venue.example"})
            Return Saved(NMUser.DB, New NMUser With {.NMUserName = "eng" & SiteData.Tag(), .Password = "pw", .Email = "eng@venue.example",
                                                    .AccessLevel = NMApp.AccessLevels.Standard_Read_Only})
        End Function

        <Fact>
        Public Sub WalkthroughReport_PrintShowsTheRunsOfThePeriod_AndMailsThem()
            Using peer As New SmtpPeer
                Dim usr = MailUser(peer)
                ' One run starts inside the report period and the other starts a month later,
                ' outside it.
                Dim inside = Saved(WalkthroughRun.DB, New WalkthroughRun With {.RunName = "Close " & SiteData.Tag, .StartedAt = New Date(2032, 2, 3, 22, 0, 0)})
                Dim outside = Saved(WalkthroughRun.DB, New WalkthroughRun With {.RunName = "Open " & SiteData.Tag, .StartedAt = New Date(2032, 3, 3, 9, 0, 0)})
                Dim f = Open(Of SelbeNor.frmWalkthroughReport)()
                Dim se = Ctl(Of AldaZa.DevdateControl)(f, "DevdateControl1").GetSET
                se.ReportStart = New Date(2032, 2, 1)
                se.ReportEnd = New Date(2032, 2, 28)

                Dim d = PreviewAndMail(Sub() Click(f, "BarPrint"), usr)
                Assert.IsType(Of WelneRia.frmPrintPreview)(d)
                ' The rows come from the preview's private report maker, and RunName is read
                ' late-bound from each row.
                Dim rows = CType(Ctl(Of Object)(d, "_rMaker").Getdatasource1(), IEnumerable).Cast(Of Object).Select(Function(r) CStr(r.RunName)).ToList()
                Assert.Contains(inside.RunName, rows)
                Assert.DoesNotContain(outside.RunName, rows)
                Dim data = peer.NextMessage(20)
                Assert.NotNull(data)
                ' The mailed message must contain the recipient's address.
                Assert.Contains("eng@venue.example", data)
                Dim name As String = ""
                ' The attachment is found by its exact file name, which is built from the report
                ' type and the period start.
                Dim csv = SmtpPeer.Attachment(data, "Walkthroughs_2032_02_01_00_00_00.csv", name)
                Assert.Contains(inside.RunName, csv)
                Assert.DoesNotContain(outside.RunName, csv)

                ' Schedule Email saves a scheduled walkthrough report.
                Answering(Sub() Click(f, "BarScheduleEmail"), Sub(e) Click(e, "barSave"))
                ' Single fails unless exactly one walkthrough schedule exists. It is deleted
                ' before the assertion, so a failed check leaves no row behind.
                Dim ri = ReportInfo.DB.GetReportInfosandParents(Of WelneRia.OverrideObjects.RILogic)().Single(Function(r) r.ReportType = NMApp.Reports.ReportTypes.Walkthroughs)
                ReportInfo.DB.Delete(ri)
                Assert.Equal("Walkthroughs", ri.ReportName)
            End Using
        End Sub

        <Fact>
        Public Sub SensorReport_PrintShowsTheChosenSensorsReadingsOfThePeriod_AndMailsThem()
            Using peer As New SmtpPeer
                Dim usr = MailUser(peer)
                Dim cat = Saved(SensorCategory.DB, New SensorCategory With {.CategoryName = "Fridges " & SiteData.Tag})
                Dim ana = Saved(AnaSensor.DB, New AnaSensor With {.SensorName = "Bar fridge " & SiteData.Tag, .SensorCategory_Parent = cat})
                Dim other = Saved(AnaSensor.DB, New AnaSensor With {.SensorName = "Cellar " & SiteData.Tag, .SensorCategory_Parent = cat})
                ' Three readings: the chosen sensor inside the period, the other sensor at the
                ' same moment, and the chosen sensor a month later, outside the period.
                For Each r In {(ana, New Date(2032, 5, 2, 10, 0, 0), 4.5), (other, New Date(2032, 5, 2, 10, 0, 0), 12.25), (ana, New Date(2032, 6, 9, 10, 0, 0), 7.75)}
                    Exec("INSERT INTO SensorDatas (Time_Received, CurrentLevel, AnaSensor_ID) VALUES (@p0, @p1, @p2)", r.Item2, r.Item3, CInt(r.Item1.PrimaryKey))
                Next
                Try
                    Dim f = Open(Of SelbeNor.frmSensorReports)()
                    Dim clb = Ctl(Of DevExpress.XtraEditors.CheckedListBoxControl)(f, "cbAnaSensor")
                    ' Ticks the checked-list item at the index of the chosen sensor in the bound
                    ' sensor list.
                    clb.SetItemChecked(Rows(Of AnaSensor)(f, "AnaSensorBindingSource").FindIndex(Function(s) CInt(s.PrimaryKey) = CInt(ana.PrimaryKey)), True)
                    Ctl(Of DevExpress.XtraEditors.CheckEdit)(f, "chkShowData").Checked = True
                    Dim se = Ctl(Of NMControls.DateControl)(f, "DateControl1").GetSET
                    se.ReportStart = New Date(2032, 5, 1)
                    se.ReportEnd = New Date(2032, 5, 31)

                    Dim d = PreviewAndMail(Sub() Click(f, "BarPrint"), usr)
                    ' The preview's CSV text is read from its private CSV builder.
                    Dim shown = CStr(Ctl(Of Object)(d, "_csvb").GetCSVString())
                    Dim data = peer.NextMessage(20)
                    Assert.NotNull(data)
                    Assert.Contains("eng@venue.example", data)
                    Dim name As String = ""
                    ' Both the preview's CSV and the mailed attachment (found by its name prefix)
                    ' must hold the chosen reading, with the time written day first. Neither may
                    ' hold the other sensor or the out-of-period reading.
                    For Each csv In {shown, SmtpPeer.Attachment(data, "Sensor_", name)}
                        Assert.Contains(ana.SensorName & ",02/05/2032 10:00:00,4.5", csv)
                        Assert.DoesNotContain(other.SensorName & ",", csv)
                        Assert.DoesNotContain("7.75", csv)
                    Next

                    ' Email schedules the report with the sensors chosen.
                    Dim sched = "Fridges " & SiteData.Tag()
                    Answering(Sub() Click(f, "BarEmail"),
                              Sub(e)
                                  ' The dialog's single ReportInfo gets a tagged name, so the
                                  ' saved row can be found again.
                                  Rows(Of ReportInfo)(e, "ReportInfoBindingSource").Single().ReportName = sched
                                  Ctl(Of DevExpress.XtraEditors.CheckedListBoxControl)(e, "clbUsers").SetItemChecked(Rows(Of NMUser)(e, "NMUserBindingSource").FindIndex(Function(u) CInt(u.PrimaryKey) = CInt(usr.PrimaryKey)), True)
                                  Click(e, "BarSave")
                              End Sub)
                    ' The child ReportInfoUser rows are deleted before their ReportInfo, and all
                    ' cleanup happens before the assertions.
                    Dim ri = ReportInfo.DB.GetReportInfosandParents(Of WelneRia.OverrideObjects.RILogic)().Single(Function(r) r.ReportName = sched)
                    Dim mailed = ri.ReportInfoUser_list.Select(Function(u) CInt(u.NMUser_Parent.PrimaryKey)).ToList()
                    ri.ReportInfoUser_list.ForEach(Sub(u) ReportInfoUser.DB.Delete(u))
                    ReportInfo.DB.Delete(ri)
                    Assert.Equal(NMApp.Reports.ReportTypes.SensorReport, ri.ReportType)
                    ' TierInts holds the chosen sensors' keys as text; with one sensor chosen it
                    ' is just that key.
                    Assert.Equal(CInt(ana.PrimaryKey).ToString, ri.TierInts)
                    Assert.Equal({CInt(usr.PrimaryKey)}, mailed)
                Finally
                    ' Removes the readings inserted by SQL for both sensors, even when an
                    ' assertion fails.
                    Exec("DELETE FROM SensorDatas WHERE AnaSensor_ID IN (@p0, @p1)", CInt(ana.PrimaryKey), CInt(other.PrimaryKey))
                End Try
            End Using
        End Sub

    End Class

End Namespace
