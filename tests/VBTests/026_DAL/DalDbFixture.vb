Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

' The SQL Server stand-ins of these tests are reached through the machine-wide registry settings
' (HKLM SOFTWARE\SelbeNor), which several fixtures write: their test classes must not run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Namespace DALTests

    ''' <summary>
    ''' Starts the SQL Server stand-in (stubs/SqlServer, schema 026_DAL/db) on a free 127.0.0.1 port
    ''' and points NMApp.Registry, which every DAL service reads its connection from, at it.
    ''' </summary>
    Public Class DalDbFixture
        Implements IDisposable

        Public ReadOnly Property Port As Integer
        Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "dal_" & Guid.NewGuid.ToString("N"))
        Private ReadOnly _proc As Process

        Public Sub New()
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Port = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While d IsNot Nothing AndAlso Not File.Exists(Path.Combine(d.FullName, "SelbeNor.sln"))
                d = d.Parent
            End While
            Dim root = If(d Is Nothing, Directory.GetCurrentDirectory(), d.FullName)
            Dim dll = Path.Combine(root, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServerStandIn.dll")
            Dim psi As New ProcessStartInfo("dotnet", """" & dll & """ --port " & Port & " --data """ & _folder & """")
            psi.UseShellExecute = False
            psi.WorkingDirectory = root
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            _proc = Process.Start(psi)
            _proc.BeginOutputReadLine()
            _proc.BeginErrorReadLine()
            Try
                Dim until = Now.AddSeconds(30)
                Do
                    Try
                        Using c As New TcpClient()
                            c.Connect(IPAddress.Loopback, Port)
                        End Using
                        Exit Do
                    Catch ex As SocketException
                        If Now > until OrElse _proc.HasExited Then Throw New InvalidOperationException("SQL Server stand-in did not start: " & dll)
                        Threading.Thread.Sleep(200)
                    End Try
                Loop

                Dim reg As New NMApp.Registry
                reg.ServerName = "127.0.0.1," & Port
                reg.Database = "SelbeNor"
                reg.User_Id = "sa"
                reg.PasswordV8 = "sa"
                For Each p In {"ServerName", "Database", "User_Id", "PasswordV8"}
                    reg.SaveOne(p)
                Next
                ' The services are singletons that read the connection once; start them on this server.
                For Each sv As SQLLib.Serv.ServiceBase In {DAL.OBJ.Venue.DB, DAL.OBJ.Zone.DB, DAL.OBJ.NMUser.DB, DAL.OBJ.NotifyEvent.DB,
                                                          DAL.OBJ.NMConnection.DB, DAL.OBJ.ServiceDevice.DB, DAL.OBJ.CurrentMessage.DB,
                                                          DAL.OBJ.UserAvailUpdate.DB, DAL.OBJ.ReportInfoUser.DB, DAL.OBJ.MessageData.DB,
                                                          DAL.OBJ.CustomColName.DB, DAL.OBJ.CustomMapping.DB, DAL.OBJ.MobileAppMessage.DB,
                                                          DAL.OBJ.CMRemove.DB, DAL.OBJ.MemberDefinition.DB}
                    sv.RefreshConnectionSettings()
                Next
            Catch
                Dispose()
                Throw
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                If Not _proc.HasExited Then _proc.Kill()
                _proc.WaitForExit(5000)
                Directory.Delete(_folder, True)
            Catch
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Base of the test classes that share the stand-in's database: the rows a test saves through
    ''' Saved are deleted after it, so each test class sees only its own rows.
    ''' </summary>
    Public MustInherit Class SavedRowsRemoved
        Implements IDisposable
        Private ReadOnly _deletes As New List(Of Action)

        Protected Function Saved(Of t As GPI.IPK)(svc As CR.Serv.IService(Of t), obj As t) As t
            Assert.True(svc.SaveObject(obj))
            _deletes.Add(Sub() svc.Delete(obj))
            Return obj
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            For i = _deletes.Count - 1 To 0 Step -1
                _deletes(i)()
            Next
        End Sub
    End Class

    <CollectionDefinition("DAL database")>
    Public Class DalDbCollection
        Implements ICollectionFixture(Of DalDbFixture)
    End Class

End Namespace
