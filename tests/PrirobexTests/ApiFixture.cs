/*
 * Provides one database server process and one in-process API host, shared by every test class in
 * the "Api" collection. The constructor starts the server on a free loopback port with a new
 * temporary data directory. It waits until that port accepts TCP connections, then builds the host
 * with its connection string pointed at the server. Scalar and Insert give tests direct SQL
 * access. Dispose releases the client, the host and the process tree, then deletes the data
 * directory.
 */
using System.Diagnostics;
using System.Net;
using System.Net.Sockets;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Mvc.Testing;
using Microsoft.Data.SqlClient;
using Microsoft.Extensions.Configuration;
using Prirobex.API;
using Xunit;

namespace PrirobexTests
{
    /// <summary>
    /// One SQL Server stand-in (stubs/SqlServer, built by the solution) on a free port with a fresh
    /// database from 026_DAL/db, and one API host (Program/Startup) whose ConnectionStrings:Connection
    /// points at it. The host is built once: Startup creates the default Firebase app, which exists
    /// once a process.
    /// </summary>
    public sealed class ApiFixture : IDisposable
    {
        /// <summary>
        /// The server process runs for the fixture's lifetime and is killed in Dispose.
        /// </summary>
        private readonly Process _sqlServer;
        /// <summary>
        /// This is a unique temporary directory for the server's files, deleted in Dispose.
        /// </summary>
        private readonly string _dataDir;

        public ApiFixture()
        {
            var root = AppContext.BaseDirectory;
            while (!File.Exists(Path.Combine(root, "SelbeNor.sln"))) root = Path.GetDirectoryName(root);
            var standIn = Path.Combine(root, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServerStandIn.dll");
            // The port is picked now, but the server binds it later, when it starts.
            var port = FreePort();
            // A new GUID per fixture means every run starts from an empty data directory.
            _dataDir = Path.Combine(Path.GetTempPath(), "prirobex-tests-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(_dataDir);
            var start = new ProcessStartInfo("dotnet") { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
            // ArgumentList quotes each argument separately, so paths containing spaces survive.
            foreach (var a in new[] { standIn, "--port", port.ToString(), "--data", _dataDir, "--schema", Path.Combine(root, "026_DAL", "db") })
                start.ArgumentList.Add(a);
            _sqlServer = Process.Start(start);
            // Both streams are redirected and read asynchronously by empty handlers. This keeps
            // the child's pipes drained so its writes never block.
            _sqlServer.OutputDataReceived += (s, e) => { };
            _sqlServer.ErrorDataReceived += (s, e) => { };
            _sqlServer.BeginOutputReadLine();
            _sqlServer.BeginErrorReadLine();
            // The host must not be built before the database accepts connections.
            WaitForPort(port);

            ConnectionString = $"Server=127.0.0.1,{port};Database=SelbeNor;User Id=sa;Password=sa;Encrypt=False;TrustServerCertificate=True";
            // Configuration added here comes after the app's own sources, so it overrides
            // ConnectionStrings:Connection.
            Factory = new WebApplicationFactory<Startup>().WithWebHostBuilder(b =>
                b.ConfigureAppConfiguration((_, config) => config.AddInMemoryCollection(new Dictionary<string, string>
                {
                    ["ConnectionStrings:Connection"] = ConnectionString,
                })));
            Client = Factory.CreateClient();
        }

        public string ConnectionString { get; }
        public WebApplicationFactory<Startup> Factory { get; }
        public HttpClient Client { get; }

        /// <summary>Runs SQL against the stand-in's SelbeNor database (test data in, rows out).</summary>
        public object Scalar(string sql, params (string Name, object Value)[] args)
        {
            using var connection = new SqlConnection(ConnectionString);
            connection.Open();
            using var command = new SqlCommand(sql, connection);
            // A parameter with a null Value counts as not supplied, so null is sent as
            // DBNull.Value.
            foreach (var (name, value) in args) command.Parameters.AddWithValue(name, value ?? DBNull.Value);
            return command.ExecuteScalar();
        }

        /// <summary>Inserts a row and answers its identity key.</summary>
        public int Insert(string sql, params (string Name, object Value)[] args)
        {
            // The INSERT returns no result set, so the appended SELECT's single value is what
            // ExecuteScalar returns. SCOPE_IDENTITY takes the key generated in this batch.
            return Convert.ToInt32(Scalar(sql + "; SELECT CAST(SCOPE_IDENTITY() AS int);", args));
        }

        private static int FreePort()
        {
            // Port 0 lets the operating system assign any free loopback port. The listener is
            // stopped right after, to release it.
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            return port;
        }

        private void WaitForPort(int port)
        {
            // Waits up to 30 seconds, and stops early if the process has already exited.
            var until = DateTime.Now.AddSeconds(30);
            while (DateTime.Now < until && !_sqlServer.HasExited)
            {
                try
                {
                    using var client = new TcpClient();
                    client.Connect(IPAddress.Loopback, port);
                    // The first successful connect means the server is listening.
                    return;
                }
                catch (SocketException)
                {
                    // Retries every 200 ms, which gives about 150 tries before the deadline.
                    Thread.Sleep(200);
                }
            }
            // Reached on a timeout or when the process exits before listening.
            throw new InvalidOperationException("The SQL Server stand-in did not start on port " + port);
        }

        public void Dispose()
        {
            Client.Dispose();
            Factory.Dispose();
            // Kill(true) also ends any child processes the server started.
            if (!_sqlServer.HasExited) _sqlServer.Kill(true);
            _sqlServer.Dispose();
            // An IOException on delete is ignored, for example while files are still locked.
            try { Directory.Delete(_dataDir, true); } catch (IOException) { }
        }
    }

    /// <summary>
    /// xUnit creates one ApiFixture for every class marked [Collection("Api")] and runs those
    /// classes one after another, not in parallel.
    /// </summary>
    [CollectionDefinition("Api")]
    public class ApiCollection : ICollectionFixture<ApiFixture>
    {
    }
}
