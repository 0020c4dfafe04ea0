Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Users
Imports NMLogic.DataBaseSaver
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' Changes to a signed-in attendant, saved as the client saves them, then applied by the
    ''' message service's own worker steps (begun behind the licence check) and paged to the
    ''' attendant's pager on a 127.0.0.1 listener.
    ''' </summary>
    <Collection("DAL database")>
    Public Class SignedInAttendantTests
        Inherits DALTests.SavedRowsRemoved
        ''' <summary>
        ''' Fixture port, used by Row for its queries and handed to the message-flow tests' helper.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture
        ''' <summary>
        ''' Set by SignInAndStart and used by the helpers. xUnit makes a new instance for each test,
        ''' so these fields serve one test.
        ''' </summary>
        Private _z As Zone, _ne As NotifyEvent, _u As NMUser, _sd As ServiceDevice
        Private _sb As ServiceMessageFlowTests.ServiceAfterLicence
        Private _pagerPeer As TcpListener, _peer As TcpClient
        ''' <summary>
        ''' A message-flow test instance, used only for SaveSiteAndInput. It is disposed last in
        ''' Finish, after the service is closed.
        ''' </summary>
        Private _site As ServiceMessageFlowTests

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary> Signs an attendant in with a pager through the login wizard's save and starts the service. </summary>
        Private Sub SignInAndStart(machine As Integer, ident As String)
            ' Sign-in comes before InitAfterLicence, so startup sees the pending login.
            ' AcceptTcpClient waits until OpenAll has connected the pager output.
            ServiceConnectionTests.RemoveOtherOutputs()
            Dim ug As UserGroup = Nothing
            _site = New ServiceMessageFlowTests(_db)
            _site.SaveSiteAndInput(machine, ident, _z, _ne, ug)
            _pagerPeer = New TcpListener(IPAddress.Loopback, 0)
            _pagerPeer.Start()
            Dim outcon = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "att pager tx " & ident, .Target = ConnectionTargets.Pager, .ConnectionType = ConnectionType.IP_Connection_Client,
                .IPAddress = "127.0.0.1", .RemotePort = CType(_pagerPeer.LocalEndpoint, IPEndPoint).Port, .Enabled = True})
            _sd = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "att pager " & ident, .DeviceAddress = "0091", .DeviceType = DeviceTypes.Pager, .NMConnection_Parent = outcon})
            _u = Saved(NMUser.DB, New NMUser With {.Name = "att" & ident})
            Saved(NMUserUGroup.DB, New NMUserUGroup With {.NMUser_Parent = _u, .UserGroup_Parent = ug})
            SignIn()
            _sb = New ServiceMessageFlowTests.ServiceAfterLicence
            _sb.InitAfterLicence()
            _peer = _pagerPeer.AcceptTcpClient()
            _peer.ReceiveTimeout = 5000
        End Sub

        ''' <summary>
        ''' Signs in with one device, one zone and one event, each key written as a single value.
        ''' </summary>
        Private Sub SignIn()
            Dim serr = ""
            ClientSaver.Inst.SaveAsLoginPending(_u, New UserAvailUpdate With {.Devices = CStr(_sd.PrimaryKey), .Zones = CStr(_z.PrimaryKey), .NotifyEvents = CStr(_ne.PrimaryKey)}, serr)
        End Sub

        Private Sub Cycle()
            _sb.Cycle(New List(Of ServiceFuncs.ServiceBase.PKStringDRQue.PKStringDR))
        End Sub

        ''' <summary>
        ''' One Read of up to 512 bytes. ReceiveTimeout makes it fail after 5 seconds if nothing is
        ''' paged.
        ''' </summary>
        Private Function Paged() As String
            Dim buf(511) As Byte
            Return Encoding.ASCII.GetString(buf, 0, _peer.GetStream().Read(buf, 0, buf.Length))
        End Function

        Private Function Row(table As String) As DataTable
            Return DalnoRoTests.FrontOffice.Rows(_db.Port, "SELECT * FROM " & table & " WHERE NMUser_ID = @p0", CInt(_u.PrimaryKey))
        End Function

        ''' <summary>
        ''' The sign-in rows written by ClientSaver and the service are deleted explicitly, before
        ''' _site's disposal.
        ''' </summary>
        Private Sub Finish()
            _sb.CloseOutputs()
            _peer?.Close()
            _pagerPeer.Stop()
            UserAvailable.DB.Delete(UserAvailable.DB.GetUAFromNM(_u))
            UserAvailUpdate.DB.Delete(UserAvailUpdate.DB.GetUserAvailUpdateSimple(_u))
            _site.Dispose()
        End Sub

        <Fact>
        Public Sub ZoneChangeIsAppliedAndPaged()
            SignInAndStart(9101, "AZ")
            Try
                ' A second zone in the same venue as the first.
                Dim z2 = Saved(Zone.DB, New Zone With {.DisplayName = "Att zone two", .Venue_Parent = _z.Venue_Parent})
                Dim uau = UserAvailUpdate.DB.GetUserAvailUpdateSimple(_u)
                ' Comma-separated zone keys, such as "12,13" for two zones.
                uau.Zones = _z.PrimaryKey & "," & z2.PrimaryKey
                ClientSaver.Inst.SaveUaZoneChange(uau)
                Cycle()
                ' Applied: the UserAvailables row holds both zones, a page reports the change, and
                ' the sign-in status is back to Logged_In.
                Assert.Equal(uau.Zones, Row("UserAvailables").Rows(0)("Zones"))
                Assert.Contains("Zones Changed to", Paged())
                Assert.Equal(CInt(LoginStatus.Logged_In), Row("UserAvailUpdates").Rows(0)("LoginStatus"))
            Finally
                Finish()
            End Try
        End Sub

        <Fact>
        Public Sub NotificationChangeIsAppliedAndPaged()
            SignInAndStart(9102, "AN")
            Try
                ' A second event, which the attendant is signed up to along with the first.
                Dim ne2 = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Att second event", .Identifier = "AN2"})
                Dim uau = UserAvailUpdate.DB.GetUserAvailUpdateSimple(_u)
                uau.NotifyEvents = _ne.PrimaryKey & "," & ne2.PrimaryKey
                ' Saved with the usrChangeNots status. The next pass applies it and pages the
                ' change.
                ClientSaver.Inst.SaveUaNotificationChange(uau, LoginStatus.usrChangeNots)
                Cycle()
                Assert.Equal(uau.NotifyEvents, Row("UserAvailables").Rows(0)("NotifyEvents"))
                Assert.Contains("Notifications Changed to", Paged())
                Assert.Equal(CInt(LoginStatus.Logged_In), Row("UserAvailUpdates").Rows(0)("LoginStatus"))
            Finally
                Finish()
            End Try
        End Sub
    End Class
End Namespace
