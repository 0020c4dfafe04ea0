Imports DAL.OBJ
Imports NMLogic.Users
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Back-office jobs that pass where the screens meet Mono's WinForms or the DevExpress stand-in:
    ''' a new grid row, a grid's drop-down columns, a lookup with no value, a removed list row.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MonoSeamTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub Escalations_AddSchedule_SavesTheNamedNewSchedule()
            Dim f = Open(Of SelbeNor.frmEscalationGroupsandChildren)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvSchedules")
            Click(f, "barAddSchedule")
            Dim name = "Pit " & SiteData.Tag
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("GroupName"), name)
            Dim added = CType(EscalationGroup.DB.GetAllandChildren(), IEnumerable).Cast(Of EscalationGroup).Single(Function(g) g.GroupName = name)
            EscalationGroup.DB.Delete(added)
        End Sub

    End Class

End Namespace
