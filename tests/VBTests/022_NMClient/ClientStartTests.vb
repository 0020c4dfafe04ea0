Imports System.Windows.Forms
Imports NMApp
Imports Xunit

Namespace NMClientTests

    ''' <summary>
    ''' The client program's start (nmSplash, AStartupFunc.Startup, frmMain) and its ribbon, against
    ''' the SQL Server stand-in of DALTests.DalDbFixture.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ClientStartTests
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
            ' Each test starts from one known ClientSettings row. Deleting first leaves exactly
            ' this row, whatever earlier tests wrote. The exit step below expects a login under
            ' this row's RequireLogOffAuthorisation value of 1.
            DalnoRoTests.FrontOffice.Exec(_db.Port, "DELETE FROM ClientSettings")
            DalnoRoTests.FrontOffice.Exec(_db.Port, "INSERT INTO ClientSettings (RequiresLoginGeneral, LogOffPemissionLevel, RequireLogOffAuthorisation, RequiresLoginUserAddEdit, AutoClientScreen, AllowTransfers) VALUES (0, 70, 1, 0, 0, 1)")
        End Sub

        ''' <summary>
        ''' Clicks the named bar item on the main window. The ribbon tests below address their
        ''' buttons by these names.
        ''' </summary>
        Private Shared Sub Click(main As NMClient.frmMain, name As String)
            DalnoRoTests.FrontOffice.ClickBar(main, name)
        End Sub

        <Fact>
        Public Sub Start_SplashThenMainWindow_RibbonOpensTheScreens_LeavingNeedsALogin()
            ' Two users are made up front: the Logs and Exit steps log in as one or the other to
            ' show which access level each button accepts.
            Dim supervisor = DalnoRoTests.FrontOffice.NewUser(AccessLevels.Supervisor)
            Dim standard = DalnoRoTests.FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            Dim splash As New NMClient.nmSplash()
            ' The splash runs the start-up itself. Pumping messages for 300 ms lets it create and
            ' show frmMain.Inst and hide the splash, which the three asserts check.
            splash.Show()
            DalnoRoTests.FrontOffice.Pump(300)
            Dim main = NMClient.frmMain.Inst
            Assert.NotNull(main)
            Assert.True(main.Visible)
            Assert.False(splash.Visible)

            ' Assert.Single checks that a click opens exactly one child of the expected type:
            ' barView opens the call board, and barLogin opens Manage Users.
            Click(main, "barView")
            Assert.Single(main.MdiChildren.OfType(Of DalnoRo.frmCurrentMessage))
            Click(main, "barLogin")
            Assert.Single(main.MdiChildren.OfType(Of DalnoRo.frmManageUsers))

            ' Logs need an NMClient (Supervisor) login: a standard user's is refused.
            Dim login As Form = Nothing
            ' Answer runs the click and hands each modal form that appears to the next handler in
            ' order: here, first the login form and then the message box shown after the standard
            ' user is refused.
            DalnoRoTests.FrontOffice.Answer(Sub() Click(main, "barLogs"),
                                            Sub(f)
                                                login = f
                                                DalnoRoTests.FrontOffice.Login(f, standard)
                                            End Sub,
                                            Sub(msg)
                                                ' The refusal box is closed with OK. Cancel on the
                                                ' login form is queued with BeginInvoke, so it runs
                                                ' only once the box has returned and the login form
                                                ' handles its messages again.
                                                msg.DialogResult = DialogResult.OK
                                                login.BeginInvoke(Sub() CalviLioTests.DialogAnswer.Click(login, "Cancel"))
                                            End Sub)
            ' No error log opens after the refused login. The same click answered with the
            ' supervisor's login then opens exactly one.
            Assert.Empty(main.MdiChildren.OfType(Of NMClient.frmErrorLog))
            DalnoRoTests.FrontOffice.Answer(Sub() Click(main, "barLogs"), Sub(f) DalnoRoTests.FrontOffice.Login(f, supervisor))
            Assert.Single(main.MdiChildren.OfType(Of NMClient.frmErrorLog))

            ' Leaving: a cancelled login keeps the window; an AddLocations login closes it and the splash.
            DalnoRoTests.FrontOffice.Answer(Sub() Click(main, "barExit"), Sub(f) CalviLioTests.DialogAnswer.Click(f, "Cancel"))
            Assert.False(main.IsDisposed)
            ' After a supervisor login on exit, a further 200 ms pump gives the main window and
            ' the splash time to dispose.
            DalnoRoTests.FrontOffice.Answer(Sub() Click(main, "barExit"), Sub(f) DalnoRoTests.FrontOffice.Login(f, supervisor))
            DalnoRoTests.FrontOffice.Pump(200)
            Assert.True(main.IsDisposed)
            Assert.True(splash.IsDisposed)
            ' The client started background data getters; they are stopped here so they end with
            ' this test.
            DalnoRoTests.FrontOffice.StopDataGetters()
        End Sub

        <Fact>
        Public Sub ErrorLog_ShowsAndDeletesTodaysClientLog()
            ' Two lines go into the file that ClientDebugger names as today's, after its folder is
            ' created, so the form has known content to show.
            Dim file = NMApp.Debugging.ClientDebugger.This.TodaysFile
            IO.Directory.CreateDirectory(file.DirectoryName)
            IO.File.WriteAllText(file.FullName, "line one" & vbCrLf & "line two" & vbCrLf)
            Using f As New NMClient.frmErrorLog()
                f.Show()
                ' BarTodayClient loads today's client log into ListBox1 one line per item; the
                ' trailing CRLF adds no empty item.
                DalnoRoTests.FrontOffice.ClickBar(f, "BarTodayClient")
                Dim lb = DalnoRoTests.FrontOffice.Field(Of ListBox)(f, "ListBox1")
                Assert.Equal({"line one", "line two"}, lb.Items.Cast(Of String).ToArray())
                ' Delete asks for confirmation first. OK removes the file and empties the list.
                DalnoRoTests.FrontOffice.Answer(Sub() DalnoRoTests.FrontOffice.ClickBar(f, "barDelete"), Sub(m) m.DialogResult = DialogResult.OK)
                Assert.False(IO.File.Exists(file.FullName))
                Assert.Empty(lb.Items)
            End Using
        End Sub
    End Class

End Namespace
