Imports System.Net.Sockets
Imports DAL.OBJ
Imports NMApp
Imports NMLogic.LogicServiceFuncs
Imports ServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' A tag reader input whose address and port are saved through the back office's tag reader
    ''' editor: the service's source for it takes the reads sent to that port, and each becomes a
    ''' call (Init's and the worker cycle's steps after the licence check).
    ''' </summary>
    <Collection("DAL database")>
    Public Class TagReaderInputTests
        Inherits SelbeNorTests.ScreenTestBase

        Private Class ServiceAfterLicence
            Inherits ServiceBase
            Public Sub InitAfterLicence()
                _MessageDecoder.Init(Writer)
                MsgHandler.Writer = Writer
                UsersHandler.onstartup()
                UsersHandler.Refresh(True)
                MsgHandler.Init()
                _MessageDecoder.Refresh()
            End Sub
        End Class

        ''' <summary> Queues what the input hands the service, as ServiceBase.AddMessages does. </summary>
        Private Class InputQueue
            Implements IServiceFunctions
            Public ReadOnly Que As New ServiceBase.PKStringDRQue
            Public Sub AddMessages(lst As List(Of String), con As IMessageSourceCon) Implements IServiceFunctions.AddMessages
                For Each m In lst
                    Que.AddMessage(m, con.NM_Connection_Parent.PrimaryKey)
                Next
            End Sub
            Public Sub AddMessage(msg As String, con As IMessageSourceCon) Implements IServiceFunctions.AddMessage
            End Sub
            Public Sub AddDataRow(dr As DataRow, con As IMessageSourceCon) Implements IServiceFunctions.AddDataRow
            End Sub
            Public Property Filter As IFilter Implements IServiceFunctions.Filter
            Public Sub OnListChange() Implements IServiceFunctions.OnListChange
            End Sub
            Public Sub StartupComplete() Implements IServiceFunctions.StartupComplete
            End Sub
            Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements IServiceFunctions.AfterFileDataReceived
            End Sub
        End Class

        <Fact>
        Public Sub TwoReadsOnTheSavedPortMakeTwoCalls()
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Tag zone", .ZoneNumber = 83, .Venue_Parent = Saved(Venue.DB, New Venue With {.DisplayName = "Tag venue"})})
            Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Tag read", .Identifier = "TG", .EventType = NMApp.service.EventTypes.Server,
                .EscalationGroup_Parent = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Tag steps"})})
            For Each m In {8301, 8302}
                Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = CStr(m), .Machine_ID = m, .Zone_Parent = z})
            Next
            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "tag reader", .ConnectionType = ConnectionType.TagReader, .Enabled = True,
                .Splitter_Parent = Saved(Splitter.DB, New Splitter With {.SplitterType = Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 13})})
            Dim root As New MapItem("tag reader") With {.NMConnection_Parent = con, .DelimitedFixed = NMApp.MessageParts.MSGStructure.Delimited,
                .Delimiter = NMApp.MessageParts.Delimiters.Comma, .Expectedlength = 3}
            root.AddItem("machine", 0, -1, NMApp.MessageParts.MessagePartNames.MachineId)
            root.AddItem("event", 1, -1, NMApp.MessageParts.MessagePartNames.NotificationType)
            root.Save()
            Dim port = TestSockSettings.FreePort()
            Dim f = Show(New SelbeNor.frmTagReaderConnection(con))
            For Each ev In {("IPAddressTextEdit", CObj("127.0.0.1")), ("ListeningPortTextEdit", port)}
                Dim ed = Ctl(Of DevExpress.XtraEditors.BaseEdit)(f, ev.Item1)
                ed.EditValue = ev.Item2
                ed.DataBindings(0).WriteValue()
            Next
            Click(f, "BarSave")

            Dim sb As New ServiceAfterLicence
            Dim input As New InputQueue
            ' The source is built from the saved row as the service's Init reads its sources (splitter
            ' joined), under the target the editor saved it with.
            Dim row = NMConnection.DB.GetNMConnections(ConnectionTargets.Configuration).Single(Function(n) CInt(n.PrimaryKey) = CInt(con.PrimaryKey))
            Dim src = ServiceBase.MsgConnectionSourceHandler.GetnewConnection(row)
            src.ServiceFuncs = input
            sb.InitAfterLicence()
            src.Open()
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    For Each read In {"8301,TG," & vbCr, "8302,TG," & vbCr}
                        c.GetStream().Write(Text.Encoding.ASCII.GetBytes(read), 0, read.Length)
                        Threading.Thread.Sleep(200)
                    Next
                    Dim until = Now.AddSeconds(10)
                    While input.Que.Count < 2 AndAlso Now < until
                        Threading.Thread.Sleep(50)
                    End While
                End Using
                Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
                input.Que.GetMessages(lst, 10)
                sb.MsgHandler.HandleNewStringMessages(lst)
                Assert.Equal({8301, 8302}, sb.MsgHandler.GetCurrentList().Select(Function(m) m.Machine_ID).Where(Function(m) m > 8300).OrderBy(Function(m) m).ToArray())
            Finally
                src.Close()
                Exec("DELETE FROM CurrentMessages WHERE Machine_ID IN (8301, 8302)")
            End Try
        End Sub

    End Class

End Namespace
