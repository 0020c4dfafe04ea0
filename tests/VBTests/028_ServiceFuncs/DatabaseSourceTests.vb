Imports DAL.OBJ
Imports NMApp
Imports NMLogic.LogicServiceFuncs
Imports ServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' The database input: a venue's view of call rows on the SQL Server stand-in, read by the source
    ''' the service builds for a DBSource connection, decoded and saved by the service's message handler.
    ''' </summary>
    <Collection("DAL database")>
    Public Class DatabaseSourceTests
        Inherits DALTests.SavedRowsRemoved
        ''' <summary>
        ''' The fixture supplies the port of the SQL Server instance that both the raw SQL helpers
        ''' and the DBSource connection use.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture
        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary> ServiceBase with the decoding and message steps that Init and the worker run after the licence check. </summary>
        Private Class ServiceAfterLicence
            Inherits ServiceBase
            Public Sub InitAfterLicence()
                ' The Writer is handed to the decoder and the handler before any Init or Refresh
                ' runs, and users are loaded before the handler and decoder initialise.
                _MessageDecoder.Init(Writer)
                MsgHandler.Writer = Writer
                UsersHandler.onstartup()
                UsersHandler.Refresh(True)
                MsgHandler.Init()
                _MessageDecoder.Refresh()
            End Sub
            Public Sub Cycle(lst As List(Of ServiceBase.PKStringDRQue.PKStringDR))
                ' Given a drained batch, the handler decodes each row by the connection's map
                ' items and saves the calls, which SavedMachines then reads.
                MsgHandler.HandleNewStringMessages(lst)
            End Sub
        End Class

        ''' <summary> Queues the rows the source hands on, as ServiceBase.AddDataRow does. </summary>
        Private Class RowQueue
            Implements IServiceFunctions
            Public ReadOnly Que As New ServiceBase.PKStringDRQue
            Public Sub AddDataRow(dr As DataRow, con As IMessageSourceCon) Implements IServiceFunctions.AddDataRow
                ' Rows are keyed by the parent connection's primary key, so the handler can find
                ' the map items for that connection.
                Que.AddMessage(dr, con.NM_Connection_Parent.PrimaryKey)
            End Sub
            ''' <summary>
            ''' The remaining members do nothing; the tests look only at rows that reach Que.
            ''' </summary>
            Public Sub AddMessages(lst As List(Of String), con As IMessageSourceCon) Implements IServiceFunctions.AddMessages
            End Sub
            Public Sub AddMessage(msg As String, con As IMessageSourceCon) Implements IServiceFunctions.AddMessage
            End Sub
            Public Property Filter As IFilter Implements IServiceFunctions.Filter
            Public Sub OnListChange() Implements IServiceFunctions.OnListChange
            End Sub
            Public Sub StartupComplete() Implements IServiceFunctions.StartupComplete
            End Sub
            Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements IServiceFunctions.AfterFileDataReceived
            End Sub
        End Class

        Private Sub Sql(text As String, ParamArray values() As Object)
            Using sc As New SqlClient.SqlConnection("Server=127.0.0.1," & _db.Port & ";Database=SelbeNor;User Id=sa;Password=sa")
                sc.Open()
                Dim cmd As New SqlClient.SqlCommand(text, sc)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' The saved ids are sorted so the test can compare them with an ascending array whatever
        ''' order the rows come back in.
        ''' </summary>
        Private Function SavedMachines() As List(Of Integer)
            Dim res As New List(Of Integer)
            Using sc As New SqlClient.SqlConnection("Server=127.0.0.1," & _db.Port & ";Database=SelbeNor;User Id=sa;Password=sa")
                sc.Open()
                Using r = New SqlClient.SqlCommand("SELECT Machine_ID FROM CurrentMessages WHERE Machine_ID BETWEEN 8301 AND 8309", sc).ExecuteReader()
                    While r.Read()
                        res.Add(CInt(r(0)))
                    End While
                End Using
            End Using
            res.Sort()
            Return res
        End Function

        ''' <summary>
        ''' Polls every 50 ms for up to 10 seconds for a first row, then waits 300 ms more so the
        ''' rest of the batch arrives, and takes at most 100; it returns an empty list if nothing
        ''' came.
        ''' </summary>
        Private Shared Function Drain(q As ServiceBase.PKStringDRQue) As List(Of ServiceBase.PKStringDRQue.PKStringDR)
            Dim until = Now.AddSeconds(10)
            While q.Count = 0 AndAlso Now < until
                Threading.Thread.Sleep(50)
            End While
            Threading.Thread.Sleep(300)
            Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
            q.GetMessages(lst, 100)
            Return lst
        End Function

        <Fact>
        Public Sub VenueViewRowsAboveTheLastUploadIdBecomeSavedCalls_AndTheIdAdvances()
            ' The venue's rows: 3 was uploaded before, 5 and 6 are new.
            Sql("CREATE TABLE VenueCallRows (UploadId INT, Machine VARCHAR(20), EventCode VARCHAR(20))")
            Sql("CREATE VIEW VenueCalls AS SELECT UploadId, Machine, EventCode FROM VenueCallRows")
            ' Each pair is an UploadId and a machine; with LastUploadId 4 only 5 and 6 lie above
            ' it, so the row for 8309 must never be read.
            For Each r In {({3, "8309"}), ({5, "8301"}), ({6, "8302"})}
                Sql("INSERT INTO VenueCallRows (UploadId, Machine, EventCode) VALUES (@p0, @p1, 'DBC')", r(0), r(1))
            Next
            Dim v = Saved(Venue.DB, New Venue With {.DisplayName = "DB venue"})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "DB zone", .ZoneNumber = 83, .Venue_Parent = v})
            ' 8303 is needed for the second read (upload 7), and 8309 exists so that a wrongly
            ' read upload 3 would show up in SavedMachines.
            For Each m In {8301, 8302, 8303, 8309}
                Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = CStr(m), .Machine_ID = m, .Zone_Parent = z})
            Next
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "DB steps"})
            ' The identifier DBC matches the EventCode that every inserted row carries, so each
            ' row decodes to this event.
            Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "DB call", .Identifier = "DBC", .EventType = NMApp.service.EventTypes.Server, .EscalationGroup_Parent = eg})

            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "venue db", .ConnectionType = ConnectionType.DBSource, .Target = ConnectionTargets.MsgSession})
            ' LastUploadId 4 is where the first read starts.
            Saved(DBSourceConnection.DB, New DBSourceConnection With {.NMConnection_Parent = con, .DBConnectionType = DBConnectionTypes.SqlServer,
                .ServerName = "127.0.0.1," & _db.Port, .DBName = "SelbeNor", .Username = "sa", .Password = "sa", .ViewSPName = "VenueCalls", .LastUploadId = 4})
            Dim root As New MapItem("venue db") With {.NMConnection_Parent = con}
            ' The DBColumnName values must match the view's column names for the decoder to find
            ' the machine and event values.
            root.AddItem("machine", 0, -1, NMApp.MessageParts.MessagePartNames.MachineId).DBColumnName = "Machine"
            root.AddItem("event", 0, -1, NMApp.MessageParts.MessagePartNames.NotificationType).DBColumnName = "EventCode"
            root.Save()

            Dim sb As New ServiceAfterLicence
            sb.InitAfterLicence()
            Dim input As New RowQueue
            ' The source is built from the stored connection, and ServiceFuncs routes its rows to
            ' RowQueue instead of to a running service.
            Dim src = ServiceBase.MsgConnectionSourceHandler.GetnewConnection(con)
            src.ServiceFuncs = input
            Try
                Assert.True(src.Open())
                Dim rows = Drain(input.Que)
                src.Close()
                ' Only uploads 5 and 6 come through, confirming that rows at or below the stored
                ' id are skipped.
                Assert.Equal({5, 6}, rows.Select(Function(r) CInt(r.dr("UploadId"))).ToArray())
                sb.Cycle(rows)
                Assert.Equal({8301, 8302}, SavedMachines().ToArray())
                ' After the rows are handled, the highest id handed on (6) is stored on the
                ' connection.
                Assert.Equal(6L, DBSourceConnection.DB.GetDBSourceConnection(con).LastUploadId)

                ' The next start reads on from the saved id.
                Sql("INSERT INTO VenueCallRows (UploadId, Machine, EventCode) VALUES (7, '8303', 'DBC')")
                ' A new source reads the stored id 6, so only upload 7 comes back.
                src = ServiceBase.MsgConnectionSourceHandler.GetnewConnection(con)
                src.ServiceFuncs = input
                src.Open()
                rows = Drain(input.Que)
                src.Close()
                Assert.Equal({7}, rows.Select(Function(r) CInt(r.dr("UploadId"))).ToArray())
            Finally
                ' Close also runs here when the body has already closed the source, so that a
                ' failed assertion does not leave it open.
                src.Close()
                ' Both the root map items and their children are deleted, and ToList builds the
                ' whole list before any deletion starts.
                For Each mi In MapItem.DB.GetHeirachyMapItemsforConnection(con).SelectMany(Function(m) m.MapItem_List.Concat({m})).ToList()
                    MapItem.DB.Delete(mi)
                Next
                ' Saved calls for the test machine range are removed with raw SQL, as they were
                ' written by the handler.
                Sql("DELETE FROM CurrentMessages WHERE Machine_ID BETWEEN 8301 AND 8309")
                Sql("DROP VIEW VenueCalls")
                Sql("DROP TABLE VenueCallRows")
            End Try
        End Sub

        ''' <summary>
        ''' A stored procedure as the source takes the last upload id; Import One (GetOnemessage) hands on
        ''' only the next row, and in test mode the id moves on without being saved.
        ''' </summary>
        <Fact>
        Public Sub StoredProcedureSource_GetOnemessageHandsTheNextRowOnly_AndTestModeSavesNoId()
            Sql("CREATE TABLE VenueProcRows (UploadId INT, Machine VARCHAR(20))")
            ' The procedure takes the last upload id as @LastUploadId and returns the higher rows
            ' in ascending order.
            Sql("CREATE PROCEDURE VenueNewCalls @LastUploadId INT AS SELECT UploadId, Machine FROM VenueProcRows WHERE UploadId > @LastUploadId ORDER BY UploadId")
            ' With LastUploadId 20, both 21 and 22 qualify, so handing on only 21 shows that
            ' GetOnemessage stops after one row.
            Sql("INSERT INTO VenueProcRows (UploadId, Machine) VALUES (20, '1'), (21, '2'), (22, '3')")
            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "venue proc", .ConnectionType = ConnectionType.DBSource, .Target = ConnectionTargets.MsgSession})
            Saved(DBSourceConnection.DB, New DBSourceConnection With {.NMConnection_Parent = con, .DBConnectionType = DBConnectionTypes.SqlServer,
                .ServerName = "127.0.0.1," & _db.Port, .DBName = "SelbeNor", .Username = "sa", .Password = "sa", .ViewSPName = "VenueNewCalls", .LastUploadId = 20})
            Try
                Dim src = CType(ServiceBase.MsgConnectionSourceHandler.GetnewConnection(con), IDatabaseMsgSourceCon)
                Dim input As New RowQueue
                src.ServiceFuncs = input
                ' IsTest is set before GetOnemessage so that the advanced id is not written back.
                src.IsTest = True
                src.GetOnemessage()
                Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
                input.Que.GetMessages(lst, 10)
                Assert.Equal({21}, lst.Select(Function(r) CInt(r.dr("UploadId"))).ToArray())
                ' The source's own id moves to 21 while the stored connection keeps 20.
                Assert.Equal(21L, src.LastUploadid)
                Assert.Equal(20L, DBSourceConnection.DB.GetDBSourceConnection(con).LastUploadId)
            Finally
                Sql("DROP PROCEDURE VenueNewCalls")
                Sql("DROP TABLE VenueProcRows")
            End Try
        End Sub

    End Class

End Namespace
