Imports System.IO
Imports PelroLia
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The back office's start-up login starts the upgrade file client, which on a fresh install
    ''' (the upgrader settings folder is the program's folder, as it ships, with the site's
    ''' UpgraderClientSettings.xml naming 127.0.0.1) asks the upgrade server stand-in for the
    ''' program's files and hears that none are ready.
    ''' </summary>
    <Collection("Upgrade servers")>
    Public Class UpgradeClientStartTests
        Private ReadOnly _fx As PelroLiaTests.UpgradeServersFixture

        Public Sub New(fx As PelroLiaTests.UpgradeServersFixture)
            _fx = fx
        End Sub

        <Fact>
        Public Sub Login_StartsTheFileClient_WhichHearsFilesNotReady()
            Dim programDir = Path.GetDirectoryName(GetType(SelbeNor.frmServerLogin).Assembly.Location)
            DirectoryPathInfo.UpgraderSettingsPath = programDir
            _fx.PointClientAt(_fx.Upgrade.Port)
            Dim log = Debugging.UpgradeDebugger.This.TodaysFile
            Dim start = If(log.Exists, log.Length, 0)
            Dim heard = ""
            Try
                Using login As New SelbeNor.frmServerLogin()
                    login.Show()
                    Dim until = Now.AddSeconds(15)
                    Do While Now < until AndAlso Not heard.Contains("Client_FilesNotReady SelbeNor")
                        Application.DoEvents()
                        Threading.Thread.Sleep(100)
                        log.Refresh()
                        If log.Exists AndAlso log.Length > start Then
                            Using fs As New FileStream(log.FullName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), r As New StreamReader(fs)
                                fs.Seek(start, SeekOrigin.Begin)
                                heard = r.ReadToEnd()
                            End Using
                        End If
                    Loop
                    ' Closing the login shuts its file client down, which ends the program (AfterFinalShutdown):
                    ' the test stops the client's send thread and socket itself and closes the window without it.
                    Dim fld = GetType(SelbeNor.frmServerLogin).GetField("_fileClientParent", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                    Dim cp = CType(fld.GetValue(login), ParentApps.ClientParent)
                    cp.StopClientsendThread()
                    cp.FileClient.CloseSocket()
                    fld.SetValue(login, Nothing)
                    login.Close()
                End Using
            Finally
                File.Delete(Path.Combine(programDir, "UpgraderClientSettings.xml"))
                DirectoryPathInfo.UpgraderSettingsPath = _fx.Folder
            End Try
            Assert.Contains(_fx.Upgrade.Requests, Function(r) r.StartsWith("Are_Files_Ready SelbeNor"))
            Assert.Contains("Client_FilesNotReady SelbeNor", heard)
        End Sub
    End Class

End Namespace
