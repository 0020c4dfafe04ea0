Imports System.IO
Imports System.Reflection
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The start: the start-up login signs in a SuperUser and opens frmMain, whose Load ends at the
    ''' registration check of this unregistered site (the message, then End). End stops the whole
    ''' process, so the start runs in a child test run (StartChild) on the same database settings.
    ''' </summary>
    <Collection("DAL database")>
    Public Class StartTests
        Inherits DALTests.SavedRowsRemoved

        <Fact>
        Public Sub Start_LoginOpensTheMainWindow_WhoseRegistrationCheckEndsTheUnregisteredProgram()
            Saved(DAL.OBJ.NMUser.DB, New DAL.OBJ.NMUser With {.NMUserName = "starter", .Password = "go", .AccessLevel = NMApp.AccessLevels.SuperUser})
            Dim runner = Environment.GetCommandLineArgs()(0)
            Dim psi As New ProcessStartInfo("mono", """" & runner & """ """ & GetType(StartTests).Assembly.Location & """ -noshadow -method " & GetType(StartChild).FullName & "." & NameOf(StartChild.SignInAtTheStartUpLogin))
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.EnvironmentVariables("SELBENOR_START_CHILD") = "starter:go"
            ' The start-up login lists the registry's server as "address\instance": the stand-in answers
            ' on its port whatever the instance name.
            Dim reg As New NMApp.Registry
            reg.ReadAll()
            Dim server = reg.ServerName
            reg.ServerName = server.Split(","c)(0) & "\SQLEXPRESS," & server.Split(","c)(1)
            reg.SaveOne("ServerName")
            ' Mono writes registry changes out to its files a few seconds later: wait for the child.
            Threading.Thread.Sleep(5000)
            Try
                RunChild(psi)
            Finally
                reg.ServerName = server
                reg.SaveOne("ServerName")
            End Try
        End Sub

        Private Shared Sub RunChild(psi As ProcessStartInfo)
            Using p = Process.Start(psi)
                Dim out = p.StandardOutput.ReadToEndAsync()
                If Not p.WaitForExit(90000) Then p.Kill()
                Dim text = out.Result
                Assert.True(p.HasExited AndAlso p.ExitCode = 0, text)
                Assert.Contains("MAIN WINDOW", text)
                Assert.Contains("MESSAGE Registration", text)
                ' End stops the child inside frmMain's Load, before the test run could report.
                Assert.DoesNotContain("Total:", text)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Run by StartTests in a child test run (SELBENOR_START_CHILD holds the name and password);
    ''' in any other run it has nothing to do.
    ''' </summary>
    Public Class StartChild
        <Fact>
        Public Sub SignInAtTheStartUpLogin()
            Dim who = Environment.GetEnvironmentVariable("SELBENOR_START_CHILD")
            If String.IsNullOrEmpty(who) Then Return
            Dim login As New SelbeNor.frmServerLogin()
            Dim seen As New List(Of Form)
            Dim tm As New Timer With {.Interval = 200}
            AddHandler tm.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                        If seen.Contains(f) OrElse Not f.Visible Then Continue For
                                        seen.Add(f)
                                        If TypeOf f Is SelbeNor.frmMain Then Console.WriteLine("MAIN WINDOW")
                                        Dim msg = f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        If msg IsNot Nothing Then
                                            Console.WriteLine("MESSAGE " & CStr(msg.GetValue(f)))
                                            Console.Out.Flush()
                                            CalviLioTests.DialogAnswer.AllControls(f).OfType(Of Button).First().PerformClick()
                                        End If
                                    Next
                                End Sub
            tm.Start()
            login.Show()
            Dim until = Now.AddSeconds(2)
            While Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            login.Controls.Find("UsernameTextBox", True)(0).Text = who.Split(":"c)(0)
            login.Controls.Find("PasswordTextBox", True)(0).Text = who.Split(":"c)(1)
            CalviLioTests.DialogAnswer.Click(login, "OK")
            until = Now.AddSeconds(60)
            While Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
        End Sub
    End Class

End Namespace
