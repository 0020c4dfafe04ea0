Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports PelroLia
Imports PelroLia.Debugging
Imports PelroLia.ParentApps
Imports PelroLia.RegService
Imports UpgraderApp
Imports Xunit

Namespace PelroLiaTests

    ''' <summary>
    ''' An upgrader settings folder of its own, the upgrade server stand-in and the registration
    ''' server stand-in (which always refuses), both on free 127.0.0.1 ports.
    ''' </summary>
    Public Class UpgradeServersFixture
        Implements IDisposable

        ''' <summary>
        ''' A new folder under the temp path for each fixture, so the settings these tests write do
        ''' not mix with others.
        ''' </summary>
        Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pelrolia_" & Guid.NewGuid.ToString("N"))
        ''' <summary>
        ''' Both servers are built with port 0, and the real ports are read back through Port.
        ''' </summary>
        Public ReadOnly Upgrade As New UpgradeServer.UpgradeServerStandIn(0)
        Public ReadOnly Registration As New RegistrationServer.RegistrationServerStandIn(0)
        ''' <summary>
        ''' A port that was free a moment ago and is released in the constructor, so nothing here
        ''' listens on it.
        ''' </summary>
        Public ReadOnly ClosedPort As Integer

        Public Sub New()
            Directory.CreateDirectory(Folder)
            ' Set before PointClientAt so the settings file it writes goes into this folder.
            DirectoryPathInfo.UpgraderSettingsPath = Folder
            ' Port 0 makes the OS pick a free port; LocalEndpoint gives the chosen one after
            ' Start.
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            ClosedPort = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            PointClientAt(Upgrade.Port)
        End Sub

        ''' <summary>
        ''' The clients' settings file (UpgraderClientSettings.xml) names this machine.
        ''' </summary>
        Public Sub PointClientAt(upgradePort As Integer)
            ' Only the upgrade port changes between calls; registration always goes to this
            ' fixture's registration server.
            Dim s As New ClientUploadsettings With {.IPAddress = "127.0.0.1", .Port = upgradePort, .RegistrationPort = Registration.Port}
            s.Serialise()
        End Sub

        ''' <summary>
        ''' Both servers are disposed when xUnit disposes the collection fixture after the last test
        ''' in the collection.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Upgrade.Dispose()
            Registration.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Every class marked with this collection shares one UpgradeServersFixture. Parallel runs are
    ''' disabled because the tests rewrite one settings file and read one log.
    ''' </summary>
    <CollectionDefinition("Upgrade servers", DisableParallelization:=True)>
    Public Class UpgradeServersCollection
        Implements ICollectionFixture(Of UpgradeServersFixture)
    End Class

    ''' <summary>
    ''' The program that owns the clients, as the back office and the service are.
    ''' </summary>
    Friend Class FakeProgram
        Implements FileClient.IGrandParent, Registration.IRegGrandparent

        ''' <summary>
        ''' Both Shutdown and AfterFinalShutdown increment this, so a test expecting 0 catches
        ''' either call.
        ''' </summary>
        Public ShutdownCalls As Integer
        Public ReadOnly Statuses As New List(Of Registration.RegStatus)
        ''' <summary>
        ''' Holds the last registration data that was not Nothing, while Statuses keeps every status
        ''' in order.
        ''' </summary>
        Public LastRegData As CR.Bytes.ByteAppender

        ''' <summary>
        ''' It has no initializer, so it is False.
        ''' </summary>
        Public ReadOnly Property IsUpgraderApp As Boolean Implements FileClient.IGrandParent.IsUpgraderApp
        Public ReadOnly Property ApplicationName As String = "SelbeNor" Implements FileClient.IGrandParent.ApplicationName
        Public ReadOnly Property ServiceName As String = "" Implements FileClient.IGrandParent.ServiceName
        Public Sub Shutdown(wasfromBelow As Boolean) Implements FileClient.IGrandParent.Shutdown
            ShutdownCalls += 1
        End Sub
        Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements FileClient.IGrandParent.AfterFileDataReceived
        End Sub
        Public Sub AfterFinalShutdown() Implements FileClient.IGrandParent.AfterFinalShutdown
            ShutdownCalls += 1
        End Sub

        Public Function GetSiteName() As String Implements Registration.IRegGrandparent.GetSiteName
            Return "Venue One"
        End Function
        Public ReadOnly Property ApplicationGroup As Registration.ApplicationGroups = Registration.ApplicationGroups.SelbeNor Implements Registration.IRegGrandparent.ApplicationGroup
        Public Sub SetRegistrationStatus(regstatus As Registration.RegStatus, bas As CR.Bytes.ByteAppender) Implements Registration.IRegGrandparent.SetRegistrationStatus
            Statuses.Add(regstatus)
            If bas IsNot Nothing Then LastRegData = bas
        End Sub
        Public ReadOnly Property ShouldCheckReg As Boolean = True Implements Registration.IRegGrandparent.ShouldCheckReg
        Public Property IsStarting As Boolean Implements Registration.IRegGrandparent.IsStarting
    End Class

    ''' <summary>
    ''' The upgrade file client at a program's start: it asks the upgrade server whether files are
    ''' ready for the program, and carries on when there are none or when there is no server.
    ''' </summary>
    <Collection("Upgrade servers")>
    Public Class UpgradeClientTests
        Private ReadOnly _fx As UpgradeServersFixture

        Public Sub New(fx As UpgradeServersFixture)
            _fx = fx
        End Sub

        ''' <summary>
        ''' One directory entry for SelbeNor.exe in the fixture folder matches the program's
        ''' ApplicationName. Init comes before ConnectandStart, and the caller must call
        ''' ShutDownExternal on the result.
        ''' </summary>
        Private Function StartClient(prog As FakeProgram) As ClientParent
            Dim dpi As New DirectoryPathInfo
            dpi.DirectoryList.Add(New DirectoryPathInfo.DirectoryFiles(_fx.Folder, "SelbeNor.exe"))
            Dim parent As ClientParent = ClientParent.GetApplicationApp(True)
            parent.Init(prog, Nothing, dpi)
            parent.ConnectandStart()
            Return parent
        End Function

        ''' <summary>
        ''' Waits until the upgrade log, past its length at start, holds text.
        ''' </summary>
        Private Shared Function WaitForLog(start As Long, text As String) As Boolean
            ' Only text written after start counts, so lines left in today's file by earlier tests
            ' are ignored.
            Dim fi = UpgradeDebugger.This.TodaysFile
            Dim until = Now.AddSeconds(15)
            Do
                ' FileInfo caches Exists and Length, so Refresh is needed for each poll to see the
                ' log grow.
                fi.Refresh()
                If fi.Exists AndAlso fi.Length > start Then
                    ' FileShare.ReadWrite lets the file open while the logger may still hold it
                    ' for writing. For example, with start 1200 and a current length of 1300, only
                    ' bytes 1200 onward are read.
                    Using fs As New FileStream(fi.FullName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), r As New StreamReader(fs)
                        fs.Seek(start, SeekOrigin.Begin)
                        If r.ReadToEnd().Contains(text) Then Return True
                    End Using
                End If
                ' Polls every 100 ms for up to 15 seconds.
                Threading.Thread.Sleep(100)
            Loop While Now < until
            Return False
        End Function

        Private Shared Function LogLength() As Long
            Dim fi = UpgradeDebugger.This.TodaysFile
            ' Returns 0 when today's file does not exist yet, so WaitForLog then searches the
            ' whole file.
            Return If(fi.Exists, fi.Length, 0)
        End Function

        <Fact>
        Public Sub FileClient_NoFilesReady_AsksForItsApplicationAndCarriesOn()
            ' Re-pointed because another test may have left the settings at the closed port.
            _fx.PointClientAt(_fx.Upgrade.Port)
            Dim start = LogLength()
            Dim prog As New FakeProgram
            Dim parent = StartClient(prog)
            Try
                Assert.True(WaitForLog(start, "Client_FilesNotReady SelbeNor"))
                ' The server's recorded requests show that the client asked about its own
                ' application name.
                Assert.Contains(_fx.Upgrade.Requests, Function(r) r.StartsWith("Are_Files_Ready SelbeNor"))
            Finally
                parent.ShutDownExternal()
            End Try
            ' Checked after ShutDownExternal, so that call reaches neither of the program's
            ' shutdown methods.
            Assert.Equal(0, prog.ShutdownCalls)
        End Sub

        <Fact>
        Public Sub FileClient_UpgradeServerUnreachable_LogsAndCarriesOn()
            _fx.PointClientAt(_fx.ClosedPort)
            Dim start = LogLength()
            Dim prog As New FakeProgram
            Dim parent = StartClient(prog)
            Try
                Assert.True(WaitForLog(start, "upgrade server not reached, carrying on"))
            Finally
                parent.ShutDownExternal()
                ' Pointed back in Finally so later tests find the upgrade server.
                _fx.PointClientAt(_fx.Upgrade.Port)
            End Try
            Assert.Equal(0, prog.ShutdownCalls)
        End Sub

        <Fact>
        Public Sub Comparetwofiles_SecondFileShorter_ReportsBothSizes()
            Dim f1 = Path.Combine(_fx.Folder, "cmp_long.bin"), f2 = Path.Combine(_fx.Folder, "cmp_short.bin")
            File.WriteAllBytes(f1, New Byte() {1, 2, 3, 4})
            File.WriteAllBytes(f2, New Byte() {1, 2})
            Dim fd As New BteAndFileFunctions.Filediffs(f1, f2)
            fd.GetResults()
            ' Each file's size is reported in bytes: 4 and 2.
            Assert.Equal(4, fd.FileSizeone)
            Assert.Equal(2, fd.FileSizeTwo)
        End Sub

        <Fact>
        Public Sub Comparetwofiles_LeavesTheSecondFileFree()
            Dim f1 = Path.Combine(_fx.Folder, "cmp_a.bin"), f2 = Path.Combine(_fx.Folder, "cmp_b.bin")
            File.WriteAllBytes(f1, New Byte() {1, 2})
            File.WriteAllBytes(f2, New Byte() {1, 3})
            Dim fd As New BteAndFileFunctions.Filediffs(f1, f2)
            fd.GetResults()
            ' The files first differ at index 1 (2 against 3), which the message reports counting
            ' from 0.
            Assert.Contains("error at 1", fd.ErrorCompare)
            ' Opening with FileShare.None throws an IOException if any handle to f2 is still open,
            ' so reaching End Using shows that GetResults closed it.
            Using fs As New FileStream(f2, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
        End Sub

        <Fact>
        Public Sub GetApplicationToShutDown_GivesTheEntrysApplicationToShutDown()
            Dim dpi As New DirectoryPathInfo
            dpi.DirectoryList.Add(New DirectoryPathInfo.DirectoryFiles(_fx.Folder, "SelbeNor.exe") With {.ApplicationToShutDown = "SelbeNorMonitor"})
            ' The name is asked for without the ".exe" of the entry, and the entry's
            ' ApplicationToShutDown comes back.
            Assert.Equal("SelbeNorMonitor", dpi.GetApplicationToShutDown("SelbeNor", False))
        End Sub
    End Class

    ''' <summary>
    ''' The registration (licence) client against a server that refuses: re-registering fails with
    ''' the server's reason, the data handed to the program reads as that refusal, and with no
    ''' stored registration the check fails closed.
    ''' </summary>
    <Collection("Upgrade servers")>
    Public Class RegistrationClientTests
        Private ReadOnly _fx As UpgradeServersFixture

        Public Sub New(fx As UpgradeServersFixture)
            _fx = fx
        End Sub

        <Fact>
        Public Sub TryRegister_RefusedByServer_ThenCheckFailsClosed()
            Dim prog As New FakeProgram
            Dim reg As New ClientRegistrationServiceFuncs(prog)
            ' Clears any stored registration first, so the test starts from none whatever earlier
            ' runs left.
            reg.Deregister()

            ' ThrowsAny accepts derived exceptions; the next line pins the exact type.
            Dim ex = Assert.ThrowsAny(Of Registration.RegistrationException)(Sub() reg.TryRegister())
            Assert.IsType(Of Registration.RegistrationException.RegistrationNoSiteFoundException)(ex)
            ' The request carries the site name and the application group, separated by "|".
            Assert.Contains(_fx.Registration.Requests, Function(r) r.StartsWith("RegistrationStatus Venue One|SelbeNor|"))

            ' The status text the back office shows from the data it was handed (SiteInfo.SiteVals).
            Dim rs As Registration.RegStatus
            ' LastRegData is what the client passed to SetRegistrationStatus. It is read with the
            ' site name that GetSiteName returns, and rs is filled by the call.
            Dim shown = ServerReply.Encryptedbase.DecryptapplicationBa(prog.LastRegData.Buff, "Venue One").GetDisplayString(rs)
            Assert.Equal("Registration. No site record", shown)

            ' Nothing was stored, so the periodic check fails too and reports the status.
            Dim count = prog.Statuses.Count
            ' Checkreg throws and also reports at least one new status, the last being
            ' NeverRegistered.
            Assert.ThrowsAny(Of Registration.RegistrationException)(Sub() reg.Checkreg())
            Assert.True(prog.Statuses.Count > count)
            Assert.Equal(Registration.RegStatus.NeverRegistered, prog.Statuses.Last)
        End Sub

        <Fact>
        Public Sub ReplyData_SplitOverTwoReads_CompletesWhenTheRestArrives()
            Dim full As New CR.Bytes.ByteAppender
            ' Reply layout as built here: a type byte, the length NON_VARIABLE_LEN + 8, the error
            ' byte, then the count 8 and the 8 characters of "SelbeNor".
            full.Append(CByte(ServerReply.ReplyTypes.RegistrationStatus))
            full.Append(ServerReply.NON_VARIABLE_LEN + 8)
            full.Append(CByte(Registration.RegErrors.NoSite))
            full.Append(8)
            full.Append("SelbeNor")
            ' The first part ends at offset 7 and the rest starts there, so the reply arrives in
            ' two reads.
            Dim rd As New ServerReply.ReplyData(New CR.Bytes.ByteAppender(full.GetBuffAt(0, 7)), "Venue One")
            ' It is incomplete after the first part; the second Append completes it, and then
            ' NoSite can be read.
            Assert.False(rd.IsComplete)
            rd.Append(New CR.Bytes.ByteAppender(full.GetBuffendAt(7)), "Venue One")
            Assert.True(rd.IsComplete)
            Assert.Equal(Registration.RegErrors.NoSite, rd.Regserr)
        End Sub

        <Fact>
        Public Sub StatusText_WithoutRegistrationData_SaysNeverRegistered()
            ' Starts as Registered so the assert below shows that the call sets it to None.
            Dim rs As Registration.RegStatus = Registration.RegStatus.Registered
            Dim shown = ServerReply.Encryptedbase.DecryptapplicationBa(New Byte() {}, "Venue One").GetDisplayString(rs)
            Assert.Equal("Never registered. Contact Prirobex to register.", shown)
            Assert.Equal(Registration.RegStatus.None, rs)
        End Sub
    End Class

End Namespace
