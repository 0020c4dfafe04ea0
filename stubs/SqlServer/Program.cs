// Stand-in for SQL Server (named in README.md under "Stand-ins (stubs/)"): SQL Server can't be had on this machine,
// so this small server speaks enough of the TDS protocol for System.Data.SqlClient (Mono) and Microsoft.Data.SqlClient,
// and hands the SQL to SQLite, one database file per database, created from the schema script 026_DAL/db/<Database>.sql.
// Settings: --port (SQLSTANDIN_PORT, 14330), --data (SQLSTANDIN_DATA, ./sqldata), --schema (SQLSTANDIN_SCHEMA, the folder
// 026_DAL/db found above the working folder), --user / --password (SQLSTANDIN_USER / SQLSTANDIN_PASSWORD, sa / sa),
// --database (default database when the login names none, SelbeNor), --verbose.
using System.Net;
using System.Net.Sockets;

namespace SqlServerStandIn;

sealed class Settings
{
    public int Port = 14330;
    public string DataDir = "sqldata";
    public string SchemaDir;
    public string User = "sa";
    public string Password = "sa";
    public string DefaultDatabase = "SelbeNor";
    public bool Verbose;

    public static Settings Parse(string[] args)
    {
        var s = new Settings();
        string Env(string n) => Environment.GetEnvironmentVariable(n);
        if (int.TryParse(Env("SQLSTANDIN_PORT"), out var p)) s.Port = p;
        s.DataDir = Env("SQLSTANDIN_DATA") ?? s.DataDir;
        s.SchemaDir = Env("SQLSTANDIN_SCHEMA");
        s.User = Env("SQLSTANDIN_USER") ?? s.User;
        s.Password = Env("SQLSTANDIN_PASSWORD") ?? s.Password;
        for (int i = 0; i < args.Length; i++)
        {
            string a = args[i], v = i + 1 < args.Length ? args[i + 1] : null;
            switch (a)
            {
                case "--port": s.Port = int.Parse(v); i++; break;
                case "--data": s.DataDir = v; i++; break;
                case "--schema": s.SchemaDir = v; i++; break;
                case "--user": s.User = v; i++; break;
                case "--password": s.Password = v; i++; break;
                case "--database": s.DefaultDatabase = v; i++; break;
                case "--verbose": s.Verbose = true; break;
                default: throw new ArgumentException("unknown argument " + a);
            }
        }
        s.SchemaDir ??= FindSchemaDir();
        s.DataDir = Path.GetFullPath(s.DataDir);
        return s;
    }

    static string FindSchemaDir()
    {
        foreach (var start in new[] { Directory.GetCurrentDirectory(), AppContext.BaseDirectory })
            for (var d = new DirectoryInfo(start); d != null; d = d.Parent)
            {
                var c = Path.Combine(d.FullName, "026_DAL", "db");
                if (Directory.Exists(c)) return c;
            }
        return null;
    }
}

static class Program
{
    static int Main(string[] args)
    {
        var set = Settings.Parse(args);
        Directory.CreateDirectory(set.DataDir);
        var listener = new TcpListener(IPAddress.Loopback, set.Port);
        listener.Start();
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1,{set.Port}; data in {set.DataDir}; schema from {set.SchemaDir ?? "(none)"}");
        while (true)
        {
            var c = listener.AcceptTcpClient();
            c.NoDelay = true;
            var t = new Thread(() => new Session(c, set).Run()) { IsBackground = true };
            t.Start();
        }
    }
}
