Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Scheduled e-mail reports: the list edits a schedule and its recipients through
    ''' frmEmailReportEdit, sends a test of it, and opens the Count Me device report's filters.
    ''' </summary>
    <Collection("DAL database")>
    Public Class EmailReportScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Focuses the grid row whose primary key equals pk, comparing both as Integer so keys
        ''' boxed as different numeric types still match; First throws when no row has that key, so
        ''' the test fails instead of acting on another row.
        ''' </summary>
        Private Shared Sub Focus(gv As DevExpress.XtraGrid.Views.Grid.GridView, pk As Object)
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), GPI.IPK).PrimaryKey) = CInt(pk))
            ' Pump runs after the focus change so the bar items clicked next act on the row just
            ' focused.
            Pump()
        End Sub

        <Fact>
        Public Sub ScheduledEmails_EditSavesTheScheduleAndItsRecipients_AndSendTestMailsTheReport()
            Using peer As New SmtpPeer
                ' The report mail settings are removed first, so the row saved next, which points
                ' at the local SMTP peer, is the one the report screens read.
                EmailData.RemoveReportSettings()
                Saved(EmailSetting.DB, New EmailSetting With {.SettingType = NMApp.Misc.EmailSettingType.ReportMaster, .SMTPServer = "127.0.0.1",
                                                              .SMPTPort = peer.Port, .SMTPUserName = "", .AddressFrom = "venue@venue.example"})
                Dim usr = Saved(NMUser.DB, New NMUser With {.NMUserName = "boss" & SiteData.Tag(), .Password = "pw", .Email = "boss@venue.example",
                                                           .AccessLevel = NMApp.AccessLevels.Standard_Read_Only})
                ' A cancel report; the mail checked at the end must carry "Cancelled Call Data".
                Dim ri = Saved(ReportInfo.DB, New ReportInfo With {.ReportName = "Cancels " & SiteData.Tag(), .ReportType = NMApp.Reports.ReportTypes.CancelReport,
                                                                   .ReportPeriod = DateInterval.Day, .TimeofDay = New Date(1900, 1, 1, 6, 0, 0)})
                Dim f = Open(Of SelbeNor.frmEmailReports)()
                Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1"), ri.PrimaryKey)
                ' The edit form's handler renames the report, ticks the test user in clbUsers and
                ' saves; it is kept in a variable because it may run as the first dialog or only
                ' after a sign-in dialog.
                Dim edit As Action(Of Form) =
                    Sub(d)
                        Assert.IsType(Of SelbeNor.frmEmailReportEdit)(d)
                        Dim r = Rows(Of ReportInfo)(d, "ReportInfoBindingSource").Single()
                        r.ReportName &= " daily"
                        Dim clb = Ctl(Of DevExpress.XtraEditors.CheckedListBoxControl)(d, "clbUsers")
                        Dim users = Rows(Of NMUser)(d, "NMUserBindingSource")
                        ' The check list index is taken from the user's position in
                        ' NMUserBindingSource, so the list and the binding source share one order
                        ' here; FindIndex gives -1 when the user is absent.
                        clb.SetItemChecked(users.FindIndex(Function(u) CInt(u.PrimaryKey) = CInt(usr.PrimaryKey)), True)
                        Click(d, "BarSave")
                    End Sub
                ' Editing may ask for a sign-in first.
                Answering(Sub() Click(f, "barEditItem"),
                          Sub(d) If TypeOf d Is SelbeNor.frmEmailReportEdit Then edit(d) Else SignIn(d),
                          edit)
                ' Reads the report back with its parents through RILogic and picks it by key
                ' compared as Integer.
                Dim back = ReportInfo.DB.GetReportInfosandParents(Of WelneRia.OverrideObjects.RILogic)().Single(Function(r) CInt(r.PrimaryKey) = CInt(ri.PrimaryKey))
                Assert.EndsWith(" daily", back.ReportName)
                ' Single fails unless exactly one recipient link was saved, and that link must
                ' point at the user ticked above.
                Assert.Equal(CInt(usr.PrimaryKey), CInt(back.ReportInfoUser_list.Single().NMUser_Parent.PrimaryKey))
                ' The recipient links the edit saved are deleted from the database here, before
                ' the send test.
                For Each u In back.ReportInfoUser_list
                    ReportInfoUser.DB.Delete(u)
                Next

                Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1"), ri.PrimaryKey)
                Dim said As String = Nothing
                Answering(Sub() Click(f, "BarSendTest"),
                          Sub(d)
                              ' Reads the message box's private msgbox_text by reflection; the ?.
                              ' yields Nothing when the dialog has no such field, so a different
                              ' dialog fails the assertion below rather than throwing here.
                              said = CStr(d.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(d))
                              CalviLioTests.DialogAnswer.Click(d, "OK")
                          End Sub)
                Assert.Equal("Message Sent", said)
                ' NextMessage(20) hands back the next mail the peer received; Nothing means no
                ' mail reached it.
                Dim data = peer.NextMessage(20)
                Assert.NotNull(data)
                Assert.Contains("boss@venue.example", data)
                Assert.Contains("Cancelled Call Data", data)
            End Using
        End Sub

        ''' <summary>
        ''' "Edit details" of a scheduled Count Me device report opens its filters, which choose the
        ''' first device when none is saved; with no device at all the filters still open.
        ''' </summary>
        <Fact>
        Public Sub CountMeDeviceReport_EditDetailsOpensWithNoDevices_AndWithOneSavesItAsTheReportsDevice()
            ' Every Count Me device is deleted so the first run of details sees none.
            For Each d In CMeDevice.DB.GetByName()
                CMeDevice.DB.Delete(d)
            Next
            Dim ri = Saved(ReportInfo.DB, New ReportInfo With {.ReportName = "Door " & SiteData.Tag(), .ReportType = NMApp.Reports.ReportTypes.CountMe_Device,
                                                               .ReportPeriod = DateInterval.Day, .TimeofDay = New Date(1900, 1, 1, 6, 0, 0)})
            Dim f = Open(Of SelbeNor.frmEmailReports)()
            ' details focuses the report, clicks "Edit details", checks that the
            ' frmCountmeDeviceRpt filters open and saves them; it runs twice, with no device and
            ' with one.
            Dim details = Sub()
                              Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1"), ri.PrimaryKey)
                              Answering(Sub() Click(f, "barEditDetails"),
                                        Sub(d)
                                            Assert.IsType(Of SelbeNor.frmCountmeDeviceRpt)(d)
                                            Click(d, "barSave")
                                        End Sub)
                          End Sub
            details()
            ' With no device to choose, ReservedInt is saved as 0.
            Assert.Equal(0, ReportInfo.DB.GetOneByPk(ri.PrimaryKey).ReservedInt)

            ' The only device now, so it is the first the filters can pick.
            Dim dev = Saved(CMeDevice.DB, New CMeDevice With {.DeviceName = "Door counter"})
            details()
            ' The saved report's ReservedInt now holds that device's key, e.g. 0 before the device
            ' existed and its key after.
            Assert.Equal(CInt(dev.PrimaryKey), ReportInfo.DB.GetOneByPk(ri.PrimaryKey).ReservedInt)
        End Sub

    End Class

End Namespace
