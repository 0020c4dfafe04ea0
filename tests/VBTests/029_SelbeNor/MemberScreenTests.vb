Imports DAL.OBJ
Imports DevExpress.XtraGrid.Views.Grid
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>Grid steps the M–P screen tests share: focus a saved row, edit one of its cells.</summary>
    Public MustInherit Class MzScreenTestBase
        Inherits ScreenTestBase

        ''' <summary>
        ''' Looks up a GridView on the form by control name. The default covers screens that have a
        ''' single grid called GridView1; screens with other grids pass the name.
        ''' </summary>
        Protected Shared Function Grid(f As Object, Optional name As String = "GridView1") As GridView
            Return Ctl(Of GridView)(f, name)
        End Function

        ''' <summary>
        ''' Scans row handles 0 to RowCount-1 and returns the first row whose object implements
        ''' GPI.IPK and whose key equals pk. Both keys go through CInt, so a key boxed as Short
        ''' still matches an Integer. AndAlso skips rows of other types before the cast. First
        ''' throws when no row matches, so a saved row the screen does not list fails the test here.
        ''' </summary>
        Protected Shared Function Handle(gv As GridView, pk As Object) As Integer
            Return Enumerable.Range(0, gv.RowCount).First(Function(i) TypeOf gv.GetRow(i) Is GPI.IPK AndAlso CInt(CType(gv.GetRow(i), GPI.IPK).PrimaryKey) = CInt(pk))
        End Function

        ''' <summary>Focuses the row of pk and sets a cell, as typing into the grid does.</summary>
        Protected Shared Sub EditCell(gv As GridView, pk As Object, field As String, value As Object)
            ' The row is focused and the message loop drained before the value is set, so
            ' focus-change handlers have run first. The second DoEvents lets the screen finish
            ' reacting to the change before the caller reads the database back.
            Dim h = Handle(gv, pk)
            gv.FocusedRowHandle = h
            Application.DoEvents()
            gv.SetRowCellValue(h, gv.Columns(field), value)
            Application.DoEvents()
        End Sub

    End Class

    ''' <summary>
    ''' Members and dispatch: member tiers, member import settings, the member-visits report,
    ''' manual dispatch and the message items, each opened as the ribbon opens it and edited.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MemberScreenTests
        Inherits MzScreenTestBase

        ''' <summary>
        ''' Checks that a tier edited through the grid is stored. The tier is saved before the
        ''' screen opens so that it is among the loaded rows.
        ''' </summary>
        <Fact>
        Public Sub MemberTiers_ListTiers_AndAnEditedPriorityIsSaved()
            Dim t = Saved(MemberGroup.DB, New MemberGroup With {.GroupName = "Gold" & SiteData.Tag, .GroupIdentifier = "G"})
            Dim f = Open(Of SelbeNor.frmMemberGroups)()
            ' 99S is a Short literal. It is read back by key and widened with CInt, because
            ' Assert.Equal would not treat Integer 99 and Short 99 as equal.
            EditCell(Grid(f), t.PrimaryKey, "PriorityLevel", 99S)
            Assert.Equal(99, CInt(MemberGroup.DB.GetOneByPk(t.PrimaryKey).PriorityLevel))
        End Sub

        ''' <summary>
        ''' Single fails if the binding source holds no settings row or more than one. The test
        ''' expects Save to both store the row and close the screen.
        ''' </summary>
        <Fact>
        Public Sub MemberSettings_SaveStoresTheSettingsRow()
            Dim f = Open(Of SelbeNor.frmMemberSettings)()
            Dim st = Rows(Of MemberSetting)(f, "MemberSettingBindingSource").Single()
            st.DateofBirthFormat = "yyyyMMdd"
            Click(f, "BarSave")
            Assert.True(f.IsDisposed)
            Assert.Equal("yyyyMMdd", MemberSetting.DB.GetSettings().DateofBirthFormat)
        End Sub

        ''' <summary>
        ''' With a ReportInfo passed in, the report screen edits that stored report. The minimum
        ''' visits and the chosen tiers are read back by building a fresh RVisPersistInfo from the
        ''' stored ReportInfo.
        ''' </summary>
        <Fact>
        Public Sub MemberVisitsReport_EditModeSavesMinimumVisitsAndTiers()
            Dim t = Saved(MemberGroup.DB, New MemberGroup With {.GroupName = "Silver" & SiteData.Tag})
            Dim ri = Saved(ReportInfo.DB, New ReportInfo With {.ReportType = NMApp.Reports.ReportTypes.RIvsitors, .ReportName = "Visits" & SiteData.Tag})
            Dim f = Show(New SelbeNor.frmMemberVisitsReport(ri))
            Dim rps = Rows(Of EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo)(f, "RVisPersistInfoBindingSource").Single()
            rps.MinVisits = 7
            ' Picks the tier row by its key, compared as integers, and marks it selected. Single
            ' fails if the screen lists the tier twice or not at all.
            Rows(Of EmailReportLogic.ERLX.DataSource.MemberVisits.PresMemberGroup)(f, "PresMemberGroupBindingSource").Single(Function(g) CInt(g.PrimaryKey) = CInt(t.PrimaryKey)).DisplaySelected = True
            Click(f, "barSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Dim back = New EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo(ReportInfo.DB.GetOneByPk(ri.PrimaryKey))
            Assert.Equal(7, back.MinVisits)
            Assert.Contains(CInt(t.PrimaryKey), back.Tierlist)
        End Sub

        ''' <summary>
        ''' Opened with no ReportInfo, the screen prints rather than edits. The period is the seven
        ''' days up to today.
        ''' </summary>
        <Fact>
        Public Sub MemberVisitsReport_PrintShowsThePreview()
            Dim f = Open(Of SelbeNor.frmMemberVisitsReport)()
            ' The user picks the period first.
            Dim period = Ctl(Of AldaZa.DevdateControl)(f, "DevdateControl1").GetSET()
            period.ReportStart = Today.AddDays(-7)
            period.ReportEnd = Today
            Dim shown As Type = Nothing
            ' The handler records the type of the window the print click shows and closes it, so
            ' the click can return.
            Answering(Sub() Click(f, "barPrint"), Sub(d)
                                                      shown = d.GetType
                                                      d.Close()
                                                  End Sub)
            Assert.Equal(GetType(WelneRia.frmPrintPreview), shown)
        End Sub

        ''' <summary>
        ''' The activation is saved pointing at zone Y, and the grid then switches it to zone Z. The
        ''' Zone_Parent cell is set to the Zone object itself, not to its key.
        ''' </summary>
        <Fact>
        Public Sub ManualDispatch_AnEditedActivationIsSaved()
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Z" & SiteData.Tag})
            Dim m = Saved(ManualActivate.DB, New ManualActivate With {.NotifyEventPKs = "1", .Zone_Parent = Saved(Zone.DB, New Zone With {.DisplayName = "Y" & SiteData.Tag})})
            Dim f = Open(Of SelbeNor.frmManualActivation)()
            EditCell(Grid(f), m.PrimaryKey, "Zone_Parent", z)
            Dim back = ManualActivate.DB.GetAll().Single(Function(x) CInt(x.PrimaryKey) = CInt(m.PrimaryKey))
            Assert.Equal(CInt(z.PrimaryKey), CInt(back.Zone_Parent.PrimaryKey))
        End Sub

        ''' <summary>
        ''' Three items with PartIndex 0, 1 and 2, named by enum values 1 to 3. Only differences
        ''' between PartIndex values are asserted, so items already in the table do not change the
        ''' result.
        ''' </summary>
        <Fact>
        Public Sub MessageItems_InsertAtARowAndDeleteRenumberTheParts()
            Dim items = Enumerable.Range(0, 3).Select(Function(i) Saved(MessageItem.DB, New MessageItem With {.MessageItemName = CType(i + 1, NMApp.MessageParts.MessageItemParts), .PartIndex = CShort(i)})).ToList
            Dim f = Open(Of SelbeNor.frmMessageItems)()
            ' Focuses the middle item, then pumps, as EditCell does with DoEvents, before Insert
            ' acts on the focused row.
            Grid(f).FocusedRowHandle = Handle(Grid(f), items(1).PrimaryKey)
            Pump()
            Click(f, "barInsert")
            Dim part = Function(m As MessageItem) CInt(MessageItem.DB.GetOneByPk(m.PrimaryKey).PartIndex)
            ' The new part takes the focused item's slot, and the focused item and those after it
            ' move down one. For example, 0,1,2 becomes 0,2,3, which gives the asserted gaps of 2
            ' and 1.
            Assert.Equal(2, part(items(1)) - part(items(0)))
            Assert.Equal(1, part(items(2)) - part(items(1)))
            Dim before = part(items(1))

            Grid(f).FocusedRowHandle = Handle(Grid(f), items(0).PrimaryKey)
            Pump()
            ' Delete asks for confirmation, which is answered Yes. Removing the first item moves
            ' every later part up by one, so items(1) goes down by exactly 1.
            Answering(Sub() Click(f, "BarDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"))
            Assert.Null(MessageItem.DB.GetOneByPk(items(0).PrimaryKey))
            Assert.Equal(before - 1, part(items(1)))
        End Sub

        ''' <summary>
        ''' Event A has parts 0 and 1 and event B has part 0. Inserting at A's part 1 must renumber
        ''' only A's parts and leave B's part at 0.
        ''' </summary>
        <Fact>
        Public Sub NotificationMessageItems_PartsAreNumberedWithinEachEvent()
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.GroupName = "G" & SiteData.Tag})
            Dim ne1 = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "A" & SiteData.Tag, .NotifyGroup_Parent = ng})
            Dim ne2 = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "B" & SiteData.Tag, .NotifyGroup_Parent = ng})
            Dim a0 = Saved(MessageItem.DB, New MessageItem With {.MessageItemName = NMApp.MessageParts.MessageItemParts.Machine_Id, .PartIndex = 0, .NotifyEvent_Parent = ne1})
            Dim a1 = Saved(MessageItem.DB, New MessageItem With {.MessageItemName = NMApp.MessageParts.MessageItemParts.Zone_Name, .PartIndex = 1, .NotifyEvent_Parent = ne1})
            Dim b0 = Saved(MessageItem.DB, New MessageItem With {.MessageItemName = NMApp.MessageParts.MessageItemParts.Member_Name, .PartIndex = 0, .NotifyEvent_Parent = ne2})
            Dim f = Open(Of SelbeNor.frmSelbeNorssageItems)()
            Grid(f).FocusedRowHandle = Handle(Grid(f), a1.PrimaryKey)
            Pump()
            Click(f, "barInsert")
            ' The inserted row is whichever bound row is still unsaved or has a key other than the
            ' three seeded items.
            Dim inserted = Rows(Of MessageItem)(f, "MessageItemBindingSource").Single(Function(m) m.IsNew OrElse Not {a0, a1, b0}.Any(Function(x) CInt(x.PrimaryKey) = CInt(m.PrimaryKey)))
            Try
                Assert.Equal(CInt(ne1.PrimaryKey), CInt(inserted.NotifyEvent_Parent.PrimaryKey))
                Assert.Equal(1S, inserted.PartIndex)
                Assert.Equal(2S, MessageItem.DB.GetOneByPk(a1.PrimaryKey).PartIndex)
                Assert.Equal(0S, MessageItem.DB.GetOneByPk(b0.PrimaryKey).PartIndex)
            Finally
                ' The row is removed only if it was written, so an unsaved row is never passed to
                ' Delete.
                If Not inserted.IsNew Then MessageItem.DB.Delete(inserted)
            End Try
        End Sub

    End Class

End Namespace
