Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports DAL.OBJ

Namespace DalnoRoTests

    ''' <summary>
    ''' Helpers of the front-office tests: rows in the SQL Server stand-in that DALTests.DalDbFixture
    ''' started, the designer's controls of a screen, clicks, and answers to the dialogs a job opens.
    ''' </summary>
    Friend Module FrontOffice

        Function Rows(port As Integer, sql As String, ParamArray values As Object()) As DataTable
            Using cn As New SqlConnection("Data Source=127.0.0.1," & port & ";Initial Catalog=SelbeNor;User ID=sa;Password=sa")
                cn.Open()
                Using cmd As New SqlCommand(sql, cn)
                    For i = 0 To values.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, values(i))
                    Next
                    Dim dt As New DataTable
                    Using r = cmd.ExecuteReader()
                        dt.Load(r)
                    End Using
                    Return dt
                End Using
            End Using
        End Function

        ''' <summary>Runs an INSERT or UPDATE with @p0.. parameters and returns the new identity.</summary>
        Function Exec(port As Integer, sql As String, ParamArray values As Object()) As Long
            Dim t = Rows(port, sql & "; SELECT SCOPE_IDENTITY() AS id", values)
            If t.Rows.Count = 0 OrElse t.Rows(0)(0) Is DBNull.Value Then Return 0
            Return Convert.ToInt64(t.Rows(0)(0))
        End Function

        ''' <summary>A designer field (Friend WithEvents) of a form, by name.</summary>
        Function Field(Of T)(owner As Object, name As String) As T
            Dim fl = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase
            Dim p = owner.GetType().GetProperty(name, fl)
            If p IsNot Nothing Then Return CType(p.GetValue(owner), T)
            Return CType(owner.GetType().GetField(name, fl).GetValue(owner), T)
        End Function

        Sub ClickBar(owner As Object, name As String)
            Field(Of DevExpress.XtraBars.BarItem)(owner, name).PerformClick()
        End Sub

        Sub ClickControl(c As Control)
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
        End Sub

        Function FindText(f As Control, text As String) As Control
            Return CalviLioTests.DialogAnswer.AllControls(f).First(Function(c) c.Text = text)
        End Function

        ''' <summary>Calls a Friend Shared member of a DalnoRo type.</summary>
        Function CallShared(t As Type, name As String, ParamArray args As Object()) As Object
            Try
                Return t.GetMethod(name, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Nothing, args)
            Catch ex As TargetInvocationException
                Throw ex.InnerException
            End Try
        End Function

        ''' <summary>Lets the forms' timers and handlers run for ms milliseconds.</summary>
        Sub Pump(ms As Integer)
            Dim until = Now.AddMilliseconds(ms)
            While Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
        End Sub

        Private _catching As Boolean
        ''' <summary>
        ''' An error in a screen's event handler is written to the test output instead of Mono's
        ''' error dialog, which no test answers; the test's assertions still see its effect.
        ''' </summary>
        Sub CatchUiErrors()
            If _catching Then Return
            _catching = True
            AddHandler Application.ThreadException, Sub(s, e) Console.Error.WriteLine("UI error: " & e.Exception.ToString())
        End Sub

        ''' <summary>
        ''' Runs run, answering each new dialog it opens with the next of answers, in turn; a dialog
        ''' beyond them is closed. Returns the dialogs seen, in order.
        ''' </summary>
        Function Answer(run As Action, ParamArray answers As Action(Of Form)()) As List(Of Form)
            CatchUiErrors()
            Dim before = Application.OpenForms.Cast(Of Form).ToList()
            Dim seen As New List(Of Form)
            Dim failed As Exception = Nothing
            Dim tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If before.Contains(f) OrElse seen.Contains(f) OrElse Not f.Visible Then Continue For
                                        seen.Add(f)
                                        Dim i = seen.Count - 1
                                        ' Answered after this tick: Mono runs no tick while one runs, so a
                                        ' message box the answer opens is answered by the next tick.
                                        ' A failed answer closes its dialog, so the run returns and the failure is reported.
                                        f.BeginInvoke(Sub()
                                                          Try
                                                              If i < answers.Length Then answers(i)(f) Else f.Close()
                                                          Catch ex As Exception
                                                              failed = If(failed, ex)
                                                              f.Close()
                                                          End Try
                                                      End Sub)
                                        Exit For
                                    Next
                                End Sub
            tm.Start()
            Try
                run()
                If failed IsNot Nothing Then Throw New Exception("Answering a dialog failed", failed)
            Finally
                tm.Stop()
                tm.Dispose()
                ' Dialogs are left to the caller undisposed; disposed here, not by Mono's finalizer
                ' thread, which fails on WinForms controls.
                For Each f In seen
                    If Not f.IsDisposed Then f.Dispose()
                Next
            End Try
            Return seen
        End Function

        ''' <summary>Stops the data getters the call board and user views start, as the programs do on leaving.</summary>
        Sub StopDataGetters()
            CalviLio.UserView.UserAvailableListGetter2.Inst.StopMe()
            NMLogic.Client.CurrentMessageGetter3.Inst.StopMe()
        End Sub

        ''' <summary>Types a user name and password into a login dialog and presses OK.</summary>
        Sub Login(f As Form, u As NMUser, Optional pw As String = "pw1")
            f.Controls.Find("UsernameTextBox", True)(0).Text = u.NMUserName
            f.Controls.Find("PasswordTextBox", True)(0).Text = pw
            CalviLioTests.DialogAnswer.Click(f, "OK")
        End Sub

        Function NewUser(level As NMApp.AccessLevels, Optional pw As String = "pw1") As NMUser
            Dim u As New NMUser With {.NMUserName = "u" & Guid.NewGuid.ToString("N").Substring(0, 8), .Password = pw, .AccessLevel = level}
            If Not NMUser.DB.SaveObject(u) Then Throw New InvalidOperationException("user not saved")
            Return u
        End Function

    End Module

End Namespace
