Imports System.Reflection
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Opens the back office's screens with the constructors frmMain's ribbon uses, as top-level
    ''' windows: frmMain itself is not shown, since its Load runs the registration check, which ends
    ''' an unregistered program, so the screens behind the check are tried directly. A SuperUser is
    ''' signed in, as the start-up login requires. Rows saved through Saved are deleted after each
    ''' test, and the screens opened are closed.
    ''' </summary>
    Public MustInherit Class ScreenTestBase
        Inherits DALTests.SavedRowsRemoved
        Implements IDisposable

        Private Shared _user As DAL.OBJ.NMUser

        ''' <summary>Signs in a SuperUser, the level the start-up login asks for.</summary>
        Public Sub New()
            If _user Is Nothing Then
                _user = New DAL.OBJ.NMUser With {.NMUserName = "super" & Guid.NewGuid.ToString("N").Substring(0, 6), .Password = "pw", .AccessLevel = NMApp.AccessLevels.SuperUser}
                Assert.True(DAL.OBJ.NMUser.DB.SaveObject(_user))
            End If
            CalviLio.UserStatController.Inst.SetCurrentUser(_user, False)
        End Sub
        Private ReadOnly _opened As New List(Of Form)

        Protected Function Open(Of T As {Form, New})() As T
            Return Show(New T)
        End Function

        ''' <summary>Shows a dialog that a screen would open, non-modally, so the test can drive it.</summary>
        Protected Function Show(Of T As Form)(f As T) As T
            _opened.Add(f)
            f.Show()
            Pump()
            Return f
        End Function

        Protected Shared Sub Pump(Optional ms As Integer = 150)
            Dim until = Now.AddMilliseconds(ms)
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop While Now < until
        End Sub

        ''' <summary>A designer control or field of the form (Friend, so read by reflection).</summary>
        Protected Shared Function Ctl(Of T)(o As Object, name As String) As T
            Const flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase
            Dim ty = o.GetType
            While ty IsNot Nothing
                Dim p = ty.GetProperty(name, flags Or BindingFlags.DeclaredOnly)
                If p IsNot Nothing AndAlso p.GetIndexParameters.Length = 0 Then Return CType(p.GetValue(o), T)
                Dim f = If(ty.GetField(name, flags Or BindingFlags.DeclaredOnly), ty.GetField("_" & name, flags Or BindingFlags.DeclaredOnly))
                If f IsNot Nothing Then Return CType(f.GetValue(o), T)
                ty = ty.BaseType
            End While
            Throw New MissingMemberException(o.GetType.Name, name)
        End Function

        Protected Shared Sub Click(form As Object, barItem As String)
            Ctl(Of DevExpress.XtraBars.BarItem)(form, barItem).PerformClick()
            Pump()
        End Sub

        ''' <summary>Sets pager codes 2,2,1,0 (baud, tone, alphanumeric, polarity) in frmPagerConnectionEdit for c, saves, and reads the setting back.</summary>
        Protected Function SaveCodesInPagerEditor(c As DAL.OBJ.NMConnection) As DAL.OBJ.PagerConSetting
            Dim f As New SelbeNor.frmPagerConnectionEdit
            f.SetObject(c)
            Show(f)
            For Each ev In {("BaudLookUpEdit", CObj(NMApp.Pager.Baud.BPS_2400)), ("ToneLookUpEdit", NMApp.Pager.Tone.TONE_C),
                            ("AlphaNumericLookUpEdit", NMApp.Pager.IsAlpha.IS_ALPHA), ("PolarityLookUpEdit", NMApp.Pager.Polarity.RF_NORMAL)}
                Dim ed = Ctl(Of DevExpress.XtraEditors.BaseEdit)(f, ev.Item1)
                ed.EditValue = ev.Item2
                ed.DataBindings(0).WriteValue()
            Next
            Click(f, "BarSave")
            Return DAL.OBJ.PagerConSetting.DB.GetPagerConSetting(c)
        End Function

        ''' <summary>Runs SQL on the test database, for tables the services write and DAL only reads.</summary>
        Protected Shared Sub Exec(sql As String, ParamArray values As Object())
            Dim reg = NMApp.Registry.Inst
            Using cn As New SqlClient.SqlConnection("Data Source=" & reg.ServerName & ";Initial Catalog=" & reg.Database & ";User ID=sa;Password=sa"),
                  cmd As New SqlClient.SqlCommand(sql, cn)
                cn.Open()
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>The rows bound to the form's binding source.</summary>
        Protected Shared Function Rows(Of T)(form As Object, bindingSource As String) As List(Of T)
            Dim ds = Ctl(Of BindingSource)(form, bindingSource).DataSource
            Dim l As New List(Of T)
            If TypeOf ds Is IEnumerable Then
                For Each o In CType(ds, IEnumerable)
                    If TypeOf o Is T Then l.Add(CType(o, T))
                Next
            ElseIf TypeOf ds Is T Then
                l.Add(CType(ds, T))
            End If
            Return l
        End Function

        Protected Shared Function HasRow(Of T As GPI.IPK)(form As Object, bindingSource As String, saved As T) As Boolean
            Return Rows(Of T)(form, bindingSource).Any(Function(r) CInt(r.PrimaryKey) = CInt(saved.PrimaryKey))
        End Function

        ''' <summary>Runs run, answering the modal windows it opens, one after the other, with answers.</summary>
        Protected Shared Sub Answering(run As Action, ParamArray answers As Action(Of Form)())
            Dim handled = Application.OpenForms.Cast(Of Form).ToList()
            Dim i = 0
            Dim tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    For Each d In Application.OpenForms.Cast(Of Form).ToList()
                                        If i < answers.Length AndAlso Not handled.Contains(d) AndAlso d.Visible Then
                                            handled.Add(d)
                                            i += 1
                                            answers(i - 1)(d)
                                            Exit For
                                        End If
                                    Next
                                End Sub
            tm.Start()
            Try
                run()
            Finally
                tm.Stop()
                tm.Dispose()
            End Try
        End Sub

        ''' <summary>The preview that print opens, closed once shown.</summary>
        Protected Shared Function Preview(print As Action) As Form
            Dim shown As Form = Nothing
            Answering(print, Sub(d)
                                 shown = d
                                 d.Close()
                             End Sub)
            Return shown
        End Function

        ''' <summary>Answers a file dialog (its own modal form under Mono) with a path.</summary>
        Protected Shared Sub ChooseFile(dlg As FileDialog, path As String)
            Const flags = BindingFlags.Instance Or BindingFlags.NonPublic
            CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = path
            CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dlg), Button).PerformClick()
        End Sub

        ''' <summary>Answers a login dialog with the signed-in SuperUser.</summary>
        Protected Shared Sub SignIn(d As Form)
            d.Controls.Find("UsernameTextBox", True)(0).Text = _user.NMUserName
            d.Controls.Find("PasswordTextBox", True)(0).Text = "pw"
            CalviLioTests.DialogAnswer.Click(d, "OK")
        End Sub

        Public Shadows Sub Dispose() Implements IDisposable.Dispose
            For Each f In _opened
                If Not f.IsDisposed Then f.Close() : f.Dispose()
            Next
            Pump(50)
            MyBase.Dispose()
        End Sub
    End Class

End Namespace
