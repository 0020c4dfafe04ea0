Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>Set Up > Location "Machines": lists the machines of zones in venues and saves an edited cell.</summary>
    <Collection("DAL database")>
    Public Class MachinesTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub Machines_ListsTheTableAndSavesAnEditedRow()
            ' The machine is tagged with SiteData.Tag and given its own new zone from
            ' SiteData.NewZone.
            Dim m = Saved(NMMachine.DB, New NMMachine With {.MachineName = "M" & SiteData.Tag, .Zone_Parent = SiteData.NewZone()})
            Dim f = Open(Of SelbeNor.frmMachines)()
            Dim lst = Rows(Of NMMachine)(f, "MachineBindingSource")
            ' FindIndex gives the machine's index in the binding source's list, and GetRowHandle
            ' turns that list index into the grid's row handle, which can differ from it when the
            ' grid is sorted.
            f.GV.FocusedRowHandle = f.GV.GetRowHandle(lst.FindIndex(Function(x) CInt(x.PrimaryKey) = CInt(m.PrimaryKey)))
            f.GV.SetRowCellValue(f.GV.FocusedRowHandle, f.GV.Columns("MachineIdentifier"), "EGM-7")
            Pump()
            Assert.Equal("EGM-7", NMMachine.DB.GetOneByPk(m.PrimaryKey).MachineIdentifier)
        End Sub

    End Class

End Namespace
