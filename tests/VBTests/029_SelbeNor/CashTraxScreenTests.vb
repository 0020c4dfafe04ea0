Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Members > "Card Movements" (the live list of cards in or out since the start time), and the
    ''' CashTrax connection editor with its notifications list.
    ''' </summary>
    <Collection("DAL database")>
    Public Class CashTraxScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Values are typed into editors through CalendarScreenTests.Enter, the same way as in the
        ''' calendar tests.
        ''' </summary>
        Private Shared ReadOnly Enter As Action(Of Object, String, Object) = AddressOf CalendarScreenTests.Enter

        ''' <summary>
        ''' When cardOut is left out it is Nothing, which for a Date is its minimum value. The
        ''' member id is also used as the member name.
        ''' </summary>
        Private Function Movement(member As String, cardIn As Date, Optional cardOut As Date = Nothing) As CardMovement
            Return Saved(CardMovement.DB, New CardMovement With {.MemberId = member, .MemberName = member, .CardInTime = cardIn, .CardOutTime = cardOut})
        End Function

        ''' <summary>
        ''' Returns the member ids of the rows that the screen's binding source holds at the moment
        ''' of the call, so each call sees the latest refresh.
        ''' </summary>
        Private Shared Function Listed(f As Form) As List(Of String)
            Return Rows(Of CardMovementDirect)(f, "CardMovementDirectBindingSource").Select(Function(r) r.MemberId).ToList
        End Function

        <Fact>
        Public Sub CardMovements_ListCardsMovedSinceTheStart_AndFollowNewMovementsUntilPaused()
            Dim t = SiteData.Tag
            ' A first window is opened only to read the start date that the screen defaults to.
            Dim start = CDate(Ctl(Of DevExpress.XtraBars.BarEditItem)(Open(Of SelbeNor.frmCardMovements)(), "barStartDate").EditValue)
            Movement("in" & t, Now)
            Movement("out" & t, start.AddHours(-3), Now)
            ' This card went in and out before the start, so it must stay off the list. The "out"
            ' card also came in before the start, but it went out now, which is enough for it to
            ' be listed.
            Movement("old" & t, start.AddHours(-3), start.AddHours(-2))
            Dim f = Open(Of SelbeNor.frmCardMovements)()
            Assert.Contains("in" & t, Listed(f))
            Assert.Contains("out" & t, Listed(f))
            Assert.DoesNotContain("old" & t, Listed(f))

            ' This card is saved after the screen has loaded, so it can appear only through the
            ' screen's own refresh while Pump runs.
            Movement("late" & t, Now)
            Pump(2500)
            Assert.Contains("late" & t, Listed(f))
            ' After Pause, a movement saved the same way must not show up.
            Click(f, "barPauseResume")
            Movement("paused" & t, Now)
            Pump(2500)
            Assert.DoesNotContain("paused" & t, Listed(f))
        End Sub

        <Fact>
        Public Sub CardMovements_AStartTimeLaterThanNowStartsYesterday()
            Dim t = SiteData.Tag
            Movement("in" & t, Now)
            Dim f = Open(Of SelbeNor.frmCardMovements)()
            ' The list is paused first so that a timed refresh cannot reload it while the start
            ' time changes.
            Click(f, "barPauseResume")
            ' Today's date at five minutes from now gives a start time later than now. The test
            ' expects the screen to count from that time yesterday, which covers the card saved
            ' just now.
            Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "BarViewStartTime").EditValue = Now.Date + Now.AddMinutes(5).TimeOfDay
            Pump()
            Assert.Contains("in" & t, Listed(f))
        End Sub

        <Fact>
        Public Sub CashTrax_NotificationsAndConnectionSave_WithTheDefaultPort()
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Trax " & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "Trax " & SiteData.Tag})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "Trax " & SiteData.Tag, .Identifier = "T" & SiteData.Tag, .EventType = NMApp.service.EventTypes.Alert,
                           .ApplicationType = NMApp.Notifications.ApplicationTypes.CashTraxWeb, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng})
            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Trax " & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.CashTraxInterface, .IPAddress = "127.0.0.1"})
            Dim d = Show(New SelbeNor.frmCashTraxConnection(con))

            ' The notifications list edits its grid cell in place. The database read after the
            ' dialog closes shows that the edit was saved without any save button.
            Answering(Sub() Click(d, "BarNotifications"),
                      Sub(n)
                          Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(n, "GridView1")
                          Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), NotifyEvent).PrimaryKey) = CInt(ne.PrimaryKey))
                          gv.FocusedRowHandle = h
                          gv.SetRowCellValue(h, gv.Columns("NotName"), "Jackpot " & SiteData.Tag)
                          n.Close()
                      End Sub)
            Assert.StartsWith("Jackpot ", NotifyEvent.DB.GetOneByPk(ne.PrimaryKey).NotName)

            ' The jackpot part is stored in the CashTrax settings row, which is read back below
            ' through its connection.
            Enter(d, "JackpotCustomPartLookUpEdit", NMConTraxSettings.CustomPartNumber.Custom2)
            Click(d, "BarSave")
            Assert.Equal(DialogResult.OK, d.DialogResult)
            Dim back = NMConnection.DB.GetOneByPk(con.PrimaryKey)
            ' The test never sets the port or the target, so 9995 and Server are the values the
            ' editor assigns on Save.
            Assert.Equal(9995, back.ListeningPort)
            Assert.Equal(NMApp.ConnectionTargets.Server, back.Target)
            Dim settings = NMConTraxSettings.DB._GetParent(back)
            Assert.Equal(NMConTraxSettings.CustomPartNumber.Custom2, settings.JackpotCustomPart)
            ' Deletes the settings row that the save created.
            NMConTraxSettings.DB.Delete(settings)
        End Sub

    End Class

End Namespace
