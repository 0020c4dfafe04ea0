Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Database connection mapping: the bench opens on a database message source, seeds one map
    ''' item per column of the source's type, and saves the map and the last uploaded id.
    ''' </summary>
    <Collection("DAL database")>
    Public Class DatabaseScreenTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub DbMapping_SeedsTheSourcesColumns_AndSavesTheMapAndTheLastUploadId()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Loyalty " & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.Database})
            Dim ds = Saved(DBSourceConnection.DB, New DBSourceConnection With {.NMConnection_Parent = c, .DBConnectionType = NMApp.DBConnectionTypes.Konami, .ServerName = "127.0.0.1"})
            Dim f = Open(Of SelbeNor.frmDbMapping)()
            Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "BarConnection").EditValue = Rows(Of DBSourceConnection)(f, "DBSourceConnectionBindingSource").Single(Function(r) CInt(r.PrimaryKey) = CInt(ds.PrimaryKey))
            Pump()
            Dim top = Ctl(Of TreeView)(f, "tvMapp").Nodes.Cast(Of TreeNode).Single()
            Assert.Equal([Enum].GetNames(GetType(NMLogic.Konami.DBColumns)).Select(Function(n) "DB_" & n), top.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

            Answering(Sub() Click(f, "BarSaveDB"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "OK"))
            Dim map = MapItem.DB.GetHeirachyMapItemsforConnection(c)
            Try
                Assert.Equal([Enum].GetNames(GetType(NMLogic.Konami.DBColumns)), map.Single().MapItem_List.Select(Function(mi) mi.DBColumnName))
            Finally
                For Each mi In map.SelectMany(Function(m) m.MapItem_List.Concat({m})).ToList()
                    MapItem.DB.Delete(mi)
                Next
            End Try

            Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "barLastUploadId").EditValue = 77
            Pump()
            Assert.Equal(77L, DBSourceConnection.DB.GetDBSourceConnection(c).LastUploadId)
        End Sub

    End Class

End Namespace
