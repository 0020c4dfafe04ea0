Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' SelbeNor > "Escalations": schedules and their steps, the step editor, the XML export and
    ''' import of a schedule, and the plain schedule and step grids.
    ''' </summary>
    <Collection("DAL database")>
    Public Class EscalationScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Focuses the row of type T with the given key; focus first moves to another handle (1
        ''' when the target is 0, otherwise 0), so setting h is a real change, e.g. h = 0 goes 1
        ''' then 0, and h = 3 goes 0 then 3.
        ''' </summary>
        Private Shared Sub Focus(Of T As GPI.IPK)(gv As DevExpress.XtraGrid.Views.Grid.GridView, row As T)
            ' Rows of another type are skipped before the cast, so CType never meets them.
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) TypeOf gv.GetRow(i) Is T AndAlso CInt(CType(gv.GetRow(i), T).PrimaryKey) = CInt(row.PrimaryKey))
            gv.FocusedRowHandle = If(h = 0, 1, 0)
            Pump()
            gv.FocusedRowHandle = h
            Pump()
        End Sub

        <Fact>
        Public Sub Escalations_AddStepInTheEditor_SavesItAsTheNextLevel()
            Dim g = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Floor " & SiteData.Tag})
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Hosts " & SiteData.Tag})
            Dim f = Open(Of SelbeNor.frmEscalationGroupsandChildren)()
            Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvSchedules"), g)
            Answering(Sub() Click(f, "BarAddEscalation"),
                      Sub(d)
                          ' The Escalation that the step editor edits is fetched by the name
                          ' getEsc.
                          Dim esc = Ctl(Of Escalation)(d, "getEsc")
                          esc.EscName = "Manager"
                          esc.DurationMinutes = 3
                          esc.UserGroup_Parent = ug
                          Click(d, "barSave")
                      End Sub)

            Dim steps = Escalation.DB.GetEscalations(g)
            Dim added = steps.Single(Function(s) s.EscName = "Manager")
            ' The schedule already holds a level 0 step (checked below), so the added step becomes
            ' level 1.
            Assert.Equal(1S, added.EscalationLevel)
            Assert.Equal(3S, added.DurationMinutes)
            ' UserGroupPKs stores the chosen group's key as text; with one group it is that key
            ' alone.
            Assert.Equal(CStr(ug.PrimaryKey), added.UserGroupPKs)
            ' The test never adds a level 0 step, so it comes with the schedule itself.
            Assert.Contains(steps, Function(s) s.EscalationLevel = 0)
            For Each s In steps
                Escalation.DB.Delete(s)
            Next
        End Sub

        <Fact>
        Public Sub Escalations_ExportedScheduleFile_ImportsAsANewScheduleWithItsSteps()
            Dim g = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Bar " & SiteData.Tag})
            ' A level 1 step of 4 minutes, which the imported copy must keep.
            Dim s1 As New Escalation With {.EscalationGroup_Parent = g, .EscalationLevel = 1, .EscName = "Second", .DurationMinutes = 4, .EscalationType = NMApp.EscalationType.Same_Zone}
            Escalation.DB.SaveObject(s1)
            Dim f = Open(Of SelbeNor.frmEscalationGroupsandChildren)()
            Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvSchedules"), g)
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "esc_" & SiteData.Tag & ".xml")
            ' The export asks for a path through SaveFileDialog1; the handler chooses the temp
            ' file.
            Answering(Sub() Click(f, "barCreateXmlFile"), Sub(d) ChooseFile(Ctl(Of FileDialog)(f, "SaveFileDialog1"), file))
            Assert.Contains(g.GroupName, IO.File.ReadAllText(file))

            ' The import reads the same file back through OpenFileDialog1.
            Answering(Sub() Click(f, "bargeSerialGroup"), Sub(d) ChooseFile(Ctl(Of FileDialog)(f, "OpenFileDialog1"), file))
            IO.File.Delete(file)
            ' A copy has the original's name but another key, so the import made a new schedule
            ' instead of overwriting g.
            Dim copies = CType(EscalationGroup.DB.GetAllandChildren(), IEnumerable).Cast(Of EscalationGroup).Where(Function(x) x.GroupName = g.GroupName AndAlso CInt(x.PrimaryKey) <> CInt(g.PrimaryKey)).ToList
            Dim copy = Assert.Single(copies)
            ' The imported schedule is also listed in the form's binding source.
            Assert.True(HasRow(f, "EscalationGroupBindingSource", copy))
            ' The file keeps each step's level and timing, not its name or user groups.
            Assert.Equal(4S, copy.Escalation_List.Single(Function(x) x.EscalationLevel = 1).DurationMinutes)
            ' Deletes the steps of both the original schedule and the copy before the copy itself.
            For Each grp As EscalationGroup In {g, copy}
                For Each s In Escalation.DB.GetEscalations(grp)
                    Escalation.DB.Delete(s)
                Next
            Next
            EscalationGroup.DB.Delete(CType(copy, EscalationGroup))
        End Sub

        <Fact>
        Public Sub EscalationGroupsAndSteps_PlainGridsSaveAnEditedCell()
            Dim g = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Door " & SiteData.Tag})
            Dim f = Open(Of SelbeNor.frmEscalationGroups)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            Focus(gv, g)
            ' Only the cell is set, with no save click, and the database already holds the new
            ' name.
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("GroupName"), "Gate")
            Assert.Equal("Gate", EscalationGroup.DB.GetOneByPk(g.PrimaryKey).GroupName)

            ' Single: the new schedule has exactly one step, the one it comes with.
            Dim s = Escalation.DB.GetEscalations(g).Single
            Dim fs = Open(Of SelbeNor.frmEscalations)()
            Dim gs = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(fs, "GridView1")
            Focus(gs, s)
            ' CShort matches the Short type of DurationMinutes, which is compared with 6S below.
            gs.SetRowCellValue(gs.FocusedRowHandle, gs.Columns("DurationMinutes"), CShort(6))
            Assert.Equal(6S, Escalation.DB.GetOneByPk(s.PrimaryKey).DurationMinutes)
            Escalation.DB.Delete(s)
        End Sub

    End Class

End Namespace
