Imports System.Windows.Forms
Imports NMApp
Imports Xunit

Namespace NMClientTests

    ''' <summary>The client signed in and out several times from its ribbon, then left.</summary>
    <Collection("DAL database")>
    Public Class ClientSignInTests
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary>Signs in through the login dialog a ribbon item opens; returns that dialog.</summary>
        Private Shared Function SignIn(main As NMClient.frmMain, bar As String, u As DAL.OBJ.NMUser) As Form
            Dim login As Form = Nothing
            CalviLioTests.DialogAnswer.Answering(Of Object)(Sub(f)
                                                                login = f
                                                                DalnoRoTests.FrontOffice.Login(f, u)
                                                            End Sub,
                                                            Function()
                                                                DalnoRoTests.FrontOffice.ClickBar(main, bar)
                                                                Return Nothing
                                                            End Function)
            Return login
        End Function

        <Fact>
        Public Sub Client_RepeatedSignInsAndItsExit_DisposeEachLoginDialog()
            Dim supervisor = DalnoRoTests.FrontOffice.NewUser(AccessLevels.Supervisor)
            Dim splash As New NMClient.nmSplash()
            splash.Show()
            DalnoRoTests.FrontOffice.Pump(300)
            Dim main = NMClient.frmMain.Inst
            Dim logins As New List(Of Form)
            For i = 1 To 3
                logins.Add(SignIn(main, "barLogs", supervisor))
                main.MdiChildren.OfType(Of NMClient.frmErrorLog).Single.Close()
            Next
            logins.Add(SignIn(main, "barExit", supervisor))
            DalnoRoTests.FrontOffice.Pump(200)
            Assert.True(main.IsDisposed)
            DalnoRoTests.FrontOffice.StopDataGetters()
            ' Disposed by the program, none is left to Mono's finalizer thread, whose dispose of a
            ' form still owned by another fails on its layout and ends the program.
            Assert.All(logins, Sub(f) Assert.True(f.IsDisposed))
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Sub
    End Class

End Namespace
