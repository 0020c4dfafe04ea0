// Stand-in for SQL Server (see README "SQL Server stand-in"): database files, their procedures and recorded column types.
using System.Collections.Concurrent;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

sealed class ProcParam
{
    public string Name, Type;
    public List<Tok> Default;
    public bool Output;
}

sealed class Proc
{
    public string Name;
    public List<ProcParam> Params = new();
    public List<Stmt> Body;
}

/// <summary>What the stand-in keeps about one database beside SQLite's own schema.</summary>
sealed class Catalog
{
    public readonly ConcurrentDictionary<string, Proc> Procs = new(StringComparer.OrdinalIgnoreCase);
    /// <summary>Column name → declared SQL type, for identity (rowid) and decimal columns.</summary>
    public readonly ConcurrentDictionary<string, string> Types = new(StringComparer.OrdinalIgnoreCase);

    static readonly ConcurrentDictionary<string, Catalog> All = new(StringComparer.OrdinalIgnoreCase);
    static readonly object CreateLock = new();

    public static string FileOf(Settings set, string db) => Path.Combine(set.DataDir, db + ".sqlite");

    /// <summary>Makes sure the database file exists (created from its schema script) and returns its catalog.</summary>
    public static Catalog Open(Settings set, string db)
    {
        lock (CreateLock)
        {
            if (All.TryGetValue(db, out var c)) return c;
            string file = FileOf(set, db);
            bool isNew = !File.Exists(file);
            c = new Catalog();
            using (var conn = Executor.Connect(file))
            {
                using var cmd = conn.CreateCommand();
                cmd.CommandText = "PRAGMA journal_mode=WAL; CREATE TABLE IF NOT EXISTS __routines(name TEXT PRIMARY KEY COLLATE NOCASE, definition TEXT);" +
                                  "CREATE TABLE IF NOT EXISTS __types(tbl TEXT COLLATE NOCASE, col TEXT COLLATE NOCASE, type TEXT, PRIMARY KEY(tbl, col));";
                cmd.ExecuteNonQuery();
                cmd.CommandText = "SELECT col, type FROM __types";
                using (var r = cmd.ExecuteReader()) while (r.Read()) c.Types[r.GetString(0)] = r.GetString(1);
            }
            All[db] = c;
            if (isNew)
            {
                string script = ScriptFor(set, db);
                if (script != null)
                {
                    try
                    {
                        using var ex = new Executor(set, db);
                        foreach (var batch in SplitGo(File.ReadAllText(script))) ex.Batch(batch, new TdsWriter());
                    }
                    catch
                    {
                        All.TryRemove(db, out _);
                        SqliteConnection.ClearAllPools();
                        File.Delete(file);
                        throw;
                    }
                }
            }
            else
            {
                using var conn = Executor.Connect(file);
                using var cmd = conn.CreateCommand();
                cmd.CommandText = "SELECT definition FROM __routines";
                using var r = cmd.ExecuteReader();
                while (r.Read())
                {
                    var p = Parser.ParseProc(Lexer.Lex(r.GetString(0)));
                    c.Procs[p.Name] = p;
                }
            }
            return c;
        }
    }

    static string ScriptFor(Settings set, string db)
    {
        if (set.SchemaDir == null || db.Equals("master", StringComparison.OrdinalIgnoreCase) || db.Equals("tempdb", StringComparison.OrdinalIgnoreCase)) return null;
        var own = Path.Combine(set.SchemaDir, db + ".sql");
        if (File.Exists(own)) return own;
        // another name for the main database (a test's own copy): the main schema
        var main = Path.Combine(set.SchemaDir, "SelbeNor.sql");
        return db.Contains("Archive", StringComparison.OrdinalIgnoreCase) ? Path.Combine(set.SchemaDir, "SelbeNorArchive.sql") is var a && File.Exists(a) ? a : null
            : File.Exists(main) ? main : null;
    }

    public static IEnumerable<string> SplitGo(string script)
    {
        var sb = new System.Text.StringBuilder();
        foreach (var line in script.Split('\n'))
        {
            // Only a line holding GO alone splits batches here; sqlcmd and SSMS also take GO
            // followed by a count, which repeats the batch, but here such a line stays in the
            // batch text.
            if (line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase)) { if (sb.Length > 0) yield return sb.ToString(); sb.Clear(); }
            else sb.Append(line).Append('\n');
        }
        if (sb.ToString().Trim().Length > 0) yield return sb.ToString();
    }
}
