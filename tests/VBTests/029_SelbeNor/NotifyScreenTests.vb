Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Notification groups, locations with their machines, pass-through filters and print items:
    ''' each lists its rows and saves what is edited on it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class NotifyScreenTests
        Inherits MzScreenTestBase

        <Fact>
        Public Sub NotifyGroups_ListGroups_AndAnEditedNameAndIconAreSaved()
            SiteData.Site()
            Dim g = Saved(NotifyGroup.DB, New NotifyGroup With {.GroupName = "Bar" & SiteData.Tag})
            Dim f = Open(Of SelbeNor.frmNotifyGroups)()
            ' HasRow confirms that the saved group is listed before it is edited.
            Assert.True(HasRow(f, "NotifyGroupBindingSource", g))
            EditCell(Grid(f, "gvNotGroup"), g.PrimaryKey, "GroupName", "Lounge")
            ' Each EditCell is its own edit, so both the name and the icon must survive being
            ' saved separately.
            EditCell(Grid(f, "gvNotGroup"), g.PrimaryKey, "IconName", "blank.png")
            Dim back = NotifyGroup.DB.GetOneByPk(g.PrimaryKey)
            Assert.Equal("Lounge", back.GroupName)
            Assert.Equal("blank.png", back.IconName)
        End Sub

        <Fact>
        Public Sub Locations_ShowTheMachinesOfTheFocusedGroup_AndSetItsCancelMachine()
            Dim c = Saved(CMCancel.DB, New CMCancel With {.SName = "Bank", .CancelType = CMCancel.CancelTypes.MachineGroup})
            Dim g = Saved(NotifyMachineGroup.DB, New NotifyMachineGroup With {.GroupName = "Bank" & SiteData.Tag, .CMCancel_Parent = c})
            Dim m = Saved(NMGMachine.DB, New NMGMachine With {.MachineId = 4711, .NotifyMachineGroup_Parent = g})
            Dim f = Open(Of SelbeNor.frmNotifyMachineGroups)()
            ' The form hosts a groups control and a machines control, and Grid finds the GridView1
            ' inside each.
            Dim groups = Ctl(Of SelbeNor.ucNotifyMachinegroups3)(f, "ucNotifyMachinegroups1")
            Dim machines = Ctl(Of SelbeNor.ucNMGMachines)(f, "UcNMGMachines1")
            EditCell(Grid(groups), g.PrimaryKey, "GroupName", "Pit 1")
            Assert.Equal("Pit 1", NotifyMachineGroup.DB.GetOneByPk(g.PrimaryKey).GroupName)
            ' The group's close-call cancel is named after it.
            Assert.Equal("Pit 1", CMCancel.DB.GetOneByPk(c.PrimaryKey).SName)

            Assert.True(HasRow(machines, "NMGMachineBindingSource", m))
            Grid(machines).FocusedRowHandle = Handle(Grid(machines), m.PrimaryKey)
            Click(machines, "BarSetMainMachineId")
            ' Set-main copies the focused machine's id, 4711, into the group's CancelMachineID.
            Assert.Equal(4711L, CLng(NotifyMachineGroup.DB.GetOneByPk(g.PrimaryKey).CancelMachineID))

            ' A machine typed into the new-item row joins the focused group.
            Dim mg = Grid(machines)
            ' The new row is assumed to be last, and MachineId is typed into it.
            mg.AddNewRow()
            mg.FocusedRowHandle = mg.RowCount - 1
            mg.SetRowCellValue(mg.FocusedRowHandle, mg.Columns("MachineId"), 4712L)
            Pump()
            ' The group's machines other than m are the rows that were added. They are deleted
            ' before the assertion so that cleanup happens even when it fails.
            Dim added = NMGMachine.DB.Fromgroup(g).Where(Function(x) CInt(x.PrimaryKey) <> CInt(m.PrimaryKey)).ToList
            For Each x In added
                NMGMachine.DB.Delete(x)
            Next
            Assert.Equal({4712L}, added.Select(Function(x) x.MachineId))
        End Sub

        <Fact>
        Public Sub Locations_AMachineEditedWhileNoGroupIsFocusedIsSavedInItsGroup()
            Dim c = Saved(CMCancel.DB, New CMCancel With {.SName = "Till", .CancelType = CMCancel.CancelTypes.MachineGroup})
            Dim g = Saved(NotifyMachineGroup.DB, New NotifyMachineGroup With {.GroupName = "Till" & SiteData.Tag, .CMCancel_Parent = c})
            Dim m = Saved(NMGMachine.DB, New NMGMachine With {.MachineId = 4721, .NotifyMachineGroup_Parent = g})
            Dim f = Open(Of SelbeNor.frmNotifyMachineGroups)()
            Dim groups = Ctl(Of SelbeNor.ucNotifyMachinegroups3)(f, "ucNotifyMachinegroups1")
            Dim machines = Ctl(Of SelbeNor.ucNMGMachines)(f, "UcNMGMachines1")
            Grid(groups).FocusedRowHandle = Handle(Grid(groups), g.PrimaryKey)
            Pump()
            ' No group row focused, as when a filter hides every group: the group's machines stay listed.
            Grid(groups).GridControl.Controls.OfType(Of DataGridView).Single().CurrentCell = Nothing
            Pump()
            EditCell(Grid(machines), m.PrimaryKey, "MachineId", 4722L)
            ' The group must still hold exactly one machine, now 4722, and no copy saved
            ' elsewhere.
            Assert.Equal({4722L}, NMGMachine.DB.Fromgroup(g).Select(Function(x) x.MachineId))
        End Sub

        <Fact>
        Public Sub PassThroughFilters_AddSavesTheFilterWithItsZones()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Pass" & SiteData.Tag})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Z" & SiteData.Tag})
            Dim f = Open(Of SelbeNor.frmPassThroughFilters)()
            Dim added As PassThroughFilter = Nothing
            Answering(Sub() Click(f, "BarAdd"), Sub(d)
                                                    ' The dialog binds a single new filter. It is given
                                                    ' connection c and has the zone's item checked.
                                                    added = Rows(Of PassThroughFilter)(d, "PassThroughFilterBindingSource").Single()
                                                    added.NMConnection_Parent = c
                                                    added.HasFilter = True
                                                    Dim clb = Ctl(Of DevExpress.XtraEditors.CheckedListBoxControl)(d, "clbZones")
                                                    ' The checked-list index is taken from the zone's
                                                    ' position in ZoneBindingSource, so both are assumed
                                                    ' to list zones in the same order.
                                                    clb.SetItemChecked(Rows(Of Zone)(d, "ZoneBindingSource").FindIndex(Function(x) CInt(x.PrimaryKey) = CInt(z.PrimaryKey)), True)
                                                    Click(d, "BarSave")
                                                End Sub)
            Try
                Assert.True(HasRow(f, "PassThroughFilterBindingSource", added))
                Dim back = PassThroughFilter.DB.GetPassthroughFilter(c)
                ' With one zone checked, Zones holds just that zone's key as text.
                Assert.Equal(CStr(z.PrimaryKey), back.Zones)
                Assert.True(back.HasFilter)
            Finally
                If added IsNot Nothing AndAlso Not added.IsNew Then PassThroughFilter.DB.Delete(added)
            End Try
        End Sub

        <Fact>
        Public Sub PrintItems_AddNumbersTheItemLast_AndDeleteRenumbers()
            ' An empty table is first filled with the default items; the test's two come after them.
            Dim last = PrintItem.DB.GetPrintItems().Select(Function(p) CInt(p.ItemIndex)).DefaultIfEmpty(-1).Max()
            Dim a = Saved(PrintItem.DB, New PrintItem With {.ItemName = "Table" & SiteData.Tag, .ItemIndex = last + 1})
            Dim b = Saved(PrintItem.DB, New PrintItem With {.ItemName = "Seat" & SiteData.Tag, .ItemIndex = last + 2})
            Dim f = Open(Of SelbeNor.frmPrintitems)()
            Dim listed = Rows(Of PrintItem)(f, "PrintItemBindingSource").ToList()
            ' The highest index and b's position are taken after the screen opens, because the
            ' default items may have been added by then.
            Dim highest = listed.Max(Function(p) CInt(p.ItemIndex))
            Dim bAt = listed.FindIndex(Function(p) CInt(p.PrimaryKey) = CInt(b.PrimaryKey))
            Click(f, "BarAdd")
            Dim added = Rows(Of PrintItem)(f, "PrintItemBindingSource").Last()
            Dim gv = Grid(f)
            gv.FocusedRowHandle = gv.RowCount - 1
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("ItemName"), "Server")
            Pump()
            Try
                Assert.False(added.IsNew)
                ' The added item must be numbered one past the highest index listed.
                Assert.Equal(highest + 1, CInt(PrintItem.DB.GetOneByPk(added.PrimaryKey).ItemIndex))

                gv.FocusedRowHandle = Handle(gv, a.PrimaryKey)
                Answering(Sub() Click(f, "BarDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"))
                Assert.Null(PrintItem.DB.GetOneByPk(a.PrimaryKey))
                ' The items are numbered again in list order, so the one after the deleted item moves up.
                Assert.Equal(bAt - 1, CInt(PrintItem.DB.GetOneByPk(b.PrimaryKey).ItemIndex))
            Finally
                ' Deletes the item added through the screen only if it was saved.
                If Not added.IsNew Then PrintItem.DB.Delete(added)
            End Try
        End Sub

    End Class

End Namespace
