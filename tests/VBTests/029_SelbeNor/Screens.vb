Imports Xunit
Imports System.Windows.Forms

Namespace SelbeNorTests

    ''' <summary>
    ''' Opens a back-office screen the way frmMain.Openchild does (new form, maximised, shown), but
    ''' without the MDI host, whose Load runs the licence check that the tests start behind.
    ''' </summary>
    Friend Module Screens

        ''' <summary>Logs a user of the given level in, as frmServerLogin does before frmMain opens.</summary>
        Function LogIn(Optional level As NMApp.AccessLevels = NMApp.AccessLevels.SuperUser) As DAL.OBJ.NMUser
            Dim u As New DAL.OBJ.NMUser With {.NMUserName = "bo" & TestData.Tag, .Password = "x", .AccessLevel = level}
            Assert.True(DAL.OBJ.NMUser.DB.SaveObject(u))
            CalviLio.UserStatController.Inst.SetCurrentUser(u, False)
            Return u
        End Function

        Function Open(Of t As {Form, New})() As t
            Return Show(New t)
        End Function

        Function Show(Of t As Form)(f As t) As t
            f.WindowState = FormWindowState.Maximized
            f.Show()
            Application.DoEvents()
            Return f
        End Function

        ''' <summary>The value of a private field of a screen (its list helper, its edited object).</summary>
        Function Field(Of r)(o As Object, name As String) As r
            Dim fi = o.GetType.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Return CType(fi.GetValue(o), r)
        End Function

    End Module

End Namespace

Namespace SelbeNorTests

    ''' <summary>Rows the screens' lists need (a zone lists only under a venue).</summary>
    Friend Module TestData

        Function Tag() As String
            Return Guid.NewGuid.ToString("N").Substring(0, 6)
        End Function

        Function NewZone() As DAL.OBJ.Zone
            Dim v As New DAL.OBJ.Venue With {.DisplayName = "V" & Tag()}
            Assert.True(DAL.OBJ.Venue.DB.SaveObject(v))
            Dim z As New DAL.OBJ.Zone With {.DisplayName = "Z" & Tag(), .ZoneNumber = 1, .Venue_Parent = v}
            Assert.True(DAL.OBJ.Zone.DB.SaveObject(z))
            Return z
        End Function

    End Module

End Namespace
