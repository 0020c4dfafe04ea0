Imports System.Net
Imports System.Net.Sockets
Imports DAL.OBJ
Imports NMApp.MessageParts
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Message Configuration > "Message Mapping": the workbench loads the chosen connection's map
    ''' items, breaks down a typed message and a message from the live TCP source, and moves the
    ''' map between .mpf files and the database; the activity log breaks down a logged message, and
    ''' splitter testing splits typed text, a file's first lines and a live source's data.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MappingScreenTests
        Inherits MzScreenTestBase

        ''' <summary>
        ''' Set by SavedSource to a tagged identifier for the saved event and read by the tests to
        ''' build their messages, so it holds a usable value only after SavedSource has run.
        ''' </summary>
        Private _ident As String

        ''' <summary>
        ''' A TCP server source whose map reads "machine,event,", machines 7301 and 7302 in a zone and
        ''' the event the messages name.
        ''' </summary>
        Private Function SavedSource(ByRef port As Integer) As NMConnection
            Dim v = Saved(Venue.DB, New Venue With {.DisplayName = "Map venue"})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Map zone", .ZoneNumber = 73, .Venue_Parent = v})
            ' Each machine gets the same number as MachineIdentifier and as Machine_ID, so a
            ' message naming 7301 decodes to Machine_ID 7301.
            For Each m In {7301, 7302}
                Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = CStr(m), .Machine_ID = m, .Zone_Parent = z})
            Next
            _ident = "M" & SiteData.Tag
            ' Messages carry _ident in their second field, which the map reads as the notification
            ' type.
            Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Map event", .Identifier = _ident, .EventType = NMApp.service.EventTypes.Server})
            ' A listener on port 0 gets a free loopback port from the operating system; it is
            ' stopped at once so the connection saved below can listen on that port itself.
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            ' The connection is a TCP server listening on loopback at that port, so each test
            ' reaches it as a client.
            Dim con As New NMConnection With {.DeviceName = "Map feed " & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.IP_Connection_Server,
                .IPAddress = "127.0.0.1", .ListeningPort = port, .Target = NMApp.ConnectionTargets.MsgSession}
            ' The splitter ends a message at character 13, carriage return, which is why the live
            ' test ends its message with vbCr.
            con.Splitter_Parent = Saved(Splitter.DB, New Splitter With {.SplitterType = NMApp.Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 13})
            Saved(NMConnection.DB, con)
            ' The root item is comma-delimited with an expected length of 3: "7301,<ident>,"
            ' splits into "7301", the identifier and an empty last field.
            Dim root As New MapItem(con.DeviceName) With {.NMConnection_Parent = con, .DelimitedFixed = MSGStructure.Delimited,
                .Delimiter = Delimiters.Comma, .Expectedlength = 3}
            ' Field 0 is read as the machine id and field 1 as the notification type.
            root.AddItem("machine", 0, -1, MessagePartNames.MachineId)
            root.AddItem("event", 1, -1, MessagePartNames.NotificationType)
            ' Save stores the items under the connection; every test that calls SavedSource
            ' removes them again in Finally with DeletefromConnection.
            root.Save()
            Return con
        End Function

        Private Function OpenOn(con As NMConnection) As SelbeNor.frmMappingSplit
            SiteData.Site()
            Dim f = Open(Of SelbeNor.frmMappingSplit)()
            ' The connection is picked from the form's own list rather than the object in hand, so
            ' the bar editor's value is one of the instances it offers, and Single also asserts it
            ' is listed once.
            Dim pick = Rows(Of NMConnection)(f, "NMConnectionBindingSource").Single(Function(c) CInt(c.PrimaryKey) = CInt(con.PrimaryKey))
            Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "BarNmCon").EditValue = pick
            Pump()
            Return f
        End Function

        Private Shared Function Machines(f As Object) As List(Of Integer)
            ' Machine ids of the messages the form has broken down, in binding order; an empty
            ' list means nothing has been decoded yet, which the live test polls for.
            Return Rows(Of CurrentMessage)(f, "CurrentMessageBindingSource").Select(Function(c) c.Machine_ID).ToList
        End Function

        <Fact>
        Public Sub Mapping_LoadsTheConnectionsItems_AndBreaksDownATypedMessage()
            Dim port As Integer
            Dim con = SavedSource(port)
            Try
                Dim f = OpenOn(con)
                ' The saved map must have been loaded by choosing the connection in the bar
                ' editor.
                Assert.Equal(1, Ctl(Of NMControls.DbMappControl)(f, "DbMappControl1").ItemCount)
                ' "7301,<ident>," matches the saved map, so breaking it down must give a single
                ' message for machine 7301.
                Ctl(Of Control)(f, "txtMessage").Text = "7301," & _ident & ","
                Click(f, "barBreakDownMessage")
                Assert.Equal({7301}, Machines(f))
            Finally
                MapItem.DB.DeletefromConnection(con)
            End Try
        End Sub

        <Fact>
        Public Sub Mapping_DecodesMessagesFromTheLiveTcpSource()
            Dim port As Integer
            Dim con = SavedSource(port)
            Try
                Dim f = OpenOn(con)
                ' The port is opened first, so the connection is listening before the client below
                ' connects to it.
                Click(f, "BarStartCommportConnect")
                Using c As New TcpClient()
                    c.Connect(IPAddress.Loopback, port)
                    ' The message ends with carriage return, the splitter's end character, so it
                    ' is cut off as one complete message.
                    Dim b = Text.Encoding.ASCII.GetBytes("7302," & _ident & "," & vbCr)
                    c.GetStream().Write(b, 0, b.Length)
                    ' Decoding is not waited for directly: the test pumps in 100 ms steps until a
                    ' machine id appears or ten seconds pass, and on timeout the assertion below
                    ' fails on an empty list.
                    Dim until = Now.AddSeconds(10)
                    While Machines(f).Count = 0 AndAlso Now < until
                        Pump(100)
                    End While
                End Using
                ' The port is closed before the check, once the client has been disposed.
                Click(f, "barCloseCommport")
                Assert.Equal({7302}, Machines(f))
            Finally
                MapItem.DB.DeletefromConnection(con)
            End Try
        End Sub

        <Fact>
        Public Sub ActivityLog_BreaksDownAnIncomingMessageIntoTheResultWindow()
            Dim port As Integer
            Dim con = SavedSource(port)
            Try
                ' An incoming log row for this source, holding the same comma message the map
                ' understands.
                Dim act = Saved(ActivityLog.DB, New ActivityLog With {.NMConnection_ID = CInt(con.PrimaryKey), .MessageType = NMApp.ActivityLogType.Incoming,
                                                                      .Date_Time = Now, .Message = "7301," & _ident & ","})
                Dim f = Open(Of SelbeNor.frmMappingActivity)()
                Dim gv = Grid(f)
                ' Handle finds the grid row for the log entry by key, and focusing it makes that
                ' entry the one the breakdown acts on.
                gv.FocusedRowHandle = Handle(gv, act.PrimaryKey)
                Pump()
                Dim decoded As CurrentMessage = Nothing
                Answering(Sub() Click(f, "BarbreakDown"), Sub(d)
                                                              ' SingleOrDefault leaves decoded Nothing when the
                                                              ' result window shows no message, so ?. below then
                                                              ' yields Nothing and the Equal check fails instead
                                                              ' of throwing.
                                                              decoded = Rows(Of CurrentMessage)(d, "CurrentMessageBindingSource").SingleOrDefault
                                                              d.Close()
                                                          End Sub)
                Assert.Equal(7301, decoded?.Machine_ID)
            Finally
                MapItem.DB.DeletefromConnection(con)
            End Try
        End Sub

        <Fact>
        Public Sub Protocols_AnAddedProtocolIsSavedOnceNamed_AndDeleted()
            Dim f = Open(Of SelbeNor.frmProtocols)()
            ' barAdd adds a row at the end, so the last row is focused and named.
            Click(f, "barAdd")
            Dim gv = Grid(f)
            gv.FocusedRowHandle = gv.RowCount - 1
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("ProtocolName"), "Bally " & SiteData.Tag)
            Dim added = Rows(Of Protocol)(f, "ProtocolBindingSource").Last()
            ' Naming the row is enough to store it: it is no longer new and its name reads back
            ' from the table by key.
            Assert.False(added.IsNew)
            Assert.Equal(added.ProtocolName, Protocol.DB.GetOneByPk(added.PrimaryKey).ProtocolName)
            ' Delete asks for confirmation first; answering Yes must remove the row from the
            ' table.
            Answering(Sub() Click(f, "barDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"))
            Assert.Null(Protocol.DB.GetOneByPk(added.PrimaryKey))
        End Sub

        <Fact>
        Public Sub Protocols_ALineFeedEndIsSavedAsALineFeed_AndCrLfAsCrLf()
            Dim f = Open(Of SelbeNor.frmProtocols)()
            Click(f, "barAdd")
            Dim gv = Grid(f)
            gv.FocusedRowHandle = gv.RowCount - 1
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("ProtocolName"), "LF end " & SiteData.Tag)
            ' StartChar and EndChar take Characters enum values.
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("StartChar"), NMApp.Characters.CRLF)
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("EndChar"), NMApp.Characters.LF)
            Dim saved = Protocol.DB.GetOneByPk(Rows(Of Protocol)(f, "ProtocolBindingSource").Last().PrimaryKey)
            ' The saved protocol must hold CRLF as vbCrLf and LF as vbLf in StartCharacter and
            ' EndCharacter, while the enum values themselves are kept as set.
            Assert.Equal({vbCrLf, vbLf}, {saved.StartCharacter, saved.EndCharacter})
            Assert.Equal({NMApp.Characters.CRLF, NMApp.Characters.LF}, {saved.StartChar, saved.EndChar})
        End Sub

        <Fact>
        Public Sub Mapping_SavesTheMapToAFile_WhichLoadsBackIntoTheDatabase()
            Dim port As Integer
            Dim con = SavedSource(port)
            Dim name = "map" & SiteData.Tag
            ' The map file goes in the site's MapFileDirectory under a tagged name with the .mpf
            ' extension, and Finally deletes it.
            Dim file = IO.Path.Combine(SiteData.Site().MapFileDirectory, name & ".mpf")
            Try
                Dim f = OpenOn(con)
                ' The file-name dialog will not save under no name.
                Dim named As Form = Nothing
                ' Inside the dialog, an empty name brings up a message that is answered OK, with
                ' the dialog still open afterwards; once the name is filled in, Save writes the
                ' file and closes the dialog, which the IsDisposed check confirms.
                Answering(Sub() Click(f, "BarSaveToFile"),
                          Sub(d)
                              Ctl(Of Control)(d, "txtFileName").Text = ""
                              Answering(Sub() Click(d, "BarSave"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "OK"))
                              Assert.False(d.IsDisposed)
                              Ctl(Of Control)(d, "txtFileName").Text = name
                              Click(d, "BarSave")
                              named = d
                          End Sub)
                Assert.True(IO.File.Exists(file))
                Assert.True(named.IsDisposed)
                ' Saving under a name in use asks before replacing the file; Cancel keeps the dialog open.
                Dim asked As String = Nothing
                Answering(Sub() Click(f, "BarSaveToFile"),
                          Sub(d)
                              Ctl(Of Control)(d, "txtFileName").Text = name
                              Answering(Sub() Click(d, "BarSave"), Sub(m)
                                                                       ' The message text is read from the box's non-public
                                                                       ' msgbox_text field by reflection; if that field is
                                                                       ' missing, ?. leaves asked Nothing and the Contains
                                                                       ' check fails.
                                                                       asked = CStr(m.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(m))
                                                                       CalviLioTests.DialogAnswer.Click(m, "Cancel")
                                                                   End Sub)
                              Assert.False(d.IsDisposed)
                              ' barExit closes the dialog after the cancelled save so the outer
                              ' Answering can return.
                              Click(d, "barExit")
                          End Sub)
                Assert.Contains("already exists", asked)

                ' Loaded back from the file, the map replaces the connection's stored items once the user agrees.
                MapItem.DB.DeletefromConnection(con)
                Answering(Sub() Click(f, "barOpenFile"),
                          Sub(d)
                              ' The file list holds names without the .mpf extension, so the bare
                              ' name is selected.
                              Ctl(Of ListBox)(d, "ListBox1").SelectedItem = name
                              Click(d, "broOpen")
                          End Sub)
                Assert.Equal(1, Ctl(Of NMControls.DbMappControl)(f, "DbMappControl1").ItemCount)
                ' BarSaveDB stores the loaded map for the connection once its message is answered
                ' OK.
                Answering(Sub() Click(f, "BarSaveDB"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "OK"))
                Assert.True(MapItem.DB.HaveMapitemsForCon(con))
            Finally
                MapItem.DB.DeletefromConnection(con)
                If IO.File.Exists(file) Then IO.File.Delete(file)
            End Try
        End Sub

        ''' <summary>A "|"-ended splitter and a TCP server source using it.</summary>
        Private Function PipeSource(ByRef port As Integer) As NMConnection
            ' As in SavedSource, a probe listener on port 0 finds a free loopback port for the
            ' source to listen on.
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            ' End character 124 is "|", so each pipe closes one part.
            Dim sp = Saved(Splitter.DB, New Splitter With {.SplitterName = "Pipe " & SiteData.Tag, .SplitterType = NMApp.Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 124})
            Return Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Split feed " & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.IP_Connection_Server,
                .IPAddress = "127.0.0.1", .ListeningPort = port, .Target = NMApp.ConnectionTargets.Source, .Splitter_Parent = sp})
        End Function

        Private Shared Function Parts(f As Object) As List(Of String)
            ' Text of each part the form has produced, in binding order; the live test polls this
            ' until it is non-empty.
            Return Rows(Of CalviLio.SpltString)(f, "SpltStringBindingSource").Select(Function(s) s.StringValue).ToList
        End Function

        <Fact>
        Public Sub SplitterTesting_SplitsTypedTextAndTheFilesFirstLines_WithTheSourcesSplitter()
            Dim port As Integer
            Dim con = PipeSource(port)
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "split" & SiteData.Tag & ".txt")
            IO.File.WriteAllLines(file, {"L1|", "L2|"})
            ' The text file's name is stored through FileNameXmlser, from which barGetFive reads
            ' its lines; the earlier value is kept in before and written back in Finally, with ""
            ' when there was none.
            Dim store As New CR.Serialisation.FileNameXmlser
            Dim before = store.Deserialise
            store.Serialise(file)
            Try
                Dim f = Open(Of SelbeNor.frmSplitterMap)()
                ' The connection is chosen from the reconnection lookup's own data source, so the
                ' bar editor gets an instance from that list; Single asserts it is listed once.
                Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "barConnection").EditValue = CType(Ctl(Of DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)(f, "reconnection").DataSource, IEnumerable).Cast(Of NMConnection).Single(Function(c) CInt(c.PrimaryKey) = CInt(con.PrimaryKey))
                Pump()
                Ctl(Of Control)(f, "txtTestStrings").Text = "A1|B2|"
                Click(f, "BarSplitFromText")
                ' "A1|B2|" gives three rows: the whole text first, then "A1|" and "B2|", each
                ' ending at its pipe.
                Assert.Equal({"A1|B2|", "A1|", "B2|"}, Parts(f))

                Click(f, "barGetFive")
                ' The two-line file comes back in the text box with its lines joined by CrLf.
                Assert.Equal("L1|" & vbCrLf & "L2|", Ctl(Of Control)(f, "txtTestStrings").Text)
            Finally
                store.Serialise(If(before, ""))
                IO.File.Delete(file)
            End Try
        End Sub

        <Fact>
        Public Sub SplitterTesting_SplitsWhatTheLiveSourceReceives()
            ' A POP3 source (a source with no splitter) saved first, as the back office's POP3 editor saves it.
            Saved(NMConnection.DB, New NMLogic.Emails.Pop3.Settings With {.Name = "Mail " & SiteData.Tag}.NMConnection)
            Dim port As Integer
            Dim con = PipeSource(port)
            Dim f = Open(Of SelbeNor.frmSplitterMap)()
            Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "barConnection").EditValue = CType(Ctl(Of DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)(f, "reconnection").DataSource, IEnumerable).Cast(Of NMConnection).Single(Function(c) CInt(c.PrimaryKey) = CInt(con.PrimaryKey))
            Pump()
            ' The source starts listening before the client connects, so "X1|" arrives and is
            ' split into exactly one part.
            Click(f, "BarOpenCon")
            Using c As New TcpClient()
                c.Connect(IPAddress.Loopback, port)
                Dim b = Text.Encoding.ASCII.GetBytes("X1|")
                c.GetStream().Write(b, 0, b.Length)
                Dim until = Now.AddSeconds(10)
                ' The same bounded wait as the mapping test: pump in 100 ms steps for up to ten
                ' seconds until a part appears.
                While Parts(f).Count = 0 AndAlso Now < until
                    Pump(100)
                End While
            End Using
            Click(f, "BarCloseCon")
            Assert.Equal({"X1|"}, Parts(f))
        End Sub

        <Fact>
        Public Sub SplitterTesting_ReadsOnlyTheFilesFirstFiveLines()
            Dim port As Integer
            PipeSource(port)
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "five" & SiteData.Tag & ".txt")
            ' Six lines are written so the cut-off shows: only L1 to L5 are expected, joined by
            ' CrLf.
            IO.File.WriteAllLines(file, {"L1", "L2", "L3", "L4", "L5", "L6"})
            Dim store As New CR.Serialisation.FileNameXmlser
            Dim before = store.Deserialise
            store.Serialise(file)
            Try
                Dim f = Open(Of SelbeNor.frmSplitterMap)()
                Click(f, "barGetFive")
                Assert.Equal(String.Join(vbCrLf, {"L1", "L2", "L3", "L4", "L5"}), Ctl(Of Control)(f, "txtTestStrings").Text)
            Finally
                store.Serialise(If(before, ""))
                IO.File.Delete(file)
            End Try
        End Sub

    End Class

End Namespace
