Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Saves and deletes of back office screens (issue 29), each through its screen as the ribbon
    ''' opens it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class SaveDeleteScreenTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub AppLog_RetentionDaysSurviveARestart()
            Dim f = Open(Of SelbeNor.frmAppLog)()
            Try
                Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "barRetentionEdit").EditValue = 30
                Pump()
                Assert.Equal(30, New NMApp.Registry().AppLogRetentionDays)
            Finally
                NMApp.Registry.Inst.AppLogRetentionDays = 14
                NMApp.Registry.Inst.SaveOne("AppLogRetentionDays")
            End Try
        End Sub

        <Fact>
        Public Sub Customers_MemberWithoutTierIsListed()
            Dim id = "T" & SiteData.Tag
            Dim f = Open(Of SelbeNor.frmCustomers)()
            Answering(Sub() Click(f, "BarAdd"),
                      Sub(d)
                          CalendarScreenTests.Enter(d, "MemberIdTextEdit", id)
                          CalendarScreenTests.Enter(d, "LastNameTextEdit", "Ng")
                          Click(d, "BarSave")
                      End Sub)
            Dim shown = Rows(Of DAL.OBJ.Customer)(Open(Of SelbeNor.frmCustomers)(), "CustomerBindingSource").SingleOrDefault(Function(r) r.MemberId = id)
            Exec("DELETE FROM Customers WHERE MemberId = @p0", id)
            Assert.NotNull(shown)
        End Sub
    End Class

End Namespace
