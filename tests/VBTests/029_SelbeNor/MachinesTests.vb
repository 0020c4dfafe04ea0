Imports System.Windows.Forms
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Set Up > Location "Machines": the screen lists the machines (of zones in venues) and saves an
    ''' edited row.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MachinesTests

        <Fact>
        Public Sub Machines_ListsTheTableAndSavesAnEditedRow()
            Screens.LogIn()
            Dim z = TestData.NewZone()
            Dim m As New NMMachine With {.MachineName = "M" & TestData.Tag, .Zone_Parent = z}
            Assert.True(NMMachine.DB.SaveObject(m))
            Using f = Screens.Open(Of SelbeNor.frmMachines)()
                Dim lst = CType(f.BS.DataSource, IList).Cast(Of NMMachine).ToList
                Dim row = lst.FindIndex(Function(x) CLng(x.PrimaryKey) = CLng(m.PrimaryKey))
                f.GV.FocusedRowHandle = f.GV.GetRowHandle(row)
                f.GV.SetRowCellValue(f.GV.FocusedRowHandle, f.GV.Columns("MachineIdentifier"), "EGM-7")
                Application.DoEvents()
                Assert.Equal("EGM-7", NMMachine.DB.GetOneByPk(m.PrimaryKey).MachineIdentifier)
            End Using
            NMMachine.DB.Delete(m)
        End Sub

    End Class

End Namespace
