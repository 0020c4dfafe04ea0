Imports DAL.OBJ
Imports Xunit
Namespace SelbeNorTests
    <Collection("DAL database")>
    Public Class ScratchDx2
        Inherits ScreenTestBase
        <Fact>
        Public Sub A_CustomColNames()
            Dim n = Saved(CustomColName.DB, New CustomColName With {.ColumnName = "Loyalty", .CustomNum = 1})
            Dim f = Open(Of SelbeNor.frmCustomColNames)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            Console.WriteLine("rows " & gv.RowCount)
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), CustomColName).PrimaryKey) = CInt(n.PrimaryKey))
            gv.FocusedRowHandle = h
            gv.SetRowCellValue(h, gv.Columns("ColumnName"), "Tier")
            Assert.Equal("Tier", CustomColName.DB.GetOneByPk(n.PrimaryKey).ColumnName)
        End Sub
        <Fact>
        Public Sub B_Mapping()
            Dim n = Saved(CustomColName.DB, New CustomColName With {.ColumnName = "Loyalty", .CustomNum = 1})
            Dim f = Open(Of SelbeNor.frmCustomColumnsmapping)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvCustomColName")
            Console.WriteLine("rows " & gv.RowCount)
        End Sub
        <Fact>
        Public Sub C_Behaviours()
            Dim t = Saved(CompBehaviourType.DB, New CompBehaviourType With {.TypeName = "Conduct"})
            Dim b = Saved(CompBehaviour.DB, New CompBehaviour With {.SName = "Shouting", .CompBehaviourType_Parent = t})
            Console.WriteLine("before " & If(CompBehaviour.DB.GetOneByPk(b.PrimaryKey).CompBehaviourType_Parent?.PrimaryKey, "none"))
            Dim f = Open(Of SelbeNor.FrmCompBehaviors)()
            Pump(300)
            Console.WriteLine("parent " & If(CompBehaviour.DB.GetOneByPk(b.PrimaryKey).CompBehaviourType_Parent?.PrimaryKey, "none"))
            Assert.Equal(CInt(t.PrimaryKey), CInt(CompBehaviour.DB.GetOneByPk(b.PrimaryKey).CompBehaviourType_Parent.PrimaryKey))
        End Sub
        <Fact>
        Public Sub D_AppEventReports()
            Dim f = Open(Of SelbeNor.frmAppEventReports)()
        End Sub
        <Fact>
        Public Sub E_NotifyGroups()
            Dim g = Saved(NotifyGroup.DB, New NotifyGroup With {.GroupName = "Floorx"})
            Dim f = Open(Of SelbeNor.frmNotifyGroups)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvNotGroup")
            Console.WriteLine("ng rows " & gv.RowCount)
            Assert.Contains(Enumerable.Range(0, gv.RowCount), Function(i) CInt(CType(gv.GetRow(i), NotifyGroup).PrimaryKey) = CInt(g.PrimaryKey))
        End Sub
    End Class
End Namespace
