Imports MiveRix
Imports NMApp.Reports
Imports Xunit

''' <summary>
''' The check box groups of the report forms: the product grouping with drag order
''' (EnumCheckGroupWithDrag), the single-choice grouping box (EnumGroupBox) and the filter groups
''' (EnumCheckGroup).
''' </summary>
Public Class CheckGroupTests

    ''' <summary>
    ''' The group's boxes as shown, Select All first.
    ''' </summary>
    Private Shared Function Boxes(grp As Control) As List(Of CheckBox)
        Return grp.Controls(0).Controls.Cast(Of CheckBox).ToList
    End Function

    <Fact>
    Public Sub EnumCheckGroupWithDrag_BuildsBoxesFromEnumAndRoundTripsOrderedEditValue()
        Using grp As New EnumCheckGroupWithDrag()
            grp.Build(Of PGrouping)(Nothing)
            Assert.Equal({"Select All", "Tier", "Product", "Member Name", "Zone", "MemberId"}, Boxes(grp).Select(Function(c) c.Text))
            Assert.Equal("", grp.EditValue)
            grp.SelectAll()
            Assert.Equal("1,2,3,4,5", grp.EditValue)

            ' A stored choice comes back ticked and in its stored order, the rest after it, clear.
            grp.EditValue = "3,1"
            Assert.Equal("3,1", grp.EditValue)
            Assert.Equal({"Member Name", "Tier", "Product", "Zone", "MemberId"}, Boxes(grp).Skip(1).Select(Function(c) c.Text))
            Assert.Equal({True, True, False, False, False}, Boxes(grp).Skip(1).Select(Function(c) c.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub EnumCheckGroupWithDrag_DroppingOneBoxOnAnotherSwapsTheirPlaceInEditValue()
        Using grp As New EnumCheckGroupWithDrag()
            grp.Build(Of PGrouping)(Nothing)
            grp.EditValue = "1,2,3"
            Dim b = Boxes(grp)
            ' The drop handler's swap: the box dropped on (Zone, clear) takes the dragged one (Tier).
            b(4).GetType().GetMethod("UpdateMeandSource", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b(4), {b(1)})
            Assert.Equal("Zone", b(1).Text)
            Assert.False(b(1).Checked)
            Assert.Equal("2,3,1", grp.EditValue)
        End Using
    End Sub

    <Fact>
    Public Sub EnumCheckGroupWithDrag_ReportsTheTickCountDownToNone()
        Using grp As New EnumCheckGroupWithDrag()
            grp.Build(Of PGrouping)(Nothing)
            grp.SelectAll()
            Dim last As Integer = -1
            AddHandler grp.CheckStateChanged, Sub(n) last = n
            Boxes(grp)(2).Checked = False
            Assert.Equal(4, last)
            ' Unlike EnumCheckGroup, clearing Select All clears every product.
            Boxes(grp)(0).Checked = False
            Assert.Equal(0, last)
            Assert.Equal("", grp.EditValue)
        End Using
    End Sub

    <Fact>
    Public Sub EnumGroupBox_HoldsOneChoiceOfTheEnum()
        Using egb As New EnumGroupBox()
            egb.BuildFromEnum(Of ReportParts)()
            Assert.True(egb.WasInitialised)
            ' Alias names (boths = All, ...) give no second button.
            Dim radios = egb.Controls(0).Controls.Cast(Of RadioButton).ToList
            Assert.Equal(4, radios.Count)
            Assert.Equal(ReportParts.All, egb.EditValue)

            egb.EditValue = ReportParts.Chart_Only
            Assert.Equal(ReportParts.Chart_Only, CType(egb.EditValue, ReportParts))
            Assert.Equal(1, radios.Where(Function(r) r.Checked).Count)
            ' A stored integer picks the value with that number; an unknown one changes nothing.
            egb.EditValue = 2
            Assert.Equal(ReportParts.Chart_and_Details, egb.EditValue)
            egb.EditValue = 99
            Assert.Equal(ReportParts.Chart_and_Details, egb.EditValue)
        End Using
    End Sub

    <Fact>
    Public Sub EnumGroupBox_RebuildKeepsTheChoiceOnlyWhenStillListedAndEnableItemDisablesOne()
        Using egb As New EnumGroupBox()
            egb.BuildFromEnum(Of ReportParts)()
            egb.EditValue = ReportParts.Chart_and_Summary
            egb.BuildFromEnumList(New List(Of ReportParts) From {ReportParts.Chart_Only, ReportParts.Chart_and_Summary})
            Assert.Equal(ReportParts.Chart_and_Summary, egb.EditValue)
            egb.BuildFromEnumList(New List(Of ReportParts) From {ReportParts.Chart_Only, ReportParts.All})
            Assert.Equal(ReportParts.Chart_Only, egb.EditValue)

            egb.EnableItem(ReportParts.All, False)
            Dim radios = egb.Controls(0).Controls.Cast(Of RadioButton).ToList
            Assert.Equal({True, False}, radios.Select(Function(r) r.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub EnumCheckGroup_RoundTripsEditValueAndKeepsOneOptionTicked()
        Using ecg As New EnumCheckGroup()
            ecg.BuildFromEnum(Of EnumCheckGroup.TestValues)()
            Assert.True(ecg.AreAllSelected)
            ecg.EditValue = "1,3"
            Assert.Equal("1,3", ecg.EditValue)
            Assert.Equal("Test_2,Test_4", String.Join(",", ecg.AllSelected.Cast(Of Object)))

            ' Clearing the last ticked option ticks it again.
            Dim b = Boxes(ecg)
            b(2).Checked = False
            b(4).Checked = False
            Assert.True(b(4).Checked)
            Assert.Equal("3", ecg.EditValue)
        End Using
    End Sub

End Class
