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

        ''' <summary>
        ''' The test runs three stages against one connection: choose its database source in the bar
        ''' and check the tree seeded from it, save the map and check the stored column names, then
        ''' change the last uploaded id and check that it reaches the database.
        ''' </summary>
        <Fact>
        Public Sub DbMapping_SeedsTheSourcesColumns_AndSavesTheMapAndTheLastUploadId()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Loyalty " & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.Database})
            ' The source belongs to the connection c, and its database type selects the column
            ' enum that both checks below compare against. The saved map is later looked up by c,
            ' not by ds.
            Dim ds = Saved(DBSourceConnection.DB, New DBSourceConnection With {.NMConnection_Parent = c, .DBConnectionType = NMApp.DBConnectionTypes.Konami, .ServerName = "127.0.0.1"})
            Dim f = Open(Of SelbeNor.frmDbMapping)()
            ' The bar's edit value is set to the form's own row object, matched to ds by primary
            ' key as Integer because PrimaryKey is an Object. Single fails if the binding source
            ' does not hold exactly one such row.
            Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "BarConnection").EditValue = Rows(Of DBSourceConnection)(f, "DBSourceConnectionBindingSource").Single(Function(r) CInt(r.PrimaryKey) = CInt(ds.PrimaryKey))
            Pump()
            ' Single fails unless the tree has exactly one top node. Its children are the seeded
            ' map items, one per source column.
            Dim top = Ctl(Of TreeView)(f, "tvMapp").Nodes.Cast(Of TreeNode).Single()
            ' Each enum name is shown in the tree with a "DB_" prefix, so a member named X appears
            ' as "DB_X". The column names saved to the database keep the bare enum name.
            Assert.Equal([Enum].GetNames(GetType(NMLogic.Konami.DBColumns)).Select(Function(n) "DB_" & n), top.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

            ' Saving raises a message box, which is answered with OK so that the click can return.
            Answering(Sub() Click(f, "BarSaveDB"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "OK"))
            Dim map = MapItem.DB.GetHeirachyMapItemsforConnection(c)
            Try
                ' One root map item must be saved for the connection, with one child per enum
                ' name, in enum order and without the tree's prefix.
                Assert.Equal([Enum].GetNames(GetType(NMLogic.Konami.DBColumns)), map.Single().MapItem_List.Select(Function(mi) mi.DBColumnName))
            Finally
                ' Cleanup runs even when the assertion fails. Each root is joined to its children
                ' so that both levels are deleted, and ToList builds the full list before any
                ' deletion starts.
                For Each mi In map.SelectMany(Function(m) m.MapItem_List.Concat({m})).ToList()
                    MapItem.DB.Delete(mi)
                Next
            End Try

            ' No save button is clicked here, so the changed edit value alone must be written
            ' back. The Integer 77 is stored and read back as a Long.
            Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "barLastUploadId").EditValue = 77
            Pump()
            Assert.Equal(77L, DBSourceConnection.DB.GetDBSourceConnection(c).LastUploadId)
        End Sub

        ''' <summary>
        ''' Import One reads the first venue row above the last uploaded id through the connection's
        ''' database source, lists it, decodes it with the bench's map into a call, and saves its id.
        ''' </summary>
        <Fact>
        Public Sub DbMapping_ImportOne_DecodesTheNextVenueRowIntoACall()
            ' The registry's server name feeds both the raw SQL helper and the saved source, so
            ' the form reads the same database the test writes to.
            Dim server = New NMApp.Registry().ServerName
            ' Each call opens its own connection and runs one statement. Using disposes the
            ' connection even if the statement throws.
            Dim sql = Sub(text As String)
                          Using sc As New SqlClient.SqlConnection("Server=" & server & ";Database=SelbeNor;User Id=sa;Password=sa")
                              sc.Open()
                              Call New SqlClient.SqlCommand(text, sc).ExecuteNonQuery()
                          End Using
                      End Sub
            ' The source names the view and not the table, so the form reads rows through the
            ' view.
            sql("CREATE TABLE BenchCallRows (UploadId INT, Machine VARCHAR(20), EventCode VARCHAR(20))")
            sql("CREATE VIEW BenchCalls AS SELECT UploadId, Machine, EventCode FROM BenchCallRows")
            ' The ids are 10, 11 and 12, and the source starts with LastUploadId 10. The first row
            ' above 10 is id 11 for machine 8401. Row 10, for machine 8409, counts as already
            ' uploaded and must not be imported.
            sql("INSERT INTO BenchCallRows (UploadId, Machine, EventCode) VALUES (10, '8409', 'DBB'), (11, '8401', 'DBB'), (12, '8402', 'DBB')")
            Dim z = SiteData.NewZone()
            ' All three machines exist, so a missing machine cannot be what skips a row. Only the
            ' last uploaded id decides which row is taken.
            For Each m In {8401, 8402, 8409}
                Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = CStr(m), .Machine_ID = m, .Zone_Parent = z})
            Next
            ' The identifier "DBB" equals the EventCode column, so the mapped notification type
            ' can find this event.
            Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Bench call " & SiteData.Tag, .Identifier = "DBB", .EventType = NMApp.service.EventTypes.Server})
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Bench " & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.DBSource})
            Dim ds = Saved(DBSourceConnection.DB, New DBSourceConnection With {.NMConnection_Parent = c, .DBConnectionType = NMApp.DBConnectionTypes.SqlServer,
                .ServerName = server, .DBName = "SelbeNor", .Username = "sa", .Password = "sa", .ViewSPName = "BenchCalls", .LastUploadId = 10})
            ' The map is built by hand as a root with two children. Each child names the view
            ' column that feeds its message part, and the root is saved together with them.
            Dim root As New MapItem("bench db") With {.NMConnection_Parent = c}
            root.AddItem("machine", 0, -1, NMApp.MessageParts.MessagePartNames.MachineId).DBColumnName = "Machine"
            root.AddItem("event", 0, -1, NMApp.MessageParts.MessagePartNames.NotificationType).DBColumnName = "EventCode"
            root.Save()
            Try
                Dim f = Open(Of SelbeNor.frmDbMapping)()
                Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "BarConnection").EditValue = Rows(Of DBSourceConnection)(f, "DBSourceConnectionBindingSource").Single(Function(r) CInt(r.PrimaryKey) = CInt(ds.PrimaryKey))
                Pump()
                ' Import One works on the source chosen in the bar, so that source must be set and
                ' pumped first. The 500 ms pump below gives the import time to finish.
                Click(f, "barImportone")
                Pump(500)

                ' Exactly one call is listed, and it is for machine 8401, so only row 11 was
                ' decoded.
                Assert.Equal({8401}, Rows(Of CurrentMessage)(f, "CurrentMessageBindingSource").Select(Function(m) m.Machine_ID).ToArray())
                ' The raw row is listed as its column values, each followed by a comma:
                ' "11,8401,DBB,". Filtering on "8401" separates it from other list entries.
                Assert.Equal({"11,8401,DBB,"}, Rows(Of CR.KV.KeyValueStrings)(f, "StringWrapperBindingSource").Select(Function(k) k.Value).Where(Function(t) t.Contains("8401")).ToArray())
                ' The stored last uploaded id moves from 10 to 11, so a second Import One would
                ' read row 12.
                Assert.Equal(11L, DBSourceConnection.DB.GetDBSourceConnection(c).LastUploadId)
            Finally
                ' Cleanup deletes the root and child map items first. The view is then dropped
                ' before the table it selects from.
                For Each mi In MapItem.DB.GetHeirachyMapItemsforConnection(c).SelectMany(Function(m) m.MapItem_List.Concat({m})).ToList()
                    MapItem.DB.Delete(mi)
                Next
                sql("DROP VIEW BenchCalls")
                sql("DROP TABLE BenchCallRows")
            End Try
        End Sub

    End Class

End Namespace
