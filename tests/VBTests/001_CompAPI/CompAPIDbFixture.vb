Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports CompAPI.Database.Connection
Imports Xunit

Namespace CompAPITests

    ''' <summary>
    ''' Starts the SQL Server stand-in (stubs/SqlServer, schema 026_DAL/db) on a free 127.0.0.1 port
    ''' and points CompAPI's own registry settings (RegConnectData) at it and at a temporary folder
    ''' for images and the compliance log.
    ''' </summary>
    Public Class CompAPIDbFixture
        Implements IDisposable

        Public ReadOnly Property Folder As String
        Public ReadOnly Property Port As Integer
        Private ReadOnly _proc As Process

        Public Sub New()
            Folder = Path.Combine(Path.GetTempPath(), "compapi_" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(Folder)
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Port = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()

            Dim root = FindRoot()
            Dim dll = Path.Combine(root, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServerStandIn.dll")
            Dim psi As New ProcessStartInfo("dotnet", """" & dll & """ --port " & Port & " --data """ & Path.Combine(Folder, "sql") & """")
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            psi.WorkingDirectory = root
            _proc = Process.Start(psi)
            ' Reading stdout and stderr asynchronously keeps the redirected pipes drained, so the
            ' child process cannot stall on a full output buffer.
            _proc.BeginOutputReadLine()
            _proc.BeginErrorReadLine()
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Dispose()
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

            ' These values are saved through RegConnectData, so CompAPI reads them the same way it
            ' reads its normal settings. ServerName uses SQL Server's "host,port" form to reach
            ' the chosen port.
            Dim reg As New RegConnectData
            Dim t = reg.GetTempdata()
            t.ServerName = "127.0.0.1," & Port
            t.Database = "SelbeNor"
            t.UserId = "sa"
            t.Password = "sa"
            t.ComplianceImagePath = Path.Combine(Folder, "compliance")
            t.HTTPImagePath = "http://localhost/ComplianceImages"
            t.FacialRecImagePath = Path.Combine(Folder, "fr")
            t.FacialRecHTTPImagePath = "http://localhost/FRImages"
            t.Save()
            reg.ComplianceLogPath = Folder
            ' The connection string is built from these values once, now, for the whole run.
            ConnnectionService.GetConstring()

            ' Duplicate window of 10 minutes, read once by FacialRecognition.
            Exec("INSERT INTO SiteDatas (CameraDuplicateIgnoreMins, ResendIfDifferentCamera, SaveUnknowns) VALUES (@p0, @p1, @p2)", 10, False, False)
        End Sub

        ''' <summary>
        ''' This walks up from the test binaries to the first folder holding SelbeNor.sln. If none
        ''' is found, it falls back to the current directory.
        ''' </summary>
        Private Shared Function FindRoot() As String
            Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While d IsNot Nothing AndAlso Not File.Exists(Path.Combine(d.FullName, "SelbeNor.sln"))
                d = d.Parent
            End While
            Return If(d Is Nothing, Directory.GetCurrentDirectory(), d.FullName)
        End Function

        Private Function Open() As SqlConnection
            ' The credentials match those saved in the settings. Each call opens a new connection,
            ' which the caller's Using closes.
            Dim cn As New SqlConnection("Data Source=127.0.0.1," & Port & ";Initial Catalog=SelbeNor;Integrated Security=False;User ID=sa;Password=sa")
            cn.Open()
            Return cn
        End Function

        Private Shared Sub AddParams(cmd As SqlCommand, values As Object())
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
        End Sub

        ''' <summary>
        ''' Runs an INSERT or UPDATE with @p0.. parameters and returns the new identity.
        ''' </summary>
        Public Function Exec(sql As String, ParamArray values As Object()) As Long
            ' SCOPE_IDENTITY() returns NULL after an UPDATE or an insert with no identity column,
            ' so Exec returns 0 in that case.
            Using cn = Open(), cmd As New SqlCommand(sql & "; SELECT SCOPE_IDENTITY();", cn)
                AddParams(cmd, values)
                Dim o = cmd.ExecuteScalar()
                Return If(o Is Nothing OrElse o Is DBNull.Value, 0, Convert.ToInt64(o))
            End Using
        End Function

        ''' <summary>
        ''' The rows of a SELECT with @p0.. parameters.
        ''' </summary>
        Public Function Rows(sql As String, ParamArray values As Object()) As DataTable
            Using cn = Open(), cmd As New SqlCommand(sql, cn)
                AddParams(cmd, values)
                Dim dt As New DataTable
                ' Load copies every row into the table before the reader and connection close.
                Using r = cmd.ExecuteReader()
                    dt.Load(r)
                End Using
                Return dt
            End Using
        End Function

        ''' <summary>
        ''' Dispose can run twice, once at fixture teardown and once at process exit. On the second
        ''' call, deleting the already-removed folder throws, and the empty Catch absorbs it.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                If Not _proc.HasExited Then _proc.Kill()
                _proc.WaitForExit(5000)
                Directory.Delete(Folder, True)
            Catch
            End Try
        End Sub
    End Class

    <CollectionDefinition("CompAPI database", DisableParallelization:=True)>
    Public Class CompAPIDbCollection
        Implements ICollectionFixture(Of CompAPIDbFixture)
    End Class

End Namespace
