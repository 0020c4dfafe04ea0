// Stand-in for SQL Server (see README "SQL Server stand-in"): runs T-SQL batches, RPC calls and procedure bodies on SQLite
// and writes their results as TDS tokens.
using System.Globalization;
using System.Text;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

sealed class Scope
{
    public readonly Dictionary<string, object> Vars = new(StringComparer.OrdinalIgnoreCase);
    public readonly Dictionary<string, string> Types = new(StringComparer.OrdinalIgnoreCase);
    public object ReturnValue;
    public bool Returned, Break, Continue;
}

sealed class Executor : IDisposable
{
    readonly Settings _set;
    readonly Rewriter _rw;
    SqliteConnection _conn;
    Catalog _cat;
    public string Database;
    TdsWriter W;
    int _procDepth, _tranCount;
    long _tranId, _rowcount;
    bool _nocount, _fmtonly;
    string _lastError; int _lastErrorNumber;
    readonly HashSet<string> _attached = new(StringComparer.OrdinalIgnoreCase);
    bool _wroteDone;
    readonly string _loginDb;

    public Executor(Settings set, string db)
    {
        _set = set;
        _rw = new Rewriter(this);
        Open(db);
        _loginDb = Database;
    }

    public void Dispose() { _conn?.Dispose(); _conn = null; }

    void Open(string db)
    {
        var cat = Catalog.Open(_set, db);
        _conn?.Dispose();
        _attached.Clear();
        _cat = cat;
        Database = db;
        _conn = Connect(Catalog.FileOf(_set, db));
        Register(_conn);
        Run("PRAGMA busy_timeout=10000;" +
            "CREATE TEMP VIEW IF NOT EXISTS INFORMATION_SCHEMA_TABLES AS SELECT db_name() AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name COLLATE NOCASE AS TABLE_NAME," +
            " CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM main.sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%' AND substr(name,1,2) <> '__';" +
            "CREATE TEMP VIEW IF NOT EXISTS INFORMATION_SCHEMA_COLUMNS AS SELECT db_name() AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, m.name COLLATE NOCASE AS TABLE_NAME, p.name COLLATE NOCASE AS COLUMN_NAME," +
            " p.cid + 1 AS ORDINAL_POSITION, p.dflt_value AS COLUMN_DEFAULT, CASE p.\"notnull\" WHEN 1 THEN 'NO' ELSE 'YES' END AS IS_NULLABLE," +
            " __basetype(p.type, p.name) AS DATA_TYPE, __typelen(p.type) AS CHARACTER_MAXIMUM_LENGTH, __typeprec(p.type, p.name) AS NUMERIC_PRECISION, __typescale(p.type) AS NUMERIC_SCALE" +
            " FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view') AND m.name NOT LIKE 'sqlite%' AND substr(m.name,1,2) <> '__';" +
            "CREATE TEMP VIEW IF NOT EXISTS INFORMATION_SCHEMA_ROUTINES AS SELECT db_name() AS ROUTINE_CATALOG, 'dbo' AS ROUTINE_SCHEMA, name COLLATE NOCASE AS ROUTINE_NAME," +
            " name AS SPECIFIC_NAME, 'PROCEDURE' AS ROUTINE_TYPE, definition AS ROUTINE_DEFINITION FROM main.__routines;" +
            "CREATE TEMP VIEW IF NOT EXISTS sys_tables AS SELECT name, rowid AS object_id FROM main.sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' AND substr(name,1,2) <> '__';" +
            "CREATE TEMP VIEW IF NOT EXISTS sys_procedures AS SELECT name, rowid AS object_id FROM main.__routines;");
    }

    public static SqliteConnection Connect(string file)
    {
        var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, Pooling = false, DefaultTimeout = 30 }.ToString());
        c.Open();
        return c;
    }

    void Run(string sql)
    {
        using var cmd = _conn.CreateCommand();
        cmd.CommandText = sql;
        cmd.ExecuteNonQuery();
    }

    // ---------------- requests ----------------

    public void Batch(string sql, TdsWriter w)
    {
        W = w; _wroteDone = false; _procDepth = 0;
        var scope = new Scope();
        RunList(Parser.ParseBatch(Lexer.Lex(sql)), scope);
        if (!_wroteDone) Done(0, 0, 0);
    }

    public void Rpc(string name, List<Param> ps, TdsWriter w)
    {
        W = w; _wroteDone = false; _procDepth = 0;
        var scope = new Scope();
        object ret = 0;
        string bare = LastPart(name);
        if (bare.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
        {
            string stmt = ps.Count > 0 ? Conv.ToText(ps[0].Value) : "";
            var decl = ps.Count > 1 ? Conv.ToText(ps[1].Value) ?? "" : "";
            foreach (var (n, t) in Declared(decl)) { scope.Types[n] = t; scope.Vars[n] = null; }
            foreach (var p in ps.Skip(2)) scope.Vars[p.Name] = Coerce(Conv.ToSqlite(p.Value), scope.Types.GetValueOrDefault(p.Name));
            _procDepth = 1;
            bool nocount = _nocount;
            try { RunList(Parser.ParseBatch(Lexer.Lex(stmt)), scope); }
            finally { _procDepth = 0; _nocount = nocount; }
            ReturnValues(ps.Select((p, i) => (p, i)).Where(x => x.i >= 2 && x.p.Output).Select(x => (x.p, x.i, scope.Vars.GetValueOrDefault(x.p.Name))));
        }
        else
        {
            var proc = FindProc(bare);
            var args = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            var map = new List<(Param p, int i, string procParam)>();
            for (int i = 0; i < ps.Count; i++)
            {
                var p = ps[i];
                string pn = string.IsNullOrEmpty(p.Name) ? (i < proc.Params.Count ? proc.Params[i].Name : null) : p.Name;
                // A positional argument beyond the procedure's parameter list is reported here as
                // error 8145 ("parameter N is not a parameter"), whereas SQL Server reports error
                // 8144 (too many arguments specified).
                if (pn == null || !proc.Params.Any(x => x.Name.Equals(pn, StringComparison.OrdinalIgnoreCase)))
                    throw new SqlError(8145, $"{pn ?? "parameter " + (i + 1)} is not a parameter for procedure {proc.Name}.");
                args[pn] = Conv.ToSqlite(p.Value);
                if (p.Output) map.Add((p, i, pn));
            }
            var sc = RunProc(proc, args);
            ret = sc.ReturnValue ?? 0L;
            W.ReturnStatus((int)Conv.ToLong(ret));
            ReturnValues(map.Select(m => (m.p, m.i, sc.Vars.GetValueOrDefault(m.procParam))), false);
        }
        W.Done(0xFE, 0, 0xE0, 0);
        _wroteDone = true;
    }

    void ReturnValues(IEnumerable<(Param p, int ordinal, object value)> outs, bool status = true)
    {
        if (status) W.ReturnStatus(0);
        foreach (var (p, ordinal, value) in outs)
        {
            var c = p.AsColumn();
            W.Byte(0xAC); W.UShort(ordinal); W.BVarChar(p.Name); W.Byte(0x01); W.Int(0); W.UShort(0x0009);
            W.TypeInfo(c);
            W.Value(c, value is DBNull ? null : value);
        }
    }

    static IEnumerable<(string, string)> Declared(string decl)
    {
        var t = Lexer.Lex(decl);
        for (int i = 0; i < t.Count; i++)
            if (t[i].Kind == T.Var && i + 1 < t.Count) yield return (t[i].Text, t[i + 1].Value);
    }

    static string LastPart(string name)
    {
        var t = Lexer.Lex(name);
        return t.Count == 0 ? name : t[^1].Value;
    }

    Proc FindProc(string name)
    {
        if (_cat.Procs.TryGetValue(name, out var p)) return p;
        throw new SqlError(2812, $"Could not find stored procedure '{name}'.");
    }

    Scope RunProc(Proc proc, Dictionary<string, object> args)
    {
        var sc = new Scope();
        foreach (var pp in proc.Params)
        {
            sc.Types[pp.Name] = pp.Type;
            if (args.TryGetValue(pp.Name, out var v)) sc.Vars[pp.Name] = Coerce(v, pp.Type);
            else if (pp.Default != null) sc.Vars[pp.Name] = Coerce(Eval(pp.Default, sc), pp.Type);
            else if (pp.Output) sc.Vars[pp.Name] = null;
            else throw new SqlError(201, $"Procedure or function '{proc.Name}' expects parameter '{pp.Name}', which was not supplied.");
        }
        _procDepth++;
        bool nocount = _nocount;  // SET options inside a procedure end with it
        try { RunList(proc.Body, sc); }
        finally { _procDepth--; _nocount = nocount; }
        return sc;
    }

    // ---------------- transactions ----------------

    public long BeginTran()
    {
        if (_tranCount++ == 0) { Run("BEGIN"); _tranId++; }
        return _tranId;
    }

    public long CommitTran()
    {
        if (_tranCount > 0 && --_tranCount == 0) Run("COMMIT");
        return _tranId;
    }

    public long RollbackTran()
    {
        if (_tranCount > 0) { _tranCount = 0; Run("ROLLBACK"); }
        return _tranId;
    }

    public void ResetConnection()
    {
        RollbackTran();
        _nocount = _fmtonly = false;
        if (Database != _loginDb) Open(_loginDb);  // a pooled connection starts again in its login database
    }

    // ---------------- statements ----------------

    void RunList(List<Stmt> list, Scope sc)
    {
        foreach (var s in list)
        {
            Exec(s, sc);
            if (sc.Returned || sc.Break || sc.Continue) return;
        }
    }

    void Exec(Stmt s, Scope sc)
    {
        switch (s)
        {
            case Noop: break;
            case Plain p: RunPlain(p.Toks, sc); break;
            case Block b: RunList(b.Body, sc); break;
            case IfStmt i:
                if (EvalBool(i.Cond, sc)) Exec(i.Then, sc);
                else if (i.Else != null) Exec(i.Else, sc);
                break;
            case WhileStmt wl:
                // A WHILE loop stops silently after 1,000,000 iterations in this stub, whereas SQL
                // Server puts no cap on loop iterations.
                for (int n = 0; n < 1_000_000 && EvalBool(wl.Cond, sc); n++)
                {
                    Exec(wl.Body, sc);
                    sc.Continue = false;
                    if (sc.Break) { sc.Break = false; break; }
                    if (sc.Returned) break;
                }
                break;
            case LoopCtl lc: if (lc.Break) sc.Break = true; else sc.Continue = true; break;
            case DeclareStmt d:
                foreach (var (name, type, init) in d.Vars)
                {
                    sc.Types[name] = type;
                    sc.Vars[name] = init == null ? null : Coerce(Eval(init, sc), type);
                }
                break;
            case SetVarStmt sv:
                {
                    var v = Eval(sv.Expr, sc);
                    if (sv.Op != "=")
                    {
                        var cur = sc.Vars.GetValueOrDefault(sv.Name);
                        var e = new List<Tok> { new Tok(T.Var, "@__a"), Tok.Sym(sv.Op.Substring(0, 1)), new Tok(T.Var, "@__b") };
                        var tmp = new Scope(); tmp.Vars["@__a"] = cur; tmp.Vars["@__b"] = v;
                        v = Eval(e, tmp);
                    }
                    Assign(sc, sv.Name, v);
                }
                break;
            case SetOptionStmt so:
                if (so.Toks.Count >= 3 && so.Toks[1].Is("NOCOUNT")) _nocount = so.Toks[2].Is("ON");
                if (so.Toks.Count >= 3 && so.Toks[1].Is("FMTONLY")) _fmtonly = so.Toks[2].Is("ON");
                break;
            case ReturnStmt r:
                sc.ReturnValue = r.Expr == null ? 0L : Eval(r.Expr, sc);
                sc.Returned = true;
                break;
            case ExecStmt ex: RunExec(ex.Toks, sc); break;
            case CreateProcStmt cp:
                {
                    var proc = Parser.ParseProc(cp.Toks);
                    var def = Lexer.Join(cp.Toks);
                    using (var cmd = _conn.CreateCommand())
                    {
                        cmd.CommandText = "INSERT OR REPLACE INTO __routines(name, definition) VALUES (@n, @d)";
                        cmd.Parameters.AddWithValue("@n", proc.Name);
                        cmd.Parameters.AddWithValue("@d", def);
                        cmd.ExecuteNonQuery();
                    }
                    _cat.Procs[proc.Name] = proc;
                    Done(0, 0, 0);
                }
                break;
            case DropProcStmt dp:
                {
                    using var cmd = _conn.CreateCommand();
                    cmd.CommandText = "DELETE FROM __routines WHERE name = @n";
                    cmd.Parameters.AddWithValue("@n", dp.Name);
                    cmd.ExecuteNonQuery();
                    _cat.Procs.TryRemove(dp.Name, out _);
                    Done(0, 0, 0);
                }
                break;
            case RaiseStmt rs:
                if (rs.Msg == null) throw new SqlError(_lastErrorNumber, _lastError ?? "");
                throw new SqlError(rs.Number == null ? 50000 : (int)Conv.ToLong(Eval(rs.Number, sc)), Conv.ToText(Eval(rs.Msg, sc)));
            case TranStmt ts:
                if (ts.Kind == "BEGIN") BeginTran();
                else if (ts.Kind == "COMMIT") CommitTran();
                else if (ts.Kind == "SAVE") { if (_tranCount > 0) Run("SAVEPOINT \"" + ts.Name.Replace("\"", "") + "\""); }
                else if (ts.Name != null && _tranCount > 0 && !ts.Name.StartsWith('@')) Run("ROLLBACK TO \"" + ts.Name.Replace("\"", "") + "\"");
                else RollbackTran();
                Done(0, 0, 0);
                break;
            case TryStmt tr:
                try { Exec(tr.Try, sc); }
                catch (Exception e) when (e is SqlError or SqliteException)
                {
                    _lastError = e.Message; _lastErrorNumber = e is SqlError se ? se.Number : 50000;
                    Exec(tr.Catch, sc);
                }
                break;
            case UseStmt u:
                {
                    string old = Database;
                    if (_tranCount > 0) RollbackTran();
                    Open(u.Db);
                    W.EnvChange(1, Database, old);
                    Done(0, 0, 0);
                }
                break;
        }
    }

    void Assign(Scope sc, string name, object v)
    {
        if (!sc.Vars.ContainsKey(name)) throw new SqlError(137, $"Must declare the scalar variable \"{name}\".");
        sc.Vars[name] = Coerce(v, sc.Types.GetValueOrDefault(name));
    }

    /// <summary>
    /// Decimal, numeric and money values become doubles here, and dates become formatted strings,
    /// whereas SQL Server keeps exact decimals. Values are also not cut to a declared length,
    /// whereas SQL Server silently truncates a string assigned to a shorter variable.
    /// </summary>
    static object Coerce(object v, string type)
    {
        if (v == null || v is DBNull || type == null) return v is DBNull ? null : v;
        try
        {
            switch (type.ToLowerInvariant())
            {
                case "int": case "bigint": case "smallint": case "tinyint": case "bit":
                    return v is string s && s.Trim() == "" ? 0L : Conv.ToLong(v);
                case "float": case "real": case "decimal": case "numeric": case "money": case "smallmoney":
                    return Conv.ToDouble(v);
                case "datetime": case "datetime2": case "smalldatetime": case "date":
                    return Conv.ToDateTime(v).ToString(Conv.DateFormat, CultureInfo.InvariantCulture);
                case "varchar": case "nvarchar": case "char": case "nchar": case "text": case "ntext": case "sysname":
                    return Conv.ToText(v);
            }
        }
        catch (FormatException) { throw new SqlError(245, $"Conversion failed when converting the value '{Conv.ToText(v)}' to data type {type}."); }
        return v;
    }

    void RunExec(List<Tok> t, Scope sc)
    {
        int p = 1;
        string rvVar = null;
        if (p + 1 < t.Count && t[p].Kind == T.Var && t[p + 1].Text == "=") { rvVar = t[p].Text; p += 2; }
        if (p < t.Count && t[p].Kind == T.LParen) throw new SqlError(2812, "EXEC of a string is not supported by the stand-in.");
        string name = t[p++].Value;
        while (p + 1 < t.Count && t[p].Kind == T.Dot) { name = t[p + 1].Value; p += 2; }
        // arguments
        var args = new List<(string name, List<Tok> expr, bool output)>();
        var cur = new List<Tok>();
        int d = 0;
        for (; p <= t.Count; p++)
        {
            if (p == t.Count || (d == 0 && t[p].Kind == T.Comma))
            {
                if (cur.Count > 0)
                {
                    string an = null; bool output = false;
                    if (cur.Count > 2 && cur[0].Kind == T.Var && cur[1].Text == "=") { an = cur[0].Text; cur.RemoveRange(0, 2); }
                    if (cur.Count > 1 && (cur[^1].Is("OUTPUT") || cur[^1].Is("OUT"))) { output = true; cur.RemoveAt(cur.Count - 1); }
                    args.Add((an, cur, output));
                }
                cur = new List<Tok>();
                continue;
            }
            if (t[p].Kind == T.LParen) d++; else if (t[p].Kind == T.RParen) d--;
            cur.Add(t[p]);
        }
        if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
        {
            var inner = new Scope();
            string stmt = Conv.ToText(Eval(args[0].expr, sc));
            if (args.Count > 1) foreach (var (n, ty) in Declared(Conv.ToText(Eval(args[1].expr, sc)))) { inner.Types[n] = ty; inner.Vars[n] = null; }
            foreach (var a in args.Skip(2)) inner.Vars[a.name] = Coerce(Eval(a.expr, sc), inner.Types.GetValueOrDefault(a.name));
            _procDepth++;
            try { RunList(Parser.ParseBatch(Lexer.Lex(stmt)), inner); } finally { _procDepth--; }
            foreach (var a in args.Skip(2).Where(a => a.output && a.expr.Count == 1 && a.expr[0].Kind == T.Var)) Assign(sc, a.expr[0].Text, inner.Vars.GetValueOrDefault(a.name));
            return;
        }
        var proc = FindProc(name);
        var values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        for (int i = 0; i < args.Count; i++)
        {
            var a = args[i];
            string pn = a.name ?? (i < proc.Params.Count ? proc.Params[i].Name : throw new SqlError(8144, $"Procedure or function {proc.Name} has too many arguments specified."));
            if (a.expr.Count == 1 && a.expr[0].Is("DEFAULT")) continue;
            values[pn] = Eval(a.expr, sc);
        }
        var res = RunProc(proc, values);
        for (int i = 0; i < args.Count; i++)
        {
            var a = args[i];
            // An OUTPUT argument is copied back even if the procedure parameter was not declared
            // OUTPUT, whereas SQL Server rejects that call with error 8162. The same holds for RPC
            // calls.
            if (!a.output || a.expr.Count != 1 || a.expr[0].Kind != T.Var) continue;
            string pn = a.name ?? proc.Params[i].Name;
            Assign(sc, a.expr[0].Text, res.Vars.GetValueOrDefault(pn));
        }
        if (rvVar != null) Assign(sc, rvVar, res.ReturnValue ?? 0L);
        if (_procDepth == 0)
        {
            W.ReturnStatus((int)Conv.ToLong(res.ReturnValue ?? 0L));
            W.Done(0xFE, 0, 0xE0, 0); _wroteDone = true;
        }
    }

    // ---------------- plain statements ----------------

    void RunPlain(List<Tok> toks, Scope sc)
    {
        // SELECT @a = expr, @b = expr [FROM ...]
        if (toks[0].Is("SELECT") && toks.Count > 2 && toks[1].Kind == T.Var && toks[2].Text == "=")
        {
            var targets = new List<string>();
            var sel = new List<Tok> { toks[0] };
            int i = 1, d = 0;
            bool expectVar = true;
            for (; i < toks.Count; i++)
            {
                var k = toks[i];
                if (d == 0 && (k.Is("FROM") || k.Is("WHERE") || k.Is("ORDER") || k.Is("GROUP"))) break;
                if (expectVar && k.Kind == T.Var && i + 1 < toks.Count && toks[i + 1].Text == "=") { targets.Add(k.Text); i++; expectVar = false; continue; }
                if (k.Kind == T.LParen) d++; else if (k.Kind == T.RParen) d--;
                if (d == 0 && k.Kind == T.Comma) expectVar = true;
                sel.Add(k);
            }
            sel.AddRange(toks.Skip(i));
            var rows = Query(_rw.Rewrite(sel), sc, out _, out _);
            if (rows.Count > 0)
            {
                var last = rows[^1];
                for (int j = 0; j < targets.Count; j++) Assign(sc, targets[j], last[j] is DBNull ? null : last[j]);
            }
            _rowcount = rows.Count;
            return;
        }
        var rw = _rw.Rewrite(toks);
        var hints = _rw.LastHints;
        var parts = new List<List<Tok>> { new() };
        foreach (var k in rw) { if (k.Kind == T.Semi) parts.Add(new List<Tok>()); else parts[^1].Add(k); }
        foreach (var part in parts.Where(x => x.Count > 0)) Send(part, sc, toks[0], hints);
    }

    void Send(List<Tok> toks, Scope sc, Tok first, Dictionary<int, string> hints)
    {
        if (_fmtonly && !first.Is("SELECT")) return;  // SET FMTONLY ON: metadata only, nothing changes
        var rows = Query(toks, sc, out var cols, out long affected, hints);
        if (_fmtonly) rows.Clear();
        int curCmd = first.Is("SELECT") || first.Is("WITH") ? 0xC1 : first.Is("INSERT") ? 0xC3 : first.Is("UPDATE") ? 0xC5 : first.Is("DELETE") ? 0xC4 : 0;
        if (cols != null)
        {
            var rs = new TdsWriter();  // whole result first, so a value that fails to convert leaves no half row
            rs.ColMetadata(cols);
            foreach (var r in rows) rs.Row(cols, r);
            W.Append(rs);
            _rowcount = curCmd == 0xC1 ? rows.Count : affected;
            Done(_nocount ? 0 : 0x10, curCmd == 0 ? 0xC1 : curCmd, _rowcount);
        }
        else if (curCmd != 0)
        {
            _rowcount = affected;
            Done(_nocount ? 0 : 0x10, curCmd, affected);
        }
        else { _rowcount = 0; Done(0, 0, 0); }
    }

    void Done(int status, int curCmd, long count)
    {
        W.Done((byte)(_procDepth > 0 ? 0xFF : 0xFD), status, curCmd, count);
        _wroteDone = true;
    }

    object Eval(List<Tok> expr, Scope sc)
    {
        var t = new List<Tok> { Tok.Word("SELECT") };
        t.AddRange(expr);
        var rows = Query(_rw.Rewrite(t), sc, out _, out _);
        if (rows.Count == 0) return null;
        var v = rows[0][0];
        return v is DBNull ? null : v;
    }

    bool EvalBool(List<Tok> cond, Scope sc)
    {
        var t = new List<Tok> { Tok.Word("CASE"), Tok.Word("WHEN") };
        t.AddRange(cond);
        t.Add(Tok.Word("THEN")); t.Add(new Tok(T.Number, "1")); t.Add(Tok.Word("ELSE")); t.Add(new Tok(T.Number, "0")); t.Add(Tok.Word("END"));
        return Conv.ToLong(Eval(t, sc) ?? 0L) != 0;
    }

    List<object[]> Query(List<Tok> toks, Scope sc, out List<Column> cols, out long affected, Dictionary<int, string> hints = null)
    {
        using var cmd = _conn.CreateCommand();
        cmd.CommandText = Lexer.Join(toks);
        if (_set.Verbose) Console.Error.WriteLine("[sqlstandin] " + cmd.CommandText);
        var bound = new HashSet<string>();
        foreach (var k in toks)
        {
            if (k.Kind != T.Var || k.Text.StartsWith("@@") || !bound.Add(k.Text)) continue;
            if (!sc.Vars.TryGetValue(k.Text, out var v)) throw new SqlError(137, $"Must declare the scalar variable \"{k.Text}\".");
            cmd.Parameters.AddWithValue(k.Text, Conv.ToSqlite(v));
        }
        var rows = new List<object[]>();
        cols = null;
        try
        {
            using var r = cmd.ExecuteReader();
            if (r.FieldCount > 0)
            {
                var decl = new string[r.FieldCount];
                for (int i = 0; i < r.FieldCount; i++) { try { decl[i] = r.GetDataTypeName(i); } catch { } }
                while (r.Read())
                {
                    var row = new object[r.FieldCount];
                    r.GetValues(row);
                    rows.Add(row);
                }
                if (hints != null) foreach (var (i, ty) in hints) if (i < decl.Length) decl[i] = ty;
                cols = Columns(r, decl, rows);
            }
            while (r.NextResult()) { }
            affected = r.RecordsAffected;
        }
        catch (SqliteException ex)
        {
            string m = ex.Message, detail = " [" + cmd.CommandText + "]";
            var nm = System.Text.RegularExpressions.Regex.Match(m, @"no such (table|column): ([^']+)");
            if (nm.Success && nm.Groups[1].Value == "table") throw new SqlError(208, $"Invalid object name '{nm.Groups[2].Value}'." + detail);
            if (nm.Success) throw new SqlError(207, $"Invalid column name '{nm.Groups[2].Value}'." + detail);
            if (m.Contains("UNIQUE constraint")) throw new SqlError(2627, "Violation of PRIMARY KEY or UNIQUE KEY constraint. " + m + detail);
            if (m.Contains("NOT NULL constraint")) throw new SqlError(515, "Cannot insert the value NULL into a column that does not allow nulls. " + m + detail);
            // Every SQLite failure not matched above is reported as error 102, which SQL Server
            // uses for syntax errors, and other constraint failures become 547. Any UNIQUE failure
            // is 2627, whereas SQL Server gives 2601 for a duplicate in a unique index.
            throw new SqlError(ex.SqliteErrorCode == 19 ? 547 : 102, m.Replace("SQLite Error", "Error") + detail);
        }
        return rows;
    }

    // ---------------- result column types ----------------

    List<Column> Columns(SqliteDataReader r, string[] decl, List<object[]> rows)
    {
        var cols = new List<Column>();
        for (int i = 0; i < r.FieldCount; i++)
        {
            string name = r.GetName(i);
            string d = decl[i]?.ToLowerInvariant() ?? "";
            Column c;
            if (name.Equals("scope_identity()", StringComparison.OrdinalIgnoreCase)) { cols.Add(new Column("", Kind.Decimal) { Precision = 38, Scale = 0 }); continue; }
            if (d == "integer" && _cat.Types.TryGetValue(name, out var idType)) d = BaseType(idType);
            switch (d)
            {
                case "int": c = new Column(name, Kind.Int); break;
                case "bigint": c = new Column(name, Kind.BigInt); break;
                case "smallint": c = new Column(name, Kind.SmallInt); break;
                case "tinyint": c = new Column(name, Kind.TinyInt); break;
                case "bit": c = new Column(name, Kind.Bit); break;
                case "float": c = new Column(name, Kind.Float); break;
                case "single": c = new Column(name, Kind.Real); break;
                case "decimal": case "numeric": case "money": case "smallmoney":
                    {
                        // Decimal and money columns are always described with precision 38 and,
                        // unless a recorded type gives one, scale 4. SQL Server describes a column
                        // with its declared precision and scale; a plain decimal defaults to
                        // (18,0).
                        c = new Column(name, Kind.Decimal) { Precision = 38, Scale = (byte)(d.Contains("money") ? 4 : 4) };
                        if (_cat.Types.TryGetValue(name, out var full)) c.Scale = (byte)(TypeScale(full) ?? c.Scale);
                    }
                    break;
                case "datetime": case "smalldatetime": c = new Column(name, Kind.DateTime); break;
                case "datetime2": case "datetimeoffset": c = new Column(name, Kind.DateTime2); break;
                case "date": c = new Column(name, Kind.Date); break;
                case "uniqueidentifier": c = new Column(name, Kind.Guid); break;
                case "varbinary": case "binary": case "image": case "timestamp": case "rowversion":
                    c = new Column(name, rows.Any(x => x[i] is byte[] b && b.Length > 8000) ? Kind.VarBinaryMax : Kind.VarBinary); break;
                case "nvarchar": case "varchar": case "nchar": case "char": case "ntext": case "xml": case "sysname":
                    c = new Column(name, LongText(rows, i) ? Kind.NVarCharMax : Kind.NVarChar); break;
                default: c = Infer(name, rows, i); break;
            }
            // An alias containing other characters, such as a hyphen, goes out as an empty column
            // name here, whereas SQL Server sends any alias as written.
            if (!IsPlainName(c.Name)) c.Name = "";
            cols.Add(c);
        }
        return cols;
    }

    static bool LongText(List<object[]> rows, int i) => rows.Any(x => x[i] is string s && s.Length > 4000 || x[i] is byte[] b && b.Length > 8000);

    static bool IsPlainName(string n) => n.Length > 0 && (char.IsLetter(n[0]) || n[0] == '_') && n.All(ch => char.IsLetterOrDigit(ch) || ch == '_' || ch == ' ' || ch == '#' || ch == '$') && !n.Contains("  ");

    static Column Infer(string name, List<object[]> rows, int i)
    {
        var vals = rows.Select(x => x[i]).Where(v => v != null && v is not DBNull).ToList();
        if (vals.Count == 0) return new Column(name, Kind.Int);
        if (vals.All(v => v is long)) return new Column(name, vals.All(v => (long)v is >= int.MinValue and <= int.MaxValue) ? Kind.Int : Kind.BigInt);
        if (vals.All(v => v is long or double)) return new Column(name, Kind.Float);
        if (vals.All(v => v is byte[])) return new Column(name, vals.Any(v => ((byte[])v).Length > 8000) ? Kind.VarBinaryMax : Kind.VarBinary);
        if (vals.All(v => v is string s && Conv.LooksLikeDate(s))) return new Column(name, Kind.DateTime);
        return new Column(name, LongText(rows, i) ? Kind.NVarCharMax : Kind.NVarChar);
    }

    static string BaseType(string full) { int p = full.IndexOf('('); return (p < 0 ? full : full[..p]).Trim().ToLowerInvariant(); }

    static int? TypeLen(string full)
    {
        int p = full.IndexOf('(');
        if (p < 0) return null;
        var inside = full[(p + 1)..].TrimEnd(')').Split(',')[0].Trim();
        if (inside.Equals("max", StringComparison.OrdinalIgnoreCase)) return -1;
        return int.TryParse(inside, out var n) ? n : null;
    }

    static int? TypeScale(string full)
    {
        int p = full.IndexOf('(');
        if (p < 0) return null;
        var parts = full[(p + 1)..].TrimEnd(')').Split(',');
        return parts.Length > 1 && int.TryParse(parts[1].Trim(), out var n) ? n : 0;
    }

    public void RecordIdentity(string table, string col, string type) => RecordType(table, col, type);

    void RecordType(string table, string col, string type)
    {
        using var cmd = _conn.CreateCommand();
        cmd.CommandText = "INSERT OR REPLACE INTO __types(tbl, col, type) VALUES (@t, @c, @y)";
        cmd.Parameters.AddWithValue("@t", table); cmd.Parameters.AddWithValue("@c", col); cmd.Parameters.AddWithValue("@y", type);
        cmd.ExecuteNonQuery();
        _cat.Types[col] = type;
    }

    public void RecordDecimal(string table, string col, string type) => RecordType(table, col, type);

    // ---------------- names and globals ----------------

    public string Attach(string db)
    {
        if (_attached.Contains(db)) return db;
        Catalog.Open(_set, db);
        using var cmd = _conn.CreateCommand();
        cmd.CommandText = "ATTACH DATABASE @f AS \"" + db.Replace("\"", "") + "\"";
        cmd.Parameters.AddWithValue("@f", Catalog.FileOf(_set, db));
        cmd.ExecuteNonQuery();
        _attached.Add(db);
        return db;
    }

    public Tok GlobalVar(string name) => name.ToUpperInvariant() switch
    {
        "@@ROWCOUNT" => new Tok(T.Number, _rowcount.ToString(CultureInfo.InvariantCulture)),
        "@@IDENTITY" => new Tok(T.Ident, "last_insert_rowid()"),
        "@@TRANCOUNT" => new Tok(T.Number, _tranCount.ToString(CultureInfo.InvariantCulture)),
        "@@ERROR" => new Tok(T.Number, "0"),
        "@@SPID" => new Tok(T.Number, "51"),
        "@@VERSION" => Tok.String("Microsoft SQL Server 2022 (stand-in on SQLite)"),
        "@@SERVERNAME" => Tok.String("SQLSTANDIN"),
        _ => new Tok(T.Ident, "NULL")
    };

    // ---------------- SQL functions SQLite lacks ----------------

    static string Now() => DateTime.Now.ToString(Conv.DateFormat, CultureInfo.InvariantCulture);
    static bool Nul(object o) => o == null || o is DBNull;
    static string Dt(DateTime d) => d.ToString(Conv.DateFormat, CultureInfo.InvariantCulture);

    void Register(SqliteConnection c)
    {
        c.CreateFunction("getdate", Now, false);
        c.CreateFunction("now", Now, false);
        c.CreateFunction("sysdatetime", Now, false);
        c.CreateFunction("getutcdate", () => Dt(DateTime.UtcNow), false);
        c.CreateFunction("newid", () => Guid.NewGuid().ToString("D").ToUpperInvariant(), false);
        c.CreateFunction("scope_identity", () => SQLitePCL.raw.sqlite3_last_insert_rowid(c.Handle), false);
        c.CreateFunction("db_name", () => Database, false);
        c.CreateFunction("error_message", () => _lastError, false);
        c.CreateFunction("error_number", () => (long)_lastErrorNumber, false);
        c.CreateFunction<object, object>("len", x => Nul(x) ? null : (long)Conv.ToText(x).TrimEnd(' ').Length);
        // DATALENGTH counts 2 bytes per character for every string, whereas SQL Server counts 1
        // byte per character for varchar and char values.
        c.CreateFunction<object, object>("datalength", x => Nul(x) ? null : x is byte[] b ? b.Length : (long)Conv.ToText(x).Length * 2);
        c.CreateFunction<object, object, object>("charindex", (a, b) => Nul(a) || Nul(b) ? null : (long)(Conv.ToText(b).IndexOf(Conv.ToText(a), StringComparison.OrdinalIgnoreCase) + 1));
        c.CreateFunction<object, object, object, object>("charindex", (a, b, s) => Nul(a) || Nul(b) ? null : (long)(Conv.ToText(b).IndexOf(Conv.ToText(a), Math.Max(0, (int)Conv.ToLong(s) - 1), StringComparison.OrdinalIgnoreCase) + 1));
        c.CreateFunction<object, object, object, object>("dateadd", (part, n, d) => Nul(d) || Nul(n) ? null : Dt(DateAdd(Conv.ToText(part), Conv.ToDouble(n), Conv.ToDateTime(d))));
        c.CreateFunction<object, object, object, object>("datediff", (part, a, b) => Nul(a) || Nul(b) ? null : DateDiff(Conv.ToText(part), Conv.ToDateTime(a), Conv.ToDateTime(b)));
        c.CreateFunction<object, object, object, object>("datediff_big", (part, a, b) => Nul(a) || Nul(b) ? null : DateDiff(Conv.ToText(part), Conv.ToDateTime(a), Conv.ToDateTime(b)));
        c.CreateFunction<object, object, object>("datepart", (part, d) => Nul(d) ? null : DatePart(Conv.ToText(part), Conv.ToDateTime(d)));
        c.CreateFunction<object, object>("__datetime", x => Nul(x) ? null : Dt(Conv.ToDateTime(x)));
        c.CreateFunction<object, object>("__date", x => Nul(x) ? null : Dt(Conv.ToDateTime(x).Date));
        c.CreateFunction<object, object>("__bit", x => Nul(x) ? null : Conv.ToLong(x) != 0 ? 1L : 0L);
        c.CreateFunction<object, object, object>("__split", (s, sep) => Nul(s) ? "[]" : System.Text.Json.JsonSerializer.Serialize(Conv.ToText(s).Split(Conv.ToText(sep))));
        c.CreateFunction<object, object>("serverproperty", x => Conv.ToText(x).ToLowerInvariant() switch
        {
            "engineedition" => 3L, "productversion" => "16.0.4000.0", "edition" => "Developer Edition (64-bit)", "servername" => "SQLSTANDIN", _ => null
        });
        c.CreateFunction<object, object>("object_id", x => Nul(x) ? null : ObjectId(Conv.ToText(x)));
        c.CreateFunction<object, object, object>("__basetype", (t, col) =>
        {
            var s = Conv.ToText(t); if (s.Equals("INTEGER", StringComparison.OrdinalIgnoreCase) && _cat.Types.TryGetValue(Conv.ToText(col), out var real)) s = real;
            var b = BaseType(s); return b == "single" ? "real" : b;
        });
        c.CreateFunction<object, object>("__typelen", t => (object)TypeLen(Conv.ToText(t)) is int n && !BaseType(Conv.ToText(t)).Contains("decimal") && !BaseType(Conv.ToText(t)).Contains("numeric") ? (long)n : null);
        c.CreateFunction<object, object, object>("__typeprec", (t, col) => BaseType(Conv.ToText(t)) switch { "int" or "integer" => 10L, "bigint" => 19L, "smallint" => 5L, "tinyint" => 3L, "decimal" or "numeric" => (long)(TypeLen(Conv.ToText(t)) ?? 18), "float" => 53L, "real" => 24L, _ => null });
        c.CreateFunction<object, object>("__typescale", t => BaseType(Conv.ToText(t)) is "decimal" or "numeric" ? (long)(TypeScale(Conv.ToText(t)) ?? 0) : null);
    }

    object ObjectId(string name)
    {
        var t = Lexer.Lex(name);
        string n = t.Count == 0 ? name : t[^1].Value;
        // Every stored procedure gets object id 1 here, whereas SQL Server gives each object its
        // own distinct id.
        if (_cat.Procs.ContainsKey(n)) return 1L;
        using var cmd = _conn.CreateCommand();
        cmd.CommandText = "SELECT rowid FROM main.sqlite_master WHERE name = @n COLLATE NOCASE";
        cmd.Parameters.AddWithValue("@n", n);
        return cmd.ExecuteScalar();
    }

    static string Part(string p) => p.ToLowerInvariant() switch
    {
        "yy" or "yyyy" or "year" => "year", "qq" or "q" or "quarter" => "quarter", "mm" or "m" or "month" => "month",
        "dy" or "y" or "dayofyear" => "dayofyear", "dd" or "d" or "day" => "day", "wk" or "ww" or "week" => "week", "dw" or "weekday" => "weekday",
        "hh" or "hour" => "hour", "mi" or "n" or "minute" => "minute", "ss" or "s" or "second" => "second", "ms" or "millisecond" => "millisecond",
        var x => x
    };

    static DateTime DateAdd(string part, double n, DateTime d) => Part(part) switch
    {
        "year" => d.AddYears((int)n), "quarter" => d.AddMonths(3 * (int)n), "month" => d.AddMonths((int)n),
        "day" or "dayofyear" or "weekday" => d.AddDays((int)n), "week" => d.AddDays(7 * (int)n),
        "hour" => d.AddHours((int)n), "minute" => d.AddMinutes((int)n), "second" => d.AddSeconds((int)n), "millisecond" => d.AddMilliseconds((int)n),
        _ => throw new SqlError(155, $"'{part}' is not a recognized dateadd option.")
    };

    static long DateDiff(string part, DateTime a, DateTime b)
    {
        static long Trunc(DateTime d, long unit) => d.Ticks / unit;
        return Part(part) switch
        {
            "year" => b.Year - a.Year,
            "quarter" => (b.Year - a.Year) * 4 + (b.Month - 1) / 3 - (a.Month - 1) / 3,
            "month" => (b.Year - a.Year) * 12 + b.Month - a.Month,
            "day" or "dayofyear" or "weekday" => (long)(b.Date - a.Date).TotalDays,
            "week" => (long)Math.Floor((b.Date.AddDays(-(int)b.DayOfWeek) - a.Date.AddDays(-(int)a.DayOfWeek)).TotalDays / 7),
            "hour" => Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour),
            "minute" => Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute),
            "second" => Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond),
            "millisecond" => Trunc(b, TimeSpan.TicksPerMillisecond) - Trunc(a, TimeSpan.TicksPerMillisecond),
            _ => throw new SqlError(155, $"'{part}' is not a recognized datediff option.")
        };
    }

    /// <summary>
    /// The weekday part is always Sunday = 1, as under SQL Server's default DATEFIRST 7, but here
    /// SET DATEFIRST has no effect.
    /// </summary>
    static long DatePart(string part, DateTime d) => Part(part) switch
    {
        "year" => d.Year, "quarter" => (d.Month - 1) / 3 + 1, "month" => d.Month, "dayofyear" => d.DayOfYear, "day" => d.Day,
        "week" => CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday),
        "weekday" => (int)d.DayOfWeek + 1, "hour" => d.Hour, "minute" => d.Minute, "second" => d.Second, "millisecond" => d.Millisecond,
        _ => throw new SqlError(155, $"'{part}' is not a recognized datepart option.")
    };
}
