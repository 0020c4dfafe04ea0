// Stand-in for SQL Server (see README "SQL Server stand-in"): rewrites the T-SQL constructs the code sends into SQLite's
// dialect: TOP, OFFSET/FETCH, [db].[dbo].[t] names, {fn ..} escapes, ISNULL/LEN/GETDATE/DATEADD/DATEDIFF/CONVERT/TRY_CAST,
// CROSS APPLY STRING_SPLIT, UPDATE/DELETE .. FROM alias, OUTPUT INSERTED, INFORMATION_SCHEMA views and CREATE/ALTER TABLE.
namespace SqlServerStandIn;

sealed class Rewriter
{
    readonly Executor _ex;
    public Rewriter(Executor ex) { _ex = ex; }

    static int Close(List<Tok> t, int open)
    {
        int d = 0;
        for (int i = open; i < t.Count; i++)
        {
            if (t[i].Kind == T.LParen) d++;
            else if (t[i].Kind == T.RParen && --d == 0) return i;
        }
        return t.Count - 1;
    }

    /// <summary>Top-level comma positions between an open paren and its close.</summary>
    static List<int> Commas(List<Tok> t, int open, int close)
    {
        var r = new List<int>(); int d = 0;
        for (int i = open + 1; i < close; i++)
        {
            if (t[i].Kind == T.LParen) d++;
            else if (t[i].Kind == T.RParen) d--;
            else if (d == 0 && t[i].Kind == T.Comma) r.Add(i);
        }
        return r;
    }

    static bool IsWord(Tok t, params string[] w) => t.Kind == T.Ident && w.Any(x => t.Is(x));

    /// <summary>Declared types of the outer select list's CAST/CONVERT items, by position, from the last Rewrite.</summary>
    public Dictionary<int, string> LastHints = new();

    public List<Tok> Rewrite(List<Tok> t)
    {
        t = new List<Tok>(t);
        LastHints = new Dictionary<int, string>();
        if (t.Count == 0) return t;
        if (t[0].Is("SELECT")) LastHints = SelectHints(t);
        if (t[0].Is("CREATE") && t.Count > 1 && t[1].Is("TABLE")) return CreateTable(t);
        if (t[0].Is("ALTER") && t.Count > 1 && t[1].Is("TABLE")) return AlterTable(t);
        Names(t);
        Functions(t);
        Apply(t);
        Output(t);
        UpdateDeleteFrom(t);
        Top(t);
        OffsetFetch(t);
        return t;
    }

    static Dictionary<int, string> SelectHints(List<Tok> t)
    {
        var h = new Dictionary<int, string>();
        int i = 1;
        if (i < t.Count && (t[i].Is("DISTINCT") || t[i].Is("ALL"))) i++;
        if (i < t.Count && t[i].Is("TOP")) i += i + 1 < t.Count && t[i + 1].Kind == T.LParen ? Close(t, i + 1) - i + 1 : 2;
        int item = 0, start = i, d = 0;
        for (int j = i; j <= t.Count; j++)
        {
            bool end = j == t.Count || (d == 0 && (t[j].Kind == T.Semi || IsWord(t[j], "FROM", "INTO", "WHERE", "UNION", "ORDER", "GROUP")));
            if (j < t.Count && !end)
            {
                if (t[j].Kind == T.LParen) d++; else if (t[j].Kind == T.RParen) d--;
                if (t[j].Text == "*" && d == 0 && (j == start || t[j - 1].Kind == T.Dot)) return h;
            }
            if (end || (d == 0 && t[j].Kind == T.Comma))
            {
                var it = t.GetRange(start, j - start);
                if (it.Count > 0 && it[0].Is("CASE"))
                {
                    // CASE .. THEN CAST(x AS t) ..: the branches' type
                    for (int k = 1; k + 1 < it.Count; k++)
                        if ((it[k - 1].Is("THEN") || it[k - 1].Is("ELSE")) && it[k].Is("CAST") && it[k + 1].Kind == T.LParen)
                        {
                            int c = Close(it, k + 1);
                            if (c - 1 > k + 1 && it[c - 2].Is("AS")) { h[item] = it[c - 1].Value.ToLowerInvariant(); break; }
                        }
                }
                else if (it.Count >= 4 && IsWord(it[0], "CAST", "TRY_CAST", "CONVERT", "TRY_CONVERT") && it[1].Kind == T.LParen)
                {
                    int c = Close(it, 1);
                    if (c >= it.Count - 3)
                    {
                        if (IsWord(it[0], "CONVERT", "TRY_CONVERT")) h[item] = it[2].Value.ToLowerInvariant();
                        else
                        {
                            int dd = 0;
                            for (int k = 2; k < c; k++)
                            {
                                if (it[k].Kind == T.LParen) dd++; else if (it[k].Kind == T.RParen) dd--;
                                else if (dd == 0 && it[k].Is("AS") && k + 1 < c) h[item] = it[k + 1].Value.ToLowerInvariant();
                            }
                        }
                    }
                }
                item++; start = j + 1;
                if (end) break;
            }
        }
        return h;
    }

    // ---- names ----
    void Names(List<Tok> t)
    {
        for (int i = 0; i < t.Count; i++)
        {
            // {fn X(...)} escapes
            if (t[i].Kind == T.LBrace && i + 1 < t.Count && t[i + 1].Is("fn"))
            {
                t.RemoveRange(i, 2);
                int d = 0;
                for (int j = i; j < t.Count; j++)
                {
                    if (t[j].Kind == T.LParen) d++; else if (t[j].Kind == T.RParen) d--;
                    else if (t[j].Kind == T.RBrace && d == 0) { t.RemoveAt(j); break; }
                }
                i--; continue;
            }
            if (!t[i].IsName) continue;
            // a.b.c or a..c (database.schema.table); dbo.t.col is a column
            if (!t[i].Value.Equals("dbo", StringComparison.OrdinalIgnoreCase) && i + 3 < t.Count && t[i + 1].Kind == T.Dot && ((t[i + 2].IsName && t[i + 3].Kind == T.Dot && i + 4 < t.Count && t[i + 4].IsName)
                || (t[i + 2].Kind == T.Dot && t[i + 3].IsName)))
            {
                string db = t[i].Value;
                int last = t[i + 2].Kind == T.Dot ? i + 3 : i + 4;
                var name = t[last];
                t.RemoveRange(i, last - i);
                if (!string.Equals(db, _ex.Database, StringComparison.OrdinalIgnoreCase))
                {
                    string schema = _ex.Attach(db);
                    t.Insert(i, Tok.Name(schema)); t.Insert(i + 1, new Tok(T.Dot, "."));
                    i += 2;
                }
                t[i] = name;
                continue;
            }
            // schema.table
            if (i + 2 < t.Count && t[i + 1].Kind == T.Dot && t[i + 2].IsName && (i == 0 || t[i - 1].Kind != T.Dot))
            {
                string sc = t[i].Value;
                if (sc.Equals("dbo", StringComparison.OrdinalIgnoreCase)) { t.RemoveRange(i, 2); continue; }
                if (sc.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase))
                {
                    var nm = t[i + 2].Value; t.RemoveRange(i, 3); t.Insert(i, Tok.Name("INFORMATION_SCHEMA_" + nm.ToUpperInvariant())); continue;
                }
                if (sc.Equals("sys", StringComparison.OrdinalIgnoreCase))
                {
                    var nm = t[i + 2].Value; t.RemoveRange(i, 3); t.Insert(i, Tok.Name("sys_" + nm.ToLowerInvariant())); continue;
                }
            }
            // #temp tables
            if (t[i].Kind == T.Ident && t[i].Value.StartsWith('#')) t[i] = Tok.Name(t[i].Value);
        }
    }

    // ---- functions ----
    static readonly HashSet<string> DateParts = new(StringComparer.OrdinalIgnoreCase)
    { "year", "yy", "yyyy", "quarter", "qq", "q", "month", "mm", "m", "dayofyear", "dy", "y", "day", "dd", "d", "week", "wk", "ww", "weekday", "dw", "hour", "hh", "minute", "mi", "n", "second", "ss", "s", "millisecond", "ms" };

    void Functions(List<Tok> t)
    {
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i];
            if (k.Kind == T.Var && k.Text.StartsWith("@@"))
            {
                t[i] = _ex.GlobalVar(k.Text);
                continue;
            }
            if (k.Kind != T.Ident) continue;
            bool call = i + 1 < t.Count && t[i + 1].Kind == T.LParen;
            if (!call)
            {
                if (k.Is("CURRENT_TIMESTAMP")) { t[i] = Tok.Word("getdate"); t.Insert(i + 1, Tok.Sym("(")); t.Insert(i + 2, Tok.Sym(")")); }
                continue;
            }
            string f = k.Value.ToUpperInvariant();
            switch (f)
            {
                // ifnull returns the second value whole, whereas SQL Server's ISNULL converts it
                // to the first argument's type, which can cut a longer string to that column's
                // length.
                case "ISNULL": t[i] = Tok.Word("ifnull"); break;
                // TRY_CAST becomes plain CAST; where it takes the INTEGER or REAL path below, a
                // value such as 'abc' gives 0 in SQLite, while SQL Server's TRY_CAST gives NULL
                // when the conversion fails.
                case "TRY_CAST": t[i] = Tok.Word("CAST"); goto case "CAST";
                case "CAST":
                    {
                        int close = Close(t, i + 1);
                        int asAt = -1, d = 0;
                        for (int j = i + 2; j < close; j++)
                        {
                            if (t[j].Kind == T.LParen) d++; else if (t[j].Kind == T.RParen) d--;
                            else if (d == 0 && t[j].Is("AS")) asAt = j;
                        }
                        if (asAt < 0) break;
                        string type = t[asAt + 1].Value.ToLowerInvariant();
                        string fn = TypeFunction(type);
                        if (fn != null)
                        {
                            // CAST(x AS type) -> fn(x)
                            t.RemoveRange(asAt, close - asAt);
                            t[i] = Tok.Word(fn);
                        }
                        else
                        {
                            // The length goes along with the type name, so CAST('abcdef' AS
                            // varchar(3)) keeps all six characters as TEXT, where SQL Server
                            // returns 'abc'.
                            t.RemoveRange(asAt + 1, close - asAt - 1);
                            t.Insert(asAt + 1, Tok.Word(Affinity(type)));
                        }
                    }
                    break;
                case "TRY_CONVERT":
                case "CONVERT":
                    {
                        // CONVERT(type[(n)], x[, style]) -> cast function of x
                        int close = Close(t, i + 1);
                        var commas = Commas(t, i + 1, close);
                        if (commas.Count == 0) break;
                        string type = t[i + 2].Value.ToLowerInvariant();
                        // Any third style argument is dropped, so a style that SQL Server uses to
                        // format a date or number as text has no effect here.
                        int end = commas.Count > 1 ? commas[1] : close;
                        var expr = t.GetRange(commas[0] + 1, end - commas[0] - 1);
                        var repl = new List<Tok>();
                        string fn = TypeFunction(type);
                        if (fn != null) { repl.Add(Tok.Word(fn)); repl.Add(Tok.Sym("(")); repl.AddRange(expr); repl.Add(Tok.Sym(")")); }
                        else { repl.Add(Tok.Word("CAST")); repl.Add(Tok.Sym("(")); repl.AddRange(expr); repl.Add(Tok.Word("AS")); repl.Add(Tok.Word(Affinity(type))); repl.Add(Tok.Sym(")")); }
                        t.RemoveRange(i, close - i + 1);
                        t.InsertRange(i, repl);
                    }
                    break;
                case "DATEADD": case "DATEDIFF": case "DATEPART": case "DATENAME": case "DATEDIFF_BIG":
                    if (i + 2 < t.Count && (t[i + 2].Kind == T.Ident || t[i + 2].Kind == T.Quoted) && DateParts.Contains(t[i + 2].Value))
                        t[i + 2] = Tok.String(t[i + 2].Value.ToLowerInvariant());
                    break;
                case "YEAR": case "MONTH": case "DAY":
                    t[i] = Tok.Word("datepart"); t.Insert(i + 2, Tok.String(f.ToLowerInvariant())); t.Insert(i + 3, Tok.Sym(","));
                    break;
                case "STRING_SPLIT":
                    t[i] = Tok.Word("json_each"); t.Insert(i + 2, Tok.Word("__split")); t.Insert(i + 3, Tok.Sym("("));
                    { int close = Close(t, i + 3); t.Insert(close, Tok.Sym(")")); }
                    break;
                case "CHARINDEX": t[i] = Tok.Word("charindex"); break;
                case "SUBSTRING": t[i] = Tok.Word("substr"); break;
                case "SYSDATETIME": case "GETUTCDATE" when false: t[i] = Tok.Word("getdate"); break;
                case "COUNT_BIG": t[i] = Tok.Word("count"); break;
            }
        }
    }

    static string TypeFunction(string type) => type switch
    {
        "datetime" or "datetime2" or "smalldatetime" or "datetimeoffset" => "__datetime",
        "date" => "__date",
        "bit" => "__bit",
        _ => null
    };

    public static string Affinity(string type) => type switch
    {
        "int" or "bigint" or "smallint" or "tinyint" or "integer" => "INTEGER",
        "float" or "real" or "decimal" or "numeric" or "money" or "smallmoney" => "REAL",
        "varbinary" or "binary" or "image" => "BLOB",
        _ => "TEXT"
    };

    // ---- CROSS/OUTER APPLY ----
    static void Apply(List<Tok> t)
    {
        for (int i = 0; i + 1 < t.Count; i++)
        {
            if (t[i + 1].Is("APPLY") && (t[i].Is("CROSS") || t[i].Is("OUTER")))
            {
                bool outer = t[i].Is("OUTER");
                t[i] = Tok.Word(outer ? "LEFT" : "CROSS"); t[i + 1] = Tok.Word("JOIN");
                // APPLY (SELECT value FROM f(..)) a -> JOIN f(..) a: SQLite has no lateral subquery, but its table functions see earlier tables
                if (i + 6 < t.Count && t[i + 2].Kind == T.LParen && t[i + 3].Is("SELECT") && (t[i + 4].Is("value") || t[i + 4].Text == "*")
                    && t[i + 5].Is("FROM") && t[i + 6].Kind == T.Ident && i + 7 < t.Count && t[i + 7].Kind == T.LParen)
                {
                    int close = Close(t, i + 2), fclose = Close(t, i + 7);
                    if (fclose == close - 1)
                    {
                        var call = t.GetRange(i + 6, fclose - i - 5);
                        t.RemoveRange(i + 2, close - i - 1);
                        t.InsertRange(i + 2, call);
                    }
                }
                if (outer)
                {
                    // LEFT JOIN f(...) alias ON 1
                    int j = i + 2;
                    if (j + 1 < t.Count && t[j + 1].Kind == T.LParen) j = Close(t, j + 1) + 1;
                    else if (j < t.Count && t[j].Kind == T.LParen) j = Close(t, j) + 1;
                    if (j < t.Count && t[j].Is("AS")) j++;
                    if (j < t.Count && t[j].IsName) j++;
                    t.Insert(j, Tok.Word("ON")); t.Insert(j + 1, new Tok(T.Number, "1"));
                }
            }
        }
    }

    // ---- OUTPUT INSERTED.x -> RETURNING x ----
    static void Output(List<Tok> t)
    {
        if (!(t[0].Is("INSERT") || t[0].Is("UPDATE") || t[0].Is("DELETE"))) return;
        int at = t.FindIndex(x => x.Is("OUTPUT"));
        if (at < 0) return;
        int end = at + 1, d = 0;
        for (; end < t.Count; end++)
        {
            if (t[end].Kind == T.LParen) d++; else if (t[end].Kind == T.RParen) d--;
            if (d == 0 && (IsWord(t[end], "VALUES", "SELECT", "WHERE", "FROM", "DEFAULT", "INTO"))) break;
        }
        var cols = t.GetRange(at + 1, end - at - 1);
        t.RemoveRange(at, end - at);
        for (int i = 0; i + 1 < cols.Count; i++)
            if ((cols[i].Is("INSERTED") || cols[i].Is("DELETED")) && cols[i + 1].Kind == T.Dot) { cols.RemoveRange(i, 2); i--; }
        t.Add(Tok.Word("RETURNING"));
        t.AddRange(cols);
    }

    // ---- UPDATE a SET .. FROM T AS a / DELETE FROM a FROM T AS a ----
    static void UpdateDeleteFrom(List<Tok> t)
    {
        if (t[0].Is("UPDATE"))
        {
            int set = IndexTop(t, 1, "SET");
            if (set < 0) return;
            int from = IndexTop(t, set, "FROM");
            if (from > 0 && set == 2)
            {
                string target = t[1].Value;
                int end = IndexTop(t, from, "WHERE"); if (end < 0) end = t.Count;
                var src = t.GetRange(from + 1, end - from - 1);
                // FROM T [AS] alias  (single table whose alias or name is the target)
                bool simple = src.Count <= 3 && src.Count >= 1 && !src.Any(x => x.Kind == T.Comma || x.Is("JOIN"));
                if (simple)
                {
                    if (src.Count == 2) src.Insert(1, Tok.Word("AS"));
                    t.RemoveRange(from, end - from);
                    t.RemoveAt(1);
                    t.InsertRange(1, src);
                    set = IndexTop(t, 1, "SET");
                }
            }
            // SET T.col = -> SET col =
            for (int i = set + 1; i + 2 < t.Count; i++)
            {
                if (IsWord(t[i], "WHERE", "FROM", "RETURNING")) break;
                if (t[i].IsName && t[i + 1].Kind == T.Dot && t[i + 2].IsName && i + 3 < t.Count && t[i + 3].Text == "=" &&
                    (t[i - 1].Kind == T.Comma || i == set + 1)) t.RemoveRange(i, 2);
            }
        }
        else if (t[0].Is("DELETE"))
        {
            // DELETE [FROM] a FROM T [AS] a [WHERE]
            int first = t.Count > 1 && t[1].Is("FROM") ? 2 : 1;
            int from = IndexTop(t, first + 1, "FROM");
            if (from == first + 1)
            {
                t.RemoveRange(1, from - 1);
                // DELETE FROM T a -> DELETE FROM T AS a
                if (t.Count > 3 && t[2].IsName && t[3].IsName && !IsWord(t[3], "WHERE", "AS", "RETURNING")) t.Insert(3, Tok.Word("AS"));
            }
            else if (first == 1 && t.Count > 1 && t[1].IsName) t.Insert(1, Tok.Word("FROM"));
        }
    }

    static int IndexTop(List<Tok> t, int start, string word)
    {
        int d = 0;
        for (int i = start; i < t.Count; i++)
        {
            if (t[i].Kind == T.LParen) d++; else if (t[i].Kind == T.RParen) d--;
            else if (d == 0 && t[i].Is(word)) return i;
        }
        return -1;
    }

    // ---- SELECT TOP n -> LIMIT n ----
    static void Top(List<Tok> t)
    {
        for (int i = 0; i < t.Count; i++)
        {
            if (!t[i].Is("SELECT")) continue;
            int j = i + 1;
            if (j < t.Count && (t[j].Is("DISTINCT") || t[j].Is("ALL"))) j++;
            if (j >= t.Count || !t[j].Is("TOP")) continue;
            List<Tok> n;
            if (t[j + 1].Kind == T.LParen) { int c = Close(t, j + 1); n = t.GetRange(j + 1, c - j); t.RemoveRange(j, c - j + 1); }
            else { n = new List<Tok> { t[j + 1] }; t.RemoveRange(j, 2); }
            // PERCENT is dropped, so TOP 10 PERCENT becomes LIMIT 10 and returns at most ten rows
            // rather than a tenth of the rows.
            if (j < t.Count && t[j].Is("PERCENT")) t.RemoveAt(j);
            // WITH TIES is dropped, so rows that tie with the last row on the ORDER BY values are
            // not added, unlike SQL Server.
            if (j < t.Count && t[j].Is("WITH") && j + 1 < t.Count && t[j + 1].Is("TIES")) t.RemoveRange(j, 2);
            // end of this SELECT: the close paren of its enclosing level, or the end
            int d = 0, end = t.Count;
            for (int k = j; k < t.Count; k++)
            {
                if (t[k].Kind == T.LParen) d++;
                else if (t[k].Kind == T.RParen) { if (d == 0) { end = k; break; } d--; }
                else if (d == 0 && (t[k].Kind == T.Semi || IsWord(t[k], "UNION", "EXCEPT", "INTERSECT"))) { end = k; break; }
            }
            var lim = new List<Tok> { Tok.Word("LIMIT") };
            lim.AddRange(n);
            t.InsertRange(end, lim);
        }
    }

    static void OffsetFetch(List<Tok> t)
    {
        for (int i = 0; i < t.Count; i++)
        {
            if (!t[i].Is("OFFSET") || i + 2 >= t.Count || !IsWord(t[i + 2], "ROWS", "ROW")) continue;
            var off = t[i + 1];
            int j = i + 3;
            Tok fetch = null;
            if (j < t.Count && t[j].Is("FETCH"))
            {
                fetch = t[j + 2];
                j += 5; // FETCH NEXT n ROWS ONLY
            }
            t.RemoveRange(i, j - i);
            var repl = new List<Tok> { Tok.Word("LIMIT"), fetch ?? new Tok(T.Number, "-1"), Tok.Word("OFFSET"), off };
            t.InsertRange(i, repl);
        }
    }

    // ---- DDL ----
    static readonly HashSet<string> TextTypes = new(StringComparer.OrdinalIgnoreCase) { "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname", "xml" };

    List<Tok> CreateTable(List<Tok> t)
    {
        Names(t);
        int open = t.FindIndex(x => x.Kind == T.LParen);
        string table = t[open - 1].Value;
        int close = Close(t, open);
        var commas = Commas(t, open, close);
        var parts = new List<List<Tok>>();
        int st = open + 1;
        foreach (var c in commas.Append(close)) { parts.Add(t.GetRange(st, c - st)); st = c + 1; }
        string identity = null;
        var outParts = new List<List<Tok>>();
        foreach (var p in parts)
        {
            if (p.Count == 0) continue;
            if (p[0].Is("CONSTRAINT") || p[0].Is("PRIMARY") || p[0].Is("UNIQUE") || p[0].Is("INDEX") || p[0].Is("FOREIGN") || p[0].Is("CHECK"))
            {
                outParts.Add(Constraint(p));
                continue;
            }
            outParts.Add(ColumnDef(p, table, ref identity));
        }
        if (identity != null) outParts.RemoveAll(p => IsPkOnly(p, identity));
        var res = new List<Tok>(t.GetRange(0, open)) { Tok.Sym("(") };
        for (int i = 0; i < outParts.Count; i++) { if (i > 0) res.Add(Tok.Sym(",")); res.AddRange(outParts[i]); }
        res.Add(Tok.Sym(")"));
        return res;
    }

    static bool IsPkOnly(List<Tok> p, string col)
    {
        int pk = p.FindIndex(x => x.Is("PRIMARY"));
        if (pk < 0) return false;
        int open = p.FindIndex(pk, x => x.Kind == T.LParen);
        if (open < 0) return false;
        var names = p.GetRange(open + 1, Close(p, open) - open - 1).Where(x => x.IsName && !IsWord(x, "ASC", "DESC")).ToList();
        return names.Count == 1 && string.Equals(names[0].Value, col, StringComparison.OrdinalIgnoreCase);
    }

    static List<Tok> Constraint(List<Tok> p)
    {
        var r = new List<Tok>();
        foreach (var x in p)
        {
            if (IsWord(x, "CLUSTERED", "NONCLUSTERED")) continue;
            r.Add(x);
        }
        // drop WITH (...) and ON [PRIMARY]
        int w = r.FindIndex(x => x.Is("WITH"));
        if (w > 0) r.RemoveRange(w, r.Count - w);
        int on = r.FindLastIndex(x => x.Is("ON"));
        if (on > 0 && on + 1 < r.Count && r[on + 1].IsName && !r.Any(x => x.Is("REFERENCES"))) r.RemoveRange(on, r.Count - on);
        return r;
    }

    List<Tok> ColumnDef(List<Tok> p, string table, ref string identity)
    {
        var r = new List<Tok> { Tok.Name(p[0].Value) };
        if (p.Count < 2) return r;
        string type = p[1].Value.ToLowerInvariant();
        int i = 2;
        string full = type;
        if (i < p.Count && p[i].Kind == T.LParen) { int c = Close(p, i); full += Lexer.Join(p.GetRange(i, c - i + 1)).Replace(" ", ""); i = c + 1; }
        bool isIdentity = p.Any(x => x.Is("IDENTITY"));
        if (isIdentity)
        {
            identity = p[0].Value;
            _ex.RecordIdentity(table, p[0].Value, full);
            // The seed and increment of IDENTITY(seed, increment) are dropped; SQLite's
            // AUTOINCREMENT starts at 1 in an empty table and steps by 1, so IDENTITY(100,10)
            // gives 1, 2, 3 here instead of 100, 110, 120.
            r.Add(Tok.Word("INTEGER")); r.Add(Tok.Word("PRIMARY")); r.Add(Tok.Word("KEY")); r.Add(Tok.Word("AUTOINCREMENT"));
            for (; i < p.Count; i++)
            {
                if (p[i].Is("IDENTITY")) { if (i + 1 < p.Count && p[i + 1].Kind == T.LParen) i = Close(p, i + 1); continue; }
                if (IsWord(p[i], "PRIMARY", "KEY", "CLUSTERED", "NONCLUSTERED")) continue;
                r.Add(p[i]);
            }
            return r;
        }
        // SQLite type names: digits only in parentheses; "real" and "text" renamed so they differ from SQLite's storage-class names
        string decl = type switch { "real" => "single", "text" => "ntext", _ => type };
        var lenPart = full.Length > type.Length ? full.Substring(type.Length) : "";
        r.Add(Tok.Word(lenPart.Any(char.IsDigit) ? decl + lenPart : decl));
        if (type is "decimal" or "numeric" or "money" or "smallmoney") _ex.RecordDecimal(table, p[0].Value, full);
        bool text = TextTypes.Contains(type);
        for (; i < p.Count; i++)
        {
            if (IsWord(p[i], "CLUSTERED", "NONCLUSTERED")) continue;
            if (p[i].Is("COLLATE")) { i++; continue; }
            r.Add(p[i]);
        }
        // Any declared COLLATE is replaced by NOCASE, which folds only ASCII letters, so 'É' and
        // 'é' still differ here, while a case-insensitive SQL Server collation treats them as
        // equal.
        if (text) { r.Add(Tok.Word("COLLATE")); r.Add(Tok.Word("NOCASE")); }
        return r;
    }

    List<Tok> AlterTable(List<Tok> t)
    {
        // ALTER TABLE t ADD c1 type, c2 type -> one ADD COLUMN statement per column (the executor splits on ';')
        Names(t);
        int add = t.FindIndex(x => x.Is("ADD"));
        if (add < 0) return t;
        string table = t[add - 1].Value;
        var head = t.GetRange(0, add);
        var body = t.GetRange(add + 1, t.Count - add - 1);
        if (body.Count > 0 && body[0].Is("COLUMN")) body.RemoveAt(0);
        body.Insert(0, Tok.Sym("("));
        body.Add(Tok.Sym(")"));
        var commas = Commas(body, 0, body.Count - 1);
        var res = new List<Tok>();
        int st = 1; string identity = null;
        foreach (var c in commas.Append(body.Count - 1))
        {
            var part = body.GetRange(st, c - st); st = c + 1;
            // ADD CONSTRAINT parts are skipped, so a constraint added by ALTER TABLE is not
            // created, unlike in SQL Server.
            if (part.Count == 0 || part[0].Is("CONSTRAINT")) continue;
            if (res.Count > 0) res.Add(Tok.Sym(";"));
            res.AddRange(head); res.Add(Tok.Word("ADD")); res.Add(Tok.Word("COLUMN"));
            res.AddRange(ColumnDef(part, table, ref identity));
        }
        return res;
    }
}
