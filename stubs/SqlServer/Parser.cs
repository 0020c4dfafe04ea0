// Stand-in for SQL Server (see README "SQL Server stand-in"): splits a T-SQL batch into statements and the control flow
// that procedure bodies use (BEGIN/END, IF/ELSE, WHILE, DECLARE, SET @v, RETURN, EXEC, RAISERROR/THROW, TRY/CATCH).
namespace SqlServerStandIn;

abstract class Stmt { }
sealed class Plain : Stmt { public List<Tok> Toks; }
sealed class Block : Stmt { public List<Stmt> Body = new(); }
sealed class IfStmt : Stmt { public List<Tok> Cond; public Stmt Then, Else; }
sealed class WhileStmt : Stmt { public List<Tok> Cond; public Stmt Body; }
sealed class DeclareStmt : Stmt { public List<(string name, string type, List<Tok> init)> Vars = new(); }
sealed class SetVarStmt : Stmt { public string Name, Op; public List<Tok> Expr; }
sealed class SetOptionStmt : Stmt { public List<Tok> Toks; }
sealed class ReturnStmt : Stmt { public List<Tok> Expr; }
sealed class ExecStmt : Stmt { public List<Tok> Toks; }
sealed class CreateProcStmt : Stmt { public List<Tok> Toks; }
sealed class DropProcStmt : Stmt { public string Name; }
sealed class RaiseStmt : Stmt { public List<Tok> Msg; public List<Tok> Number; }
sealed class TranStmt : Stmt { public string Kind, Name; }
sealed class TryStmt : Stmt { public Block Try, Catch; }
sealed class UseStmt : Stmt { public string Db; }
sealed class LoopCtl : Stmt { public bool Break; }
sealed class Noop : Stmt { }

static class Parser
{
    static readonly HashSet<string> Starters = new(StringComparer.OrdinalIgnoreCase)
    { "DECLARE", "IF", "WHILE", "RETURN", "BEGIN", "PRINT", "RAISERROR", "THROW", "EXEC", "EXECUTE", "COMMIT", "ROLLBACK", "BREAK", "CONTINUE", "USE", "CREATE", "DROP", "ALTER", "TRUNCATE", "MERGE" };

    public static List<Stmt> ParseBatch(List<Tok> t, bool bareProc = true)
    {
        int pos = 0;
        var list = new List<Stmt>();
        while (pos < t.Count)
        {
            // a batch may start with a procedure name alone: "sp_X @a, @b"
            if (bareProc && list.Count == 0 && t[pos].IsName && !IsKeywordStart(t[pos]) && (pos + 1 >= t.Count || t[pos + 1].Kind is T.Var or T.Semi or T.Number or T.Str || (t[pos + 1].Kind == T.Dot)))
            {
                var toks = new List<Tok> { Tok.Word("EXEC") };
                toks.AddRange(ReadPlain(t, ref pos));
                list.Add(new ExecStmt { Toks = toks });
                continue;
            }
            list.Add(ParseOne(t, ref pos));
        }
        return list;
    }

    static bool IsKeywordStart(Tok k) => k.Kind == T.Ident && (Starters.Contains(k.Value) || k.Is("SELECT") || k.Is("INSERT") || k.Is("UPDATE") || k.Is("DELETE") || k.Is("SET") || k.Is("WITH") || k.Is("END") || k.Is("ELSE"));

    static Stmt ParseOne(List<Tok> t, ref int pos)
    {
        var k = t[pos];
        if (k.Kind == T.Semi) { pos++; return new Noop(); }
        int at = pos;
        Tok Next(int n = 1) => at + n < t.Count ? t[at + n] : new Tok(T.Semi, ";");
        if (k.Is("BEGIN"))
        {
            var n = Next();
            if (n.Is("TRAN") || n.Is("TRANSACTION"))
            {
                pos += 2; if (pos < t.Count && t[pos].IsName && !IsKeywordStart(t[pos])) pos++;
                return new TranStmt { Kind = "BEGIN" };
            }
            if (n.Is("TRY"))
            {
                pos += 2;
                var tb = ParseBlock(t, ref pos, "TRY");
                var cb = new Block();
                // A BEGIN TRY with no BEGIN CATCH right after its END TRY gets an empty catch
                // block here, where SQL Server rejects the batch with a syntax error.
                if (pos + 1 < t.Count && t[pos].Is("BEGIN") && t[pos + 1].Is("CATCH")) { pos += 2; cb = ParseBlock(t, ref pos, "CATCH"); }
                return new TryStmt { Try = tb, Catch = cb };
            }
            pos++;
            return ParseBlock(t, ref pos, null);
        }
        if (k.Is("COMMIT") || k.Is("ROLLBACK") || (k.Is("SAVE") && (Next().Is("TRAN") || Next().Is("TRANSACTION"))))
        {
            pos++;
            if (pos < t.Count && (t[pos].Is("TRAN") || t[pos].Is("TRANSACTION") || t[pos].Is("WORK"))) pos++;
            string name = null;
            if (pos < t.Count && t[pos].IsName && !IsKeywordStart(t[pos])) name = t[pos++].Value;
            return new TranStmt { Kind = k.Value.ToUpperInvariant(), Name = name };
        }
        if (k.Is("IF") || k.Is("WHILE"))
        {
            pos++;
            var cond = ReadCond(t, ref pos);
            var body = ParseOne(t, ref pos);
            if (k.Is("WHILE")) return new WhileStmt { Cond = cond, Body = body };
            int save = pos;
            while (pos < t.Count && t[pos].Kind == T.Semi) pos++;
            Stmt els = null;
            if (pos < t.Count && t[pos].Is("ELSE")) { pos++; els = ParseOne(t, ref pos); }
            else pos = save;
            return new IfStmt { Cond = cond, Then = body, Else = els };
        }
        if (k.Is("BREAK") || k.Is("CONTINUE")) { pos++; return new LoopCtl { Break = k.Is("BREAK") }; }
        if (k.Is("DECLARE"))
        {
            pos++;
            var d = new DeclareStmt();
            while (pos < t.Count && t[pos].Kind == T.Var)
            {
                string name = t[pos++].Text;
                if (pos < t.Count && t[pos].Is("AS")) pos++;
                string type = pos < t.Count ? t[pos++].Value : "sql_variant";
                // The length or precision in parentheses is skipped and is not kept in the type,
                // so a varchar(n) variable is recorded as plain varchar and this statement gives
                // no length to cut assigned values to, as SQL Server does.
                if (pos < t.Count && t[pos].Kind == T.LParen) { while (t[pos].Kind != T.RParen) pos++; pos++; }
                List<Tok> init = null;
                if (pos < t.Count && t[pos].Text == "=") { pos++; init = ReadPlain(t, ref pos, stopAtComma: true); }
                d.Vars.Add((name, type, init));
                if (pos < t.Count && t[pos].Kind == T.Comma) pos++; else break;
            }
            return d;
        }
        if (k.Is("SET"))
        {
            if (Next().Kind == T.Var)
            {
                pos++;
                string name = t[pos++].Text;
                string op = t[pos++].Text;
                return new SetVarStmt { Name = name, Op = op, Expr = ReadPlain(t, ref pos) };
            }
            return new SetOptionStmt { Toks = ReadPlain(t, ref pos) };
        }
        if (k.Is("RETURN"))
        {
            pos++;
            List<Tok> e = null;
            if (pos < t.Count && t[pos].Kind != T.Semi && !IsKeywordStart(t[pos])) e = ReadPlain(t, ref pos);
            return new ReturnStmt { Expr = e };
        }
        if (k.Is("EXEC") || k.Is("EXECUTE"))
        {
            var toks = ReadPlain(t, ref pos);
            return new ExecStmt { Toks = toks };
        }
        // PRINT is read and thrown away; SQL Server sends its text to the client as an
        // informational message.
        if (k.Is("PRINT")) { ReadPlain(t, ref pos); return new Noop(); }
        if (k.Is("USE")) { pos++; var db = t[pos++].Value; return new UseStmt { Db = db }; }
        if (k.Is("RAISERROR"))
        {
            pos++;
            var all = ReadPlain(t, ref pos);
            // RAISERROR ( msg , severity , state ) [WITH ..]
            int d = 0, end = 1;
            for (; end < all.Count; end++)
            {
                if (all[end].Kind == T.LParen) d++; else if (all[end].Kind == T.RParen) d--;
                if (d == 0 && all[end].Kind == T.Comma) break;
            }
            // Only the message is kept and severity and state are dropped, so a severity of 10 or
            // less, which SQL Server sends as an informational message rather than an error, is
            // not told apart by this statement.
            return new RaiseStmt { Msg = all.GetRange(1, end - 1) };
        }
        if (k.Is("THROW"))
        {
            pos++;
            var all = ReadPlain(t, ref pos);
            if (all.Count == 0) return new RaiseStmt();
            int c1 = all.FindIndex(x => x.Kind == T.Comma);
            int c2 = all.FindIndex(c1 + 1, x => x.Kind == T.Comma);
            return new RaiseStmt { Number = all.GetRange(0, c1), Msg = all.GetRange(c1 + 1, c2 - c1 - 1) };
        }
        if ((k.Is("CREATE") || k.Is("ALTER")) && (Next().Is("PROC") || Next().Is("PROCEDURE")))
        {
            var toks = t.GetRange(pos, t.Count - pos);
            pos = t.Count;
            return new CreateProcStmt { Toks = toks };
        }
        if (k.Is("DROP") && (Next().Is("PROC") || Next().Is("PROCEDURE")))
        {
            pos += 2;
            var nm = t[pos++];
            while (pos + 1 < t.Count && t[pos].Kind == T.Dot) { nm = t[pos + 1]; pos += 2; }
            return new DropProcStmt { Name = nm.Value };
        }
        var plain = ReadPlain(t, ref pos);
        if (plain.Count == 0) { pos++; return new Noop(); }
        return new Plain { Toks = plain };
    }

    static Block ParseBlock(List<Tok> t, ref int pos, string kind)
    {
        var b = new Block();
        while (pos < t.Count && !t[pos].Is("END")) b.Body.Add(ParseOne(t, ref pos));
        pos++; // END
        if (kind != null && pos < t.Count && t[pos].Is(kind)) pos++;
        return b;
    }

    static List<Tok> ReadCond(List<Tok> t, ref int pos)
    {
        var r = new List<Tok>(); int d = 0;
        while (pos < t.Count)
        {
            var k = t[pos];
            if (d == 0 && k.Kind == T.Ident && (Starters.Contains(k.Value) || k.Is("SELECT") || k.Is("INSERT") || k.Is("UPDATE") || k.Is("DELETE") || k.Is("SET")) && r.Count > 0) break;
            if (k.Kind == T.LParen) d++; else if (k.Kind == T.RParen) d--;
            r.Add(k); pos++;
        }
        return r;
    }

    /// <summary>One statement's tokens, up to ';' or the start of the next statement.</summary>
    public static List<Tok> ReadPlain(List<Tok> t, ref int pos, bool stopAtComma = false)
    {
        var r = new List<Tok>();
        int d = 0, cases = 0;
        bool seenSet = false, seenValues = false;
        while (pos < t.Count)
        {
            var k = t[pos];
            if (d == 0)
            {
                if (k.Kind == T.Semi) { pos++; break; }
                if (stopAtComma && k.Kind == T.Comma) break;
                if (r.Count > 0 && k.Kind == T.Ident)
                {
                    var first = r[0];
                    var prev = r[^1];
                    if (k.Is("CASE")) cases++;
                    else if (k.Is("END")) { if (cases == 0) break; cases--; }
                    else if (k.Is("ELSE") && cases == 0) break;
                    else if (Starters.Contains(k.Value) && !(k.Is("BEGIN") && cases > 0) && !(prev.Is("ON") || prev.Is("FOR")) && !(k.Is("EXEC") && first.Is("INSERT"))) break;
                    else if (k.Is("SET"))
                    {
                        bool part = first.Is("UPDATE") && !seenSet || prev.Is("DELETE") || prev.Is("UPDATE") || prev.Is("ON");
                        if (!part) break;
                        seenSet = true;
                    }
                    else if (k.Is("INSERT") || k.Is("UPDATE") || k.Is("DELETE"))
                    {
                        if (!(prev.Is("ON") || prev.Is("FOR") || prev.Is("THEN") || first.Is("MERGE"))) break;
                    }
                    else if (k.Is("SELECT"))
                    {
                        bool part = prev.Is("UNION") || prev.Is("ALL") || prev.Is("EXCEPT") || prev.Is("INTERSECT") || prev.Kind == T.LParen
                            || ((first.Is("INSERT") || first.Is("WITH")) && !seenValues) || first.Is("CREATE");
                        if (!part) break;
                    }
                    else if (k.Is("VALUES")) seenValues = true;
                }
                else if (k.Kind == T.Ident && r.Count == 0 && k.Is("CASE")) cases++;
            }
            else if (k.Kind == T.Ident && k.Is("CASE")) cases++;
            else if (k.Kind == T.Ident && k.Is("END") && cases > 0) cases--;
            if (k.Kind == T.LParen) d++;
            else if (k.Kind == T.RParen) { if (d == 0) break; d--; }
            r.Add(k); pos++;
        }
        return r;
    }

    /// <summary>CREATE PROC name [(] @p type [= default] [OUTPUT], ... [)] AS body</summary>
    public static Proc ParseProc(List<Tok> t)
    {
        int pos = 2;
        var name = t[pos++];
        while (pos + 1 < t.Count && t[pos].Kind == T.Dot) { name = t[pos + 1]; pos += 2; }
        var p = new Proc { Name = name.Value };
        bool paren = pos < t.Count && t[pos].Kind == T.LParen;
        if (paren) pos++;
        while (pos < t.Count && t[pos].Kind == T.Var)
        {
            var pp = new ProcParam { Name = t[pos++].Text };
            if (t[pos].Is("AS")) pos++;
            pp.Type = t[pos++].Value;
            if (pos < t.Count && t[pos].Kind == T.LParen) { while (t[pos].Kind != T.RParen) pos++; pos++; }
            while (pos < t.Count && t[pos].Kind == T.Ident && !t[pos].Is("AS") && !t[pos].Is("OUT") && !t[pos].Is("OUTPUT")) pos++; // VARYING, NULL, READONLY
            if (pos < t.Count && t[pos].Text == "=")
            {
                pos++;
                pp.Default = new List<Tok>();
                if (t[pos].Text == "-") pp.Default.Add(t[pos++]);
                pp.Default.Add(t[pos++]);
            }
            if (pos < t.Count && (t[pos].Is("OUT") || t[pos].Is("OUTPUT"))) { pp.Output = true; pos++; }
            if (pos < t.Count && t[pos].Is("READONLY")) pos++;
            p.Params.Add(pp);
            if (pos < t.Count && t[pos].Kind == T.Comma) pos++;
        }
        if (paren && pos < t.Count && t[pos].Kind == T.RParen) pos++;
        // WITH options such as RECOMPILE or EXECUTE AS are skipped and have no effect here, unlike
        // SQL Server.
        while (pos < t.Count && t[pos].Is("WITH")) { pos++; while (pos < t.Count && !t[pos].Is("AS")) pos++; }
        if (pos < t.Count && t[pos].Is("AS")) pos++;
        p.Body = ParseBatch(t.GetRange(pos, t.Count - pos), false);
        return p;
    }
}
