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
                    ' The file client's last shutdown step ends the program (the login's AfterFinalShutdown), and
                    ' its shutdown-event wait would take that step when the test run unloads: the client is
                    ' handed a parent that ends nothing, and its shutdown event is set, as the upgrader sets it.
                    Const flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                    Dim cp = GetType(SelbeNor.frmServerLogin).GetField("_fileClientParent", flags).GetValue(login)
                    GetType(ParentApps.ClientParent).GetField("_Parent", flags).SetValue(cp, New EndsNothing)
                    Events.SetEventWaitHandle("SelbeNor")
                    login.Close()
                End Using
            Finally
                File.Delete(Path.Combine(programDir, "UpgraderClientSettings.xml"))
                DirectoryPathInfo.UpgraderSettingsPath = _fx.Folder
            End Try
            Assert.Contains(_fx.Upgrade.Requests, Function(r) r.StartsWith("Are_Files_Ready SelbeNor"))
            Assert.Contains("Client_FilesNotReady SelbeNor", heard)
        End Sub

        Private Class EndsNothing
            Implements FileClient.IGrandParent
            Public ReadOnly Property IsUpgraderApp As Boolean Implements FileClient.IGrandParent.IsUpgraderApp
            Public ReadOnly Property ApplicationName As String = "SelbeNor" Implements FileClient.IGrandParent.ApplicationName
            Public ReadOnly Property ServiceName As String = "" Implements FileClient.IGrandParent.ServiceName
            Public Sub Shutdown(wasfromBelow As Boolean) Implements FileClient.IGrandParent.Shutdown
            End Sub
            Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements FileClient.IGrandParent.AfterFileDataReceived
            End Sub
            Public Sub AfterFinalShutdown() Implements FileClient.IGrandParent.AfterFinalShutdown
            End Sub
        End Class
    End Class

End Namespace
