Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Compliance and Locations > "Walkthroughs": steps are reordered and saved, "Start now" asks
    ''' the service to start a walkthrough that has steps, and "Lock locations" locks a step's
    ''' location only when every location has a cancel point.
    ''' </summary>
    <Collection("DAL database")>
    Public Class WalkthroughTests
        Inherits ScreenTestBase

        Private Shared Function MsgText(d As Form) As String
            ' Returns the private msgbox_text of a message dialog by reflection, or Nothing if the
            ' form has no such field.
            Return CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d))
        End Function

        Private Function OpenOn(wt As Walkthrough) As SelbeNor.frmWalkthroughs
            ' Opens the walkthrough form and focuses the given walkthrough's row, pumping so the
            ' form has handled the focus change before the caller reads the steps grid; First
            ' fails the test if the walkthrough is not listed.
            Dim f = Open(Of SelbeNor.frmWalkthroughs)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvWalkthroughs")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Walkthrough).PrimaryKey) = CInt(wt.PrimaryKey))
            Pump()
            Return f
        End Function

        <Fact>
        Public Sub Walkthroughs_MoveDownSwapsTheSteps_AndStartNowRequestsTheStart()
            Dim wt = Saved(Walkthrough.DB, New Walkthrough With {.WalkName = "W" & SiteData.Tag})
            Dim s0 = Saved(WalkthroughStep.DB, New WalkthroughStep With {.StepName = "Bar", .StepOrder = 0, .Walkthrough_Parent = wt})
            ' Two steps with orders 0 and 1, so a move down must swap them.
            Dim s1 = Saved(WalkthroughStep.DB, New WalkthroughStep With {.StepName = "Pool", .StepOrder = 1, .Walkthrough_Parent = wt})
            Dim f = OpenOn(wt)
            Dim gvSteps = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvSteps")
            ' Both steps are new, so the focused row is found by name.
            gvSteps.FocusedRowHandle = Enumerable.Range(0, gvSteps.RowCount).First(Function(i) CType(gvSteps.GetRow(i), WalkthroughStep).StepName = "Bar")
            Pump()
            Click(f, "barMoveDown")
            ' Steps are reloaded from the database with their parent, so the check sees what was
            ' saved, not the form's copy.
            Dim steps = Walkthrough.DB.GetAllAndChildren.Single(Function(x) CInt(x.PrimaryKey) = CInt(wt.PrimaryKey)).GetOrderedSteps
            ' Bar went from 0 to 1 and Pool from 1 to 0.
            Assert.Equal(1, steps.Single(Function(x) x.StepName = "Bar").StepOrder)
            Assert.Equal(0, steps.Single(Function(x) x.StepName = "Pool").StepOrder)

            ' Yes confirms the start and OK dismisses the acknowledgement that follows.
            Answering(Sub() Click(f, "barStartNow"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "OK"))
            ' The request is checked as the StartRequested flag stored on the record.
            Assert.True(Walkthrough.DB.GetOneByPk(wt.PrimaryKey).StartRequested)
        End Sub

        <Fact>
        Public Sub StartNow_RefusesAWalkthroughWithoutSteps()
            Dim wt = Saved(Walkthrough.DB, New Walkthrough With {.WalkName = "E" & SiteData.Tag})
            Dim f = OpenOn(wt)
            Dim said As New List(Of String)
            ' Only one dialog, the refusal, appears; there is no confirmation first.
            Answering(Sub() Click(f, "barStartNow"), Sub(d)
                                                         said.Add(MsgText(d))
                                                         CalviLioTests.DialogAnswer.Click(d, "OK")
                                                     End Sub)
            Assert.Equal({"This walkthrough has no steps."}, said)
            ' The refused start leaves the flag false.
            Assert.False(Walkthrough.DB.GetOneByPk(wt.PrimaryKey).StartRequested)
        End Sub

        <Fact>
        Public Sub LockLocations_RefusesWhileALocationHasNoCancelPoint_ThenLocksThem()
            Dim g1 = Saved(NotifyMachineGroup.DB, New NotifyMachineGroup With {.GroupName = "G1" & SiteData.Tag})
            Dim g2 = Saved(NotifyMachineGroup.DB, New NotifyMachineGroup With {.GroupName = "G2" & SiteData.Tag})
            ' Only group G1 has a cancel point; G2 has none, so step Two's location blocks
            ' locking.
            Dim cp = Saved(CMCancel.DB, New CMCancel With {.SName = "C" & SiteData.Tag, .CancelType = CMCancel.CancelTypes.All_Machines, .NotifyMachineGroup_Parent = g1})
            Dim wt = Saved(Walkthrough.DB, New Walkthrough With {.WalkName = "L" & SiteData.Tag})
            Saved(WalkthroughStep.DB, New WalkthroughStep With {.StepName = "One", .StepOrder = 0, .Walkthrough_Parent = wt, .NotifyMachineGroup_Parent = g1})
            Dim s2 = Saved(WalkthroughStep.DB, New WalkthroughStep With {.StepName = "Two", .StepOrder = 1, .Walkthrough_Parent = wt, .NotifyMachineGroup_Parent = g2})
            Dim f = OpenOn(wt)
            Dim said As New List(Of String)
            ' The refusal is a single message box naming the locations without a cancel point.
            Answering(Sub() Click(f, "barMakeStrict"), Sub(d)
                                                           said.Add(MsgText(d))
                                                           CalviLioTests.DialogAnswer.Click(d, "OK")
                                                       End Sub)
            Assert.Contains(g2.GroupName, said.Single)
            ' The refusal changes nothing: the cancel point keeps its type.
            Assert.Equal(CMCancel.CancelTypes.All_Machines, CMCancel.DB.GetOneByPk(cp.PrimaryKey).CancelType)

            ' With step Two gone, every remaining location has a cancel point.
            WalkthroughStep.DB.Delete(s2)
            ' The form is reopened so it reloads the steps without the deleted one.
            f.Close()
            f = OpenOn(wt)
            ' Yes confirms the lock, then OK dismisses the result.
            Answering(Sub() Click(f, "barMakeStrict"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "OK"))
            ' Locking turns the cancel point from All_Machines into ScanMatchesFromMachine.
            Assert.Equal(CMCancel.CancelTypes.ScanMatchesFromMachine, CMCancel.DB.GetOneByPk(cp.PrimaryKey).CancelType)
        End Sub

        <Fact>
        Public Sub CheckConfiguration_ReportsWhatStopsTheWalkthrough()
            ' "06:00,6" gives one readable start time and one, "6", that is not HH:mm; IsActive is
            ' set so "not active" must not be reported.
            Dim wt = Saved(Walkthrough.DB, New Walkthrough With {.WalkName = "K" & SiteData.Tag, .StartTimes = "06:00,6", .IsActive = True})
            Dim f = OpenOn(wt)
            Dim said As New List(Of String)
            Answering(Sub() Click(f, "barCheckConfig"), Sub(d)
                                                            said.Add(MsgText(d))
                                                            CalviLioTests.DialogAnswer.Click(d, "OK")
                                                        End Sub)
            ' Every problem is reported together in one message box.
            Dim shown = said.Single
            Assert.Contains("These will stop '" & wt.WalkName & "' working:", shown)
            Assert.Contains("No zone is set.", shown)
            Assert.Contains("The walkthrough has no steps.", shown)
            Assert.Contains("read and will be ignored: 6 (not a time of day - use HH:mm)", shown)
            Assert.DoesNotContain("not active", shown)
        End Sub

        <Fact>
        Public Sub CheckConfiguration_JudgesAStepCellStillBeingTyped()
            Dim wt = Saved(Walkthrough.DB, New Walkthrough With {.WalkName = "T" & SiteData.Tag})
            Saved(WalkthroughStep.DB, New WalkthroughStep With {.StepName = "Bar", .StepOrder = 0, .Walkthrough_Parent = wt})
            Dim f = OpenOn(wt)
            ' GridControl2 hosts exactly one DataGridView; the step cells are edited there.
            Dim dgv = Ctl(Of Control)(f, "GridControl2").Controls.OfType(Of DataGridView).Single
            ' The machine id column is found by its DataPropertyName, not by position.
            dgv.CurrentCell = dgv.Rows(0).Cells(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = "SMachineID").Index)
            ' The cell is left in edit mode with "7" typed and marked dirty but not committed, so
            ' the check must read the value being typed.
            dgv.BeginEdit(True)
            dgv.EditingControl.Text = "7"
            dgv.NotifyCurrentCellDirty(True)
            Dim said As New List(Of String)
            Answering(Sub() Click(f, "barCheckConfig"), Sub(d)
                                                            said.Add(MsgText(d))
                                                            CalviLioTests.DialogAnswer.Click(d, "OK")
                                                        End Sub)
            ' The typed machine id counts, so no missing machine id is reported.
            Assert.DoesNotContain("no machine id", said.Single)
        End Sub

    End Class

End Namespace
