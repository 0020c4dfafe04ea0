Imports System.Reflection
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' SelbeNor > About "Registration": an unregistered site is shown as not valid, and a key that
    ''' was not issued for it is refused.
    ''' </summary>
    <Collection("DAL database")>
    Public Class RegistrationTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub Registration_ShowsTheUnregisteredSiteAndRefusesAMadeUpKey()
            SiteData.Site()
            Dim f = Open(Of SelbeNor.frmRegistration)()
            Dim shown = Ctl(Of BindingSource)(f, "ResultandBuffBindingSource")
            Assert.False(CType(shown.DataSource, NMLogic.WelleRex.TecCreate.ResultandBuff).IsOk)

            Ctl(Of DevExpress.XtraEditors.TextEdit)(f, "tbReregister").Text = "ABCD-1234-EFGH"
            Dim log As New List(Of String)
            Answering(Sub() Click(f, "barReregister"),
                      Sub(d)
                          log.Add(CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d)))
                          CalviLioTests.DialogAnswer.Click(d, "OK")
                      End Sub)
            Assert.Equal({"Invalid registration key"}, log)
            Assert.False(CType(shown.DataSource, NMLogic.WelleRex.TecCreate.ResultandBuff).IsOk)
        End Sub

    End Class

End Namespace
