Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Users
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>
    ''' Attendants signed in as the login wizard saves them and taken in by the service, logged out
    ''' from Manage Users (frmManageUsers.LogOut), the service's cycles acting on that, and the user
    ''' view's "Log In User" (frmUserLogin) signing one in again (SQL Server stand-in).
    ''' </summary>
    <Collection("DAL database")>
    Public Class SignOutTests
        Private ReadOnly _db As DALTests.DalDbFixture
        ''' <summary>
        ''' The service under test. xUnit builds a new class instance for each test, so each test
        ''' gets a fresh instance. Its UsersHandler.UserList is what InService reads.
        ''' </summary>
        Private ReadOnly _sb As New ServiceFuncsTests.ServiceMessageFlowTests.ServiceAfterLicence

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
            ' The DELETE runs before the INSERT so that exactly one ClientSettings row exists at
            ' the start of every test, whatever an earlier test left behind.
            FrontOffice.Exec(_db.Port, "DELETE FROM ClientSettings")
            FrontOffice.Exec(_db.Port, "INSERT INTO ClientSettings (RequiresLoginGeneral, LogOffPemissionLevel, RequireLogOffAuthorisation, RequiresLoginUserAddEdit, AutoClientScreen, AllowTransfers) VALUES (0, 70, 0, 0, 0, 1)")
            ServiceFuncsTests.ServiceConnectionTests.RemoveOtherOutputs()
        End Sub

        ''' <summary>n attendants signed in and taken in by the service; each is then logged out from Manage Users after check(u).</summary>
        Private Function SignedInThenOut(n As Integer, Optional check As Action(Of NMUser) = Nothing) As List(Of NMUser)
            ' ToList fixes the users at this point. Without it, each For Each below would
            ' enumerate the query again and call FrontOffice.NewUser again, so the second loop
            ' would log out different users from the ones saved here.
            Dim us = Enumerable.Range(0, n).Select(Function(i) FrontOffice.NewUser(AccessLevels.Standard_Read_Only)).ToList()
            For Each u In us
                ' Each user is saved as login pending with empty device, zone and event lists, so
                ' the sign-in carries no assignments.
                NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = "", .Zones = "", .NotifyEvents = ""}, "")
            Next
            ' The service starts only after every user has been saved. The check callback below
            ' runs after this, which is where the first test asserts the user has been taken in.
            _sb.InitAfterLicence()
            For Each u In us
                check?.Invoke(u)
                ' The attendant is re-read from GetAttendants rather than passing u. Single throws
                ' if the key is missing or appears twice.
                Dim shown = NMUser.DB.GetAttendants().Single(Function(a) a.PrimaryKey = u.PrimaryKey)
                ' LogOut is called by reflection through CallShared, with the attendant, False and
                ' Nothing as its arguments, wrapped in FrontOffice.Answer.
                FrontOffice.Answer(Sub() FrontOffice.CallShared(GetType(DalnoRo.frmManageUsers), "LogOut", shown, False, Nothing))
            Next
            ' Two service cycles with an empty message list run before returning. The callers'
            ' checks that the user has left the service and has no UserAvailables rows come after
            ' both cycles.
            _sb.Cycle(New List(Of ServiceFuncs.ServiceBase.PKStringDRQue.PKStringDR))
            _sb.Cycle(New List(Of ServiceFuncs.ServiceBase.PKStringDRQue.PKStringDR))
            Return us
        End Function

        ''' <summary>
        ''' True when any entry in the service's user list has the user's key.
        ''' </summary>
        Private Function InService(u As NMUser) As Boolean
            Return _sb.UsersHandler.UserList.Any(Function(ua) ua.NMUserPK = u.PrimaryKey)
        End Function

        <Fact>
        Public Sub LogOutFromManageUsers_TheServiceTakesNoMoreCallsToTheAttendant()
            ' One user: it is checked as in service before the logout, and Single unwraps the
            ' list.
            Dim u = SignedInThenOut(1, Sub(a) Assert.True(InService(a))).Single()
            Assert.False(InService(u))
            ' A lambda, so the count is queried again each time. It reads 0 after the logout and 1
            ' after the user signs in again.
            Dim rows = Function() FrontOffice.Rows(_db.Port, "SELECT * FROM UserAvailables WHERE NMUser_ID = @p0", CInt(u.PrimaryKey)).Rows.Count
            Assert.Equal(0, rows())
            ' Signed in again: one available row, and the status is signed in.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = "", .Zones = "", .NotifyEvents = ""}, "")
            ' A single cycle is enough to take the re-saved pending login in.
            _sb.Cycle(New List(Of ServiceFuncs.ServiceBase.PKStringDRQue.PKStringDR))
            Assert.Equal(1, rows())
            Assert.Equal(LoginStatus.Logged_In, UserAvailUpdate.DB.GetUserAvailUpdateSimple(u).LoginStatus)
        End Sub

        <Fact>
        Public Sub UserLogin_ListsTheSignedOutAttendantsAndSignsOneIn()
            ' Two users are logged out, so the list must show both and the login picks the second.
            Dim us = SignedInThenOut(2)
            Dim con As New NMConnection With {.Target = ConnectionTargets.Pager}
            Assert.True(NMConnection.DB.SaveObject(con))
            ' The four-character GUID suffix keeps the device name distinct between runs. This
            ' pager is the device ticked in the wizard below.
            Dim pager As New ServiceDevice With {.DeviceType = DeviceTypes.Pager, .DeviceName = "Pager " & Guid.NewGuid.ToString("N").Substring(0, 4), .DeviceAddress = "18", .NMConnection_Parent = con}
            Assert.True(ServiceDevice.DB.SaveObject(pager))
            Dim ng As New NotifyGroup With {.GroupName = "Bar"}
            Assert.True(NotifyGroup.DB.SaveObject(ng))
            Assert.True(NotifyEvent.DB.SaveObject(New NotifyEvent With {.NotName = "Drinks", .NotifyGroup_Parent = ng}))
            Assert.True(Zone.DB.SaveObject(New Zone With {.ZoneName = "Bar floor"}))

            Using main As New NMClient.frmMain()
                DalnoRo.frmCurrentMessage.IShowFromMDI = main
                main.Show()
                ' Openchild opens frmUserLogin as a child window of main, which is shown first
                ' with IShowFromMDI pointing at it.
                Dim f = main.Openchild(Of DalnoRo.frmUserLogin)(Nothing, True)
                ' Reads the form's NMUserBindingSource. The CType throws if its DataSource is not
                ' a List(Of NMUser).
                Dim listed = CType(FrontOffice.Field(Of BindingSource)(f, "NMUserBindingSource").DataSource, List(Of NMUser))
                Dim keys = listed.Select(Function(a) CInt(a.PrimaryKey)).ToList()
                Assert.Contains(CInt(us(0).PrimaryKey), keys)
                Assert.Contains(CInt(us(1).PrimaryKey), keys)
                ' Focuses the grid row at us(1)'s index in the bound list. This relies on grid row
                ' handles following the list order.
                FrontOffice.Field(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1").FocusedRowHandle = keys.IndexOf(CInt(us(1).PrimaryKey))
                FrontOffice.ClickBar(f, "barLogin")
                ' barLogin must have opened exactly one wizard window; Single throws on none or
                ' several.
                Dim wiz = main.MdiChildren.OfType(Of DalnoRo.FrmWizardTest)().Single()
                FrontOffice.ClickBar(wiz, "barAddAllNots")
                FrontOffice.ClickBar(wiz, "barnext")
                FrontOffice.ClickBar(wiz, "barAddAllNots")
                FrontOffice.ClickBar(wiz, "barnext")
                ' Ticks the list item whose Tag is the saved pager. The CType throws if any item's
                ' Tag is not a ServiceDevice, and First throws if the pager is not listed.
                CalviLioTests.DialogAnswer.AllControls(wiz).OfType(Of ListView)().SelectMany(Function(lv) lv.Items.Cast(Of ListViewItem)()).
                    First(Function(i) CType(i.Tag, ServiceDevice).PrimaryKey = pager.PrimaryKey).Checked = True
                FrontOffice.ClickBar(wiz, "BarSave")
            End Using
            ' Runs after the form has been disposed and before the rows are read back.
            FrontOffice.StopDataGetters()
            ' Reads the first UserAvailUpdates row's status. Rows(0) throws if the user has no
            ' row.
            Dim st = Function(u As NMUser) CInt(FrontOffice.Rows(_db.Port, "SELECT LoginStatus FROM UserAvailUpdates WHERE NMUser_ID = @p0", CInt(u.PrimaryKey)).Rows(0)(0))
            ' The re-signed user is only Login_Pending, because no service cycle runs after the
            ' wizard saves; the other user stays Logged_Out.
            Assert.Equal(CInt(LoginStatus.Login_Pending), st(us(1)))
            Assert.Equal(CInt(LoginStatus.Logged_Out), st(us(0)))
        End Sub
    End Class

End Namespace
