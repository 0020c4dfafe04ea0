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
    End Class

End Namespace
