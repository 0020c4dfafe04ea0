Imports DAL.OBJ
Imports NMApp
Imports ServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' A POP3 source saved with the back office's POP3 editor (frmPopServerConnection) is one of the
    ''' message sources the service's Init loads and its worker loop polls: a mail becomes a call. So
    ''' are the tag reader and PollMe sources that frmConnections' editors save.
    ''' </summary>
    <Collection("DAL database")>
    Public Class Pop3SourceTests
        Inherits DALTests.SavedRowsRemoved

        ''' <summary>The service after the licence check, with its message sources loaded and opened as Init and ConnectFunctions do.</summary>
        Private Class ServiceWithSources
            Inherits ServiceMessageFlowTests.ServiceAfterLicence
            ''' <summary>
            ''' Init loads the source connection records from the database. OpenAll must come after
            ''' it, since it opens only what Init loaded.
            ''' </summary>
            Public Sub OpenSources()
                _conSourceHandler.Init()
                _conSourceHandler.OpenAll()
            End Sub
            Public Sub CloseSources()
                _conSourceHandler.CloseAll()
            End Sub
            ''' <summary>The worker loop's poll of the sources.</summary>
            Public Function Polled() As List(Of ServiceBase.PKStringDRQue.PKStringDR)
                ' Calls the service's private, parameterless GetMessages through reflection and
                ' returns the batch it collected from the sources.
                Return CType(GetType(ServiceBase).GetMethod("GetMessages", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Me, Nothing), List(Of ServiceBase.PKStringDRQue.PKStringDR))
            End Function
        End Class

        <Fact>
        Public Sub Pop3SourceSavedInTheBackOffice_ItsMailBecomesACall()
            ' Removes other tests' outputs so the service built below opens only what this test
            ' needs.
            ServiceConnectionTests.RemoveOtherOutputs()
            Dim v = Saved(Venue.DB, New Venue With {.DisplayName = "Mail venue"})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Mail zone", .ZoneNumber = 84, .Venue_Parent = v})
            Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = "8401", .Machine_ID = 8401, .Zone_Parent = z})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Mail steps"})
            Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Mail service", .Identifier = "PM", .EventType = NMApp.service.EventTypes.Server, .EscalationGroup_Parent = eg})
            ' One mail whose body is "|8401|PM|". Split on pipes it gives four parts, "", "8401",
            ' "PM" and "", which is why the map below expects length 4 and reads the machine from
            ' part 1 and the event from part 2.
            Using mailbox As New MailboxPeer("From: bar@example.com" & vbCrLf & "Subject: call" & vbCrLf & vbCrLf & "|8401|PM|" & vbCrLf)
                Dim sett As NMLogic.Emails.Pop3.Settings
                Using f As New CommonForms.frmPopServerConnection()
                    f.Show()
                    ' The editor's settings object is filled in as a user would fill it, then
                    ' saved by clicking the form's private barSaveme button through reflection.
                    sett = f.Pop3Connection
                    sett.Name = "bar mail" : sett.HostNameIP = "127.0.0.1" : sett.InPort = mailbox.Port : sett.Username = "alice" : sett.Password = "secret"
                    CType(f.GetType().GetProperty("barSaveme", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), DevExpress.XtraBars.BarItem).PerformClick()
                End Using
                ' The map is attached to the connection record the editor saved, so the POP3
                ' source's messages are split with it.
                Dim root As New MapItem("bar mail") With {.NMConnection_Parent = sett.NMConnection, .DelimitedFixed = MessageParts.MSGStructure.Delimited,
                    .Delimiter = MessageParts.Delimiters.Pipe, .Expectedlength = 4}
                root.AddItem("machine", 1, -1, MessageParts.MessagePartNames.MachineId)
                root.AddItem("event", 2, -1, MessageParts.MessagePartNames.NotificationType)
                root.Save()
                Dim sb As New ServiceWithSources
                sb.InitAfterLicence()
                sb.OpenSources()
                Try
                    Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
                    ' The source fetches mail on its own. The loop polls every 200 ms, for up to
                    ' 20 seconds, until a batch holds at least one message.
                    Dim until = Now.AddSeconds(20)
                    While lst.Count = 0 AndAlso Now < until
                        Threading.Thread.Sleep(200)
                        lst = sb.Polled()
                    End While
                    ' One service cycle turns the batch into a current message, which the assert
                    ' finds by machine id 8401.
                    sb.Cycle(lst)
                    Assert.Contains(sb.MsgHandler.GetCurrentList(), Function(m) m.Machine_ID = 8401)
                Finally
                    ' Sources are closed before outputs. The map and the editor-saved connection
                    ' were not saved through Saved, so they are deleted here.
                    sb.CloseSources()
                    sb.CloseOutputs()
                    root.Delete()
                    NMConnection.DB.Delete(sett.NMConnection)
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub PollMeSourceEditedInTheBackOffice_IsLoadedByTheService()
            ' The PollMe record gets a free listening port and is then saved again through its
            ' back-office editor's private BarSave button. IgnoreCase lets the lookup match the
            ' property whatever its casing.
            Dim poll = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "pollme", .Target = ConnectionTargets.Source, .ConnectionType = ConnectionType.PollMe, .ListeningPort = TestSockSettings.FreePort()})
            Using f As New SelbeNor.frmPollmeConnection(poll)
                f.Show()
                CType(f.GetType().GetProperty("BarSave", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase).GetValue(f), DevExpress.XtraBars.BarItem).PerformClick()
            End Using
            Dim sb As New ServiceWithSources
            ' Only the handler's Init runs: the test checks that the saved record is loaded, not
            ' that it opens.
            sb.ConnectionHandler.Init()
            Try
                Assert.NotNull(sb.ConnectionHandler.GetConnectionPK(CInt(poll.PrimaryKey)))
            Finally
                ' Closes the sources in every case, even when the assert fails.
                sb.CloseSources()
            End Try
        End Sub
    End Class
End Namespace
