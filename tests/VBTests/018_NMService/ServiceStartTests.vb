Imports Xunit

Namespace NMServiceTests

    ''' <summary>
    ''' The service's start-up path as SelbeNorService.OnStart builds it (WinServiceWithSqlInit over
    ''' ActivityLog.DB and a new ServiceBase), run on the test thread against the SQL Server stand-in.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ServiceStartTests

        <Fact>
        Public Sub StartUpWithoutLicenceStopsBeforeTheWorkerLoop()
            Dim oldPath = NMApp.Registry.Inst.RegFilePathV8
            NMApp.Registry.Inst.RegFilePathV8 = IO.Path.Combine(IO.Path.GetTempPath(), "nolicence_" & Guid.NewGuid.ToString("N"))
            Try
                Dim sb As New ServiceFuncs.ServiceBase
                Dim init As New SQLLib.Serv.Init.WinServiceWithSqlInit(DAL.OBJ.ActivityLog.DB, NMApp.Debugging.MessageServiceDebugger.This, sb, Nothing)

                ' The SQL wait passes (the stand-in answers), then Init's licence check throws.
                Assert.Throws(Of ServiceFuncs.ServiceBase.Registration.RegistrationException)(Sub() init.RunStartupFunctions(True))
                Assert.False(sb.IsServiceStatupComplete)
                Assert.False(sb.IsRunning)
                ' Each worker cycle asks again and is skipped.
                Assert.False(ServiceFuncs.ServiceBase.Registration.Inst.CheckRegistration(False, sb))
            Finally
                NMApp.Registry.Inst.RegFilePathV8 = oldPath
            End Try
        End Sub
    End Class
End Namespace
