Imports System.Windows.Forms
Imports CalviLio
Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace CalviLioTests

    ''' <summary>
    ''' CalviLio's sign-in: frmLogin and UserStatController check a name, password and access level
    ''' against the NMUsers table (SQL Server stand-in), and a signed-in session times out.
    ''' </summary>
    <Collection("DAL database")>
    Public Class LoginTests

        ''' <summary>
        ''' Each call saves a new user named "u" plus the first 8 hex digits of a new Guid, so tests
        ''' never clash on a name in the shared NMUsers table. The save is asserted, so a later
        ''' failure cannot come from a missing user; the default password "pw1" is what the sign-in
        ''' tests type.
        ''' </summary>
        Private Shared Function AddUser(level As AccessLevels, Optional pw As String = "pw1") As NMUser
            Dim u As New NMUser With {.NMUserName = "u" & Guid.NewGuid.ToString("N").Substring(0, 8), .Password = pw, .AccessLevel = level}
            Assert.True(NMUser.DB.SaveObject(u))
            Return u
        End Function

        <Fact>
        Public Sub FrmLogin_SignsInAUserWithTheLevelAskedFor()
            Dim u = AddUser(AccessLevels.Administrator)
            ' The first lambda fills and closes the form that the second function opens. r is what
            ' CheckUserLogin returned: ret for success and alevel for the level found.
            Dim r = DialogAnswer.Answering(Sub(f)
                                               ' The stored name is lower case because the Guid "N"
                                               ' digits are, so typing "U1A2B3C4D" for "u1a2b3c4d"
                                               ' checks that the name match ignores case.
                                               f.Controls.Find("UsernameTextBox", True)(0).Text = u.NMUserName.ToUpper
                                               f.Controls.Find("PasswordTextBox", True)(0).Text = "pw1"
                                               DialogAnswer.Click(f, "OK")
                                           End Sub,
                                           Function() UserStatController.Inst.CheckUserLogin(AccessLevels.Supervisor, CType(Nothing, Form)))
            ' Supervisor was asked for, but alevel reports the user's own Administrator level, so
            ' a higher level passes and the caller learns the real one.
            Assert.True(r.ret)
            Assert.Equal(AccessLevels.Administrator, r.alevel)
            Assert.Equal(CInt(u.PrimaryKey), CInt(UserStatController.Inst.CurrentUser.PrimaryKey))
            ' A successful sign-in also starts the session timer, which
            ' Session_TimesOutAfterUSERTimerMS waits on.
            Assert.True(UserStatController.Inst.IsTimerOn)
        End Sub

        <Fact>
        Public Sub FrmLogin_CancelSignsNobodyIn()
            Dim r = DialogAnswer.Answering(Sub(f) DialogAnswer.Click(f, "Cancel"),
                                           Function() UserStatController.Inst.CheckUserLogin(AccessLevels.Supervisor, CType(Nothing, Form)))
            Assert.False(r.ret)
        End Sub

        <Fact>
        Public Sub GetUser_RefusesAWrongPasswordAndTooLowALevel()
            Dim u = AddUser(AccessLevels.Standard_Read_Only)
            Dim us = UserStatController.Inst

            Dim wrong = us.GetUser(u.NMUserName, "nope", True, AccessLevels.Standard_Read_Only)
            Assert.False(wrong.ISAllowed)
            ' A wrong password gives the same message as an unknown name.
            Assert.Equal("User Not Found", wrong.sError)

            ' The password is right here, so only the Supervisor requirement against a
            ' Standard_Read_Only user refuses it.
            Dim low = us.GetUser(u.NMUserName, "pw1", True, AccessLevels.Supervisor)
            Assert.False(low.ISAllowed)
            Assert.Equal("Insufficient Access Rights", low.sError)

            ' Without the level check any level passes.
            Dim ok = us.GetUser(u.NMUserName, "pw1")
            Assert.True(ok.ISAllowed)
            Assert.Equal(CInt(u.PrimaryKey), CInt(ok.User.PrimaryKey))
        End Sub

        <Fact>
        Public Sub Session_TimesOutAfterUSERTimerMS()
            Dim u = AddUser(AccessLevels.Supervisor)
            Dim us = UserStatController.Inst
            ' UserStatController.Inst is shared across these tests, so the timeout is saved here
            ' and restored in Finally.
            Dim old = us.USERTimerMS
            Dim timedOut As NMUser = Nothing
            ' Status changes raised with isTimeout False are ignored, so only the timeout ends the
            ' wait below.
            Dim h As UserStatControllerBase.UserStatusChangeEventHandler = Sub(x, isTimeout) If isTimeout Then timedOut = x
            AddHandler us.UserStatusChange, h
            Try
                ' Set before SetCurrentUser, which starts the timer that the next assert checks.
                us.USERTimerMS = 200
                us.SetCurrentUser(u, True)
                Assert.True(us.IsTimerOn)
                ' Waits for up to 5 seconds, about 25 times the 200 ms timeout. DoEvents processes
                ' this thread's queued window messages between sleeps, so anything delivered
                ' through them is not held up by the loop.
                Dim until = Now.AddSeconds(5)
                While timedOut Is Nothing AndAlso Now < until
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                End While
                ' Same checks that the handler got the exact object passed to SetCurrentUser, and
                ' that the timer is off once the session has timed out.
                Assert.Same(u, timedOut)
                Assert.False(us.IsTimerOn)
            Finally
                RemoveHandler us.UserStatusChange, h
                us.USERTimerMS = old
            End Try
        End Sub

        <Fact>
        Public Sub AllowDelete_RefusesTheCurrentUserAndASuperUser()
            Dim current = AddUser(AccessLevels.Administrator)
            Dim super = AddUser(AccessLevels.SuperUser)
            Dim other = AddUser(AccessLevels.Standard_Read_Only)
            ' A current user must be set for the first refusal below.
            UserStatController.Inst.SetCurrentUser(current, False)

            Assert.Equal("Cannot Delete Current User", UserStatController.Inst.AllowDelete(current).Serror)
            ' A SuperUser is refused even though it is not the current user; a Standard_Read_Only
            ' user that is neither is allowed.
            Assert.Equal("Cannot Delete Super User", UserStatController.Inst.AllowDelete(super).Serror)
            Assert.True(UserStatController.Inst.AllowDelete(other).Allow)
        End Sub

        <Fact>
        Public Sub NMConfirm_Delete_IsTrueOnlyWhenAnsweredYes()
            ' Yes gives True and No gives False; each call opens its own dialog.
            Assert.True(DialogAnswer.Answering(Sub(f) DialogAnswer.Click(f, "Yes"), Function() NMConfirm.Delete()))
            Assert.False(DialogAnswer.Answering(Sub(f) DialogAnswer.Click(f, "No"), Function() NMConfirm.Delete()))
        End Sub

    End Class

End Namespace
