Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Users
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>
    ''' The attendant jobs of frmManageUsers (also behind the user view's menu): log out now or after
    ''' the call, send to break, cancel a break, each through UserAuthorised and the ClientSetting
    ''' login rules; the rows are the UserAvailUpdates the service acts on (SQL Server stand-in).
    ''' </summary>
    <Collection("DAL database")>
    Public Class AttendantTests
        Private ReadOnly _db As DALTests.DalDbFixture
        Private ReadOnly _supervisor As NMUser

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
            ' Logging off asks a Supervisor's login; the other actions ask none.
            FrontOffice.Exec(_db.Port, "DELETE FROM ClientSettings")
            ' The table is emptied first so this is the only settings row the client reads.
            FrontOffice.Exec(_db.Port, "INSERT INTO ClientSettings (RequiresLoginGeneral, LogOffPemissionLevel, RequireLogOffAuthorisation, RequiresLoginUserAddEdit, AutoClientScreen, AllowTransfers) VALUES (0, 70, 1, 0, 0, 1)")
            ' A new supervisor per test answers every login prompt that asks for one.
            _supervisor = FrontOffice.NewUser(AccessLevels.Supervisor)
        End Sub

        ''' <summary>An attendant logged in on the service's status row, busy with a call when busy.</summary>
        Private Function LoggedIn(Optional busy As Boolean = False, Optional cannotLogOut As Boolean = False) As NMUser
            ' Creates a standard user with the CannotLogOut flag chosen by the caller.
            Dim u = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            u.CannotLogOut = cannotLogOut
            ' The status row starts Logged_In with BreakStatus 0 and zones and events '1'. The
            ' UserAvailables insert returns its new key, which the busy case uses to link the
            ' attendant to a current message.
            FrontOffice.Exec(_db.Port, "INSERT INTO UserAvailUpdates (NMUser_ID, LoginStatus, BreakStatus, Zones, NotifyEvents) VALUES (@p0, @p1, 0, '1', '1')", CInt(u.PrimaryKey), CInt(LoginStatus.Logged_In))
            Dim ua = FrontOffice.Exec(_db.Port, "INSERT INTO UserAvailables (NMUser_ID, Zones, NotifyEvents) VALUES (@p0, '1', '1')", CInt(u.PrimaryKey))
            If busy Then FrontOffice.Exec(_db.Port, "INSERT INTO UserAvailCMs (CurrentMessage_ID, UserAvailable_ID) VALUES (1, @p0)", CInt(ua))
            ' The child is reloaded from the rows just written, so the in-memory user matches what
            ' the service would see.
            u.UserAvailUpdate_Child = UserAvailUpdate.DB.GetUAUandBreakFrom(u)
            Return u
        End Function

        ''' <summary>
        ''' Reads the status row back after an action. Rows(0) relies on LoggedIn having made
        ''' exactly one row for the user.
        ''' </summary>
        Private Function Status(u As NMUser) As DataRow
            Return FrontOffice.Rows(_db.Port, "SELECT * FROM UserAvailUpdates WHERE NMUser_ID = @p0", CInt(u.PrimaryKey)).Rows(0)
        End Function

        ''' <summary>
        ''' Calls the shared frmManageUsers method by name, with the user followed by False and
        ''' Nothing as its remaining arguments.
        ''' </summary>
        Private Shared Sub Run(name As String, u As NMUser)
            FrontOffice.CallShared(GetType(DalnoRo.frmManageUsers), name, u, False, Nothing)
        End Sub

        <Fact>
        Public Sub LogOut_IdleAttendant_LogsOutAfterASupervisorsLogin()
            Dim u = LoggedIn()
            ' Only one form appears, the login. After the supervisor logs in, the row moves to
            ' Logout_Pending for the service to act on.
            Dim seen = FrontOffice.Answer(Sub() Run("LogOut", u), Sub(f) FrontOffice.Login(f, _supervisor))
            Assert.Single(seen)
            Assert.Equal(CInt(LoginStatus.Logout_Pending), CInt(Status(u)("LoginStatus")))
        End Sub

        <Fact>
        Public Sub LogOut_LoginCancelledOrUserThatCannotLogOut_StaysLoggedIn()
            Dim cancelled = LoggedIn()
            ' Cancelling the login leaves LoginStatus at Logged_In.
            FrontOffice.Answer(Sub() Run("LogOut", cancelled), Sub(f) CalviLioTests.DialogAnswer.Click(f, "Cancel"))
            Assert.Equal(CInt(LoginStatus.Logged_In), CInt(Status(cancelled)("LoginStatus")))

            Dim locked = LoggedIn(cannotLogOut:=True)
            ' A user with CannotLogOut set gets no dialog at all, and the status is unchanged.
            Assert.Empty(FrontOffice.Answer(Sub() Run("LogOut", locked)))
            Assert.Equal(CInt(LoginStatus.Logged_In), CInt(Status(locked)("LoginStatus")))
        End Sub

        <Fact>
        Public Sub LogOut_BusyAttendant_ChoosesNowOrAfterTheCall()
            Dim now = LoggedIn(busy:=True)
            ' For a busy attendant, the login is followed by frmLogoutChoice. barCancelMessage
            ' logs out now and sets Logout_Pending, while barWaitforCall below sets
            ' Log_Out_After_Call.
            Dim seen = FrontOffice.Answer(Sub() Run("LogOut", now), Sub(f) FrontOffice.Login(f, _supervisor), Sub(f) FrontOffice.ClickBar(f, "barCancelMessage"))
            Assert.IsType(Of DalnoRo.frmLogoutChoice)(seen(1))
            Assert.Equal(CInt(LoginStatus.Logout_Pending), CInt(Status(now)("LoginStatus")))

            Dim after = LoggedIn(busy:=True)
            FrontOffice.Answer(Sub() Run("LogOut", after), Sub(f) FrontOffice.Login(f, _supervisor), Sub(f) FrontOffice.ClickBar(f, "barWaitforCall"))
            Assert.Equal(CInt(LoginStatus.Log_Out_After_Call), CInt(Status(after)("LoginStatus")))
        End Sub

        <Fact>
        Public Sub SendMessage_ToTheChosenAttendant_QueuesACustomMessage()
            Dim u = LoggedIn()
            ' frmChooseUserSend is opened for the attendant's UserAvailable. The typed text is
            ' sent with barAction, and its confirmation box is answered OK.
            Dim ua = UserAvailable.DB.GetUAFromNM(u)
            Dim chooser As Form = Nothing
            FrontOffice.Answer(Sub()
                                   Using f As New DalnoRo.frmChooseUserSend(ua)
                                       f.ShowDialog()
                                   End Using
                               End Sub,
                               Sub(f)
                                   chooser = f
                                   FrontOffice.Field(Of Control)(f, "MemoEdit1").Text = "Table 4 please"
                                   FrontOffice.ClickBar(f, "barAction")
                               End Sub,
                               Sub(msg)
                                   msg.DialogResult = DialogResult.OK
                                   ' barexit is queued with BeginInvoke on the chooser, so it runs
                                   ' once the message box has returned and the chooser handles its
                                   ' messages again.
                                   chooser.BeginInvoke(Sub() FrontOffice.ClickBar(chooser, "barexit"))
                               End Sub)
            ' Exactly one CustomMessages row exists for the user, and it carries the typed text in
            ' MessageInfo.
            Dim r = FrontOffice.Rows(_db.Port, "SELECT * FROM CustomMessages WHERE NMUser_ID = @p0", CInt(u.PrimaryKey))
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal("Table 4 please", r.Rows(0)("MessageInfo"))
        End Sub

        Private Function NewBreak() As Break
            ' A short GUID piece keeps break names distinct between tests that share the database.
            ' BreakTimeSeconds 600 is a ten-minute break.
            Dim b As New Break With {.BreakName = "Tea " & Guid.NewGuid.ToString("N").Substring(0, 4), .BreakTimeSeconds = 600}
            Assert.True(Break.DB.SaveObject(b))
            Return b
        End Function

        ''' <summary>
        ''' Sets the break on the lookup editor and also directly on the bound UserAvailUpdate, so
        ''' the save finds it even if the editor's binding has not been written yet.
        ''' </summary>
        Private Shared Sub ChooseBreak(f As Form, b As Break, button As String)
            Dim bs = FrontOffice.Field(Of BindingSource)(f, "UserAvailUpdateBindingSource")
            FrontOffice.Field(Of DevExpress.XtraEditors.LookUpEdit)(f, "Break_ParentLookUpEdit").EditValue = b
            CType(bs.DataSource, UserAvailUpdate).Break_Parent = b
            FrontOffice.ClickBar(f, button)
        End Sub

        <Fact>
        Public Sub SendToBreak_IdleAttendant_SavesTheBreakToStartNow()
            Dim u = LoggedIn()
            Dim b = NewBreak()
            ' An idle attendant gets frmBreak alone. BarSave stores the break's key in Break_ID
            ' with BreakStatus Auto.
            Dim seen = FrontOffice.Answer(Sub() Run("SendtoBreak", u), Sub(f) ChooseBreak(f, b, "BarSave"))
            Assert.IsType(Of DalnoRo.frmBreak)(seen.Single())
            Dim r = Status(u)
            Assert.Equal(CInt(b.PrimaryKey), CInt(r("Break_ID")))
            Assert.Equal(CInt(BreakStatus.Auto), CInt(r("BreakStatus")))
        End Sub

        <Fact>
        Public Sub SendToBreak_BusyAttendant_SendAndCancelMarksTheCallNotToWait()
            Dim u = LoggedIn(busy:=True)
            Dim b = NewBreak()
            FrontOffice.Answer(Sub() Run("SendtoBreak", u), Sub(f)
                                                                 ' For a busy attendant, BarSave is not shown as
                                                                 ' Always. The test uses Send and Cancel, which
                                                                 ' leaves BreakStatus ShouldNotBeOnBreak.
                                                                 Assert.False(FrontOffice.Field(Of DevExpress.XtraBars.BarItem)(f, "BarSave").Visibility = DevExpress.XtraBars.BarItemVisibility.Always)
                                                                 ChooseBreak(f, b, "BarSendandCancel")
                                                             End Sub)
            Assert.Equal(CInt(BreakStatus.ShouldNotBeOnBreak), CInt(Status(u)("BreakStatus")))
        End Sub

        <Fact>
        Public Sub CancelBreak_AttendantOnBreak_AsksTheServiceToEndIt()
            Dim u = LoggedIn()
            Dim b = NewBreak()
            ' Puts the user on an acknowledged break directly in the table and reloads the child
            ' so CancelBreak sees it. No dialog is answered, and the status becomes
            ' Break_Cancel_Pending.
            FrontOffice.Exec(_db.Port, "UPDATE UserAvailUpdates SET Break_ID = @p0, BreakStatus = @p1 WHERE NMUser_ID = @p2", CInt(b.PrimaryKey), CInt(BreakStatus.Break_Start_Acknowledged), CInt(u.PrimaryKey))
            u.UserAvailUpdate_Child = UserAvailUpdate.DB.GetUAUandBreakFrom(u)
            FrontOffice.Answer(Sub() Run("CancelBreak", u))
            Assert.Equal(CInt(BreakStatus.Break_Cancel_Pending), CInt(Status(u)("BreakStatus")))
        End Sub
    End Class

End Namespace
