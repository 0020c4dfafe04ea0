Imports System.Net.Sockets
Imports DAL.OBJ
Imports NMApp
Imports ServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' A tag reader input whose address and port are saved through the back office's tag reader
    ''' editor: the service's Init loads it among its sources and ConnectFunctions opens it, and
    ''' each read sent to that port becomes a call in the worker cycle (steps after the licence check).
    ''' </summary>
    <Collection("DAL database")>
    Public Class TagReaderInputTests
        Inherits SelbeNorTests.ScreenTestBase

        ''' <summary>
        ''' ServiceAfterLicence derives from ServiceBase so the test can reach the members it uses,
        ''' _MessageDecoder, _conSourceHandler and GetMessages, and run startup and one cycle
        ''' directly from the test thread.
        ''' </summary>
        Private Class ServiceAfterLicence
            Inherits ServiceBase
            ''' <summary>
            ''' Startup runs in a fixed order: the decoder and MsgHandler get the same Writer before
            ''' anything loads, users are loaded and refreshed, the sources are loaded, the handler
            ''' and decoder are initialised, and OpenAll comes last, so the tag reader saved by the
            ''' editor is among the sources it opens.
            ''' </summary>
            Public Sub InitAfterLicence()
                _MessageDecoder.Init(Writer)
                MsgHandler.Writer = Writer
                UsersHandler.onstartup()
                UsersHandler.Refresh(True)
                _conSourceHandler.Init()
                MsgHandler.Init()
                _MessageDecoder.Refresh()
                _conSourceHandler.OpenAll()
            End Sub
            ''' <summary> The worker cycle's first steps: the service's queued input (GetMessages), then the new calls. </summary>
            Public Sub Cycle()
                ' GetMessages is looked up by reflection with NonPublic and Instance flags because
                ' it is not public, and its result goes straight into HandleNewStringMessages.
                MsgHandler.HandleNewStringMessages(GetType(ServiceBase).GetMethod("GetMessages", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Me, Nothing))
            End Sub
        End Class

        <Fact>
        Public Sub TwoReadsOnTheSavedPortMakeTwoCalls()
            ' One zone in a fresh venue holds both machines, so each read's machine id resolves to
            ' a machine in a zone.
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Tag zone", .ZoneNumber = 83, .Venue_Parent = Saved(Venue.DB, New Venue With {.DisplayName = "Tag venue"})})
            Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Tag read", .Identifier = "TG", .EventType = NMApp.service.EventTypes.Server,
                .EscalationGroup_Parent = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Tag steps"})})
            ' Machines 8301 and 8302 are both above 8300, which is the cut-off the final assertion
            ' filters on.
            For Each m In {8301, 8302}
                Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = CStr(m), .Machine_ID = m, .Zone_Parent = z})
            Next
            ' The splitter ends a message at one character of ASCII value 13, the carriage return
            ' (vbCr) that each read ends with.
            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "tag reader", .ConnectionType = ConnectionType.TagReader, .Enabled = True,
                .Splitter_Parent = Saved(Splitter.DB, New Splitter With {.SplitterType = Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 13})})
            ' Expectedlength 3 fits a comma-delimited read: "8301,TG," has two commas and gives
            ' the fields "8301", "TG" and an empty third. Field 0 is mapped to the machine id and
            ' field 1 to the notification type.
            Dim root As New MapItem("tag reader") With {.NMConnection_Parent = con, .DelimitedFixed = NMApp.MessageParts.MSGStructure.Delimited,
                .Delimiter = NMApp.MessageParts.Delimiters.Comma, .Expectedlength = 3}
            root.AddItem("machine", 0, -1, NMApp.MessageParts.MessagePartNames.MachineId)
            root.AddItem("event", 1, -1, NMApp.MessageParts.MessagePartNames.NotificationType)
            root.Save()
            ' A free port keeps the service's listener from clashing with ports already in use.
            Dim port = TestSockSettings.FreePort()
            Dim f = Show(New SelbeNor.frmTagReaderConnection(con))
            For Each ev In {("IPAddressTextEdit", CObj("127.0.0.1")), ("ListeningPortTextEdit", port)}
                Dim ed = Ctl(Of DevExpress.XtraEditors.BaseEdit)(f, ev.Item1)
                ed.EditValue = ev.Item2
                ' WriteValue pushes the edit value into the bound connection at once, without
                ' waiting for the editor to lose focus, so BarSave stores the address and port.
                ed.DataBindings(0).WriteValue()
            Next
            Click(f, "BarSave")

            ' The service is created only after the save, so its Init loads the connection with
            ' the saved port.
            Dim sb As New ServiceAfterLicence
            sb.InitAfterLicence()
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    For Each read In {"8301,TG," & vbCr, "8302,TG," & vbCr}
                        ' ASCII encoding gives one byte per character, so read.Length is also the
                        ' byte count.
                        c.GetStream().Write(Text.Encoding.ASCII.GetBytes(read), 0, read.Length)
                        ' The pause gives the open source time to receive the read before Cycle
                        ' collects the queued input.
                        Threading.Thread.Sleep(500)
                        sb.Cycle()
                    Next
                End Using
                ' Only machine ids above 8300 are kept and they are sorted, so calls from other
                ' rows in the current list cannot change the result. Two reads must give exactly
                ' 8301 and 8302.
                Assert.Equal({8301, 8302}, sb.MsgHandler.GetCurrentList().Select(Function(m) m.Machine_ID).Where(Function(m) m > 8300).OrderBy(Function(m) m).ToArray())
            Finally
                ' Cleanup runs in Finally, so even after a failure the port is closed and the two
                ' machines' CurrentMessages rows do not remain for later tests.
                sb.ConnectionHandler.CloseAll()
                Exec("DELETE FROM CurrentMessages WHERE Machine_ID IN (8301, 8302)")
            End Try
        End Sub

    End Class

End Namespace
