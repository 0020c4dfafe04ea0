// Stand-in for SQL Server (see README "SQL Server stand-in"): T-SQL tokens.
using System.Text;

namespace SqlServerStandIn;

enum T { Ident, Quoted, Var, Number, Str, Op, LParen, RParen, Comma, Semi, Dot, LBrace, RBrace }

sealed class Tok
{
    public T Kind;
    public string Text;   // as it goes out to SQLite
    public string Value;  // identifier without brackets, string contents
    public Tok(T k, string text, string value = null) { Kind = k; Text = text; Value = value ?? text; }
    public bool Is(string word) => (Kind == T.Ident) && string.Equals(Value, word, StringComparison.OrdinalIgnoreCase);
    public bool IsName => Kind == T.Ident || Kind == T.Quoted;
    public override string ToString() => Text;
    public static Tok Word(string w) => new(T.Ident, w);
    public static Tok Sym(string s) => new(s switch { "(" => T.LParen, ")" => T.RParen, "," => T.Comma, ";" => T.Semi, "." => T.Dot, _ => T.Op }, s);
    public static Tok String(string v) => new(T.Str, "'" + v.Replace("'", "''") + "'", v);
    // brackets: SQLite never reads them as a string, unlike an unknown "name"
    public static Tok Name(string v) => new(T.Quoted, v.Contains(']') ? "`" + v.Replace("`", "``") + "`" : "[" + v + "]", v);
}

static class Lexer
{
    public static List<Tok> Lex(string s)
    {
        var list = new List<Tok>();
        int i = 0, n = s.Length;
        while (i < n)
        {
            char c = s[i];
            if (char.IsWhiteSpace(c)) { i++; continue; }
            if (c == '-' && i + 1 < n && s[i + 1] == '-') { while (i < n && s[i] != '\n') i++; continue; }
            if (c == '/' && i + 1 < n && s[i + 1] == '*')
            {
                int depth = 0;
                while (i < n)
                {
                    if (s[i] == '/' && i + 1 < n && s[i + 1] == '*') { depth++; i += 2; }
                    else if (s[i] == '*' && i + 1 < n && s[i + 1] == '/') { depth--; i += 2; if (depth == 0) break; }
                    else i++;
                }
                continue;
            }
            // An N prefix is dropped, so N'x' gives the same string token as 'x'; SQL Server types
            // the first as nvarchar and the second as varchar.
            if ((c == 'N' || c == 'n') && i + 1 < n && s[i + 1] == '\'') { i++; c = '\''; }
            if (c == '\'')
            {
                var sb = new StringBuilder(); i++;
                while (i < n)
                {
                    // A string with no closing quote runs to the end of the batch here, where SQL
                    // Server stops with an unclosed quotation mark error.
                    if (s[i] == '\'') { if (i + 1 < n && s[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; break; }
                    sb.Append(s[i++]);
                }
                list.Add(Tok.String(sb.ToString()));
                continue;
            }
            // Double quotes always delimit a name here, while SQL Server reads them as string
            // delimiters when QUOTED_IDENTIFIER is OFF.
            if (c == '[' || c == '"')
            {
                char close = c == '[' ? ']' : '"';
                var sb = new StringBuilder(); i++;
                while (i < n)
                {
                    if (s[i] == close) { if (i + 1 < n && s[i + 1] == close) { sb.Append(close); i += 2; continue; } i++; break; }
                    sb.Append(s[i++]);
                }
                list.Add(Tok.Name(sb.ToString()));
                continue;
            }
            if (c == '@' || char.IsLetter(c) || c == '_' || c == '#')
            {
                int st = i; i++;
                if (c == '@' && i < n && s[i] == '@') i++;
                while (i < n && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '$' || s[i] == '#' || s[i] == '@')) i++;
                var w = s.Substring(st, i - st);
                list.Add(new Tok(c == '@' ? T.Var : T.Ident, w));
                continue;
            }
            if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(s[i + 1])))
            {
                int st = i;
                if (c == '0' && i + 1 < n && (s[i + 1] == 'x' || s[i + 1] == 'X'))
                {
                    i += 2; while (i < n && Uri.IsHexDigit(s[i])) i++;
                    list.Add(new Tok(T.Number, "X'" + s.Substring(st + 2, i - st - 2) + "'"));
                    continue;
                }
                while (i < n && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                if (i < n && (s[i] == 'e' || s[i] == 'E') && i + 1 < n && (char.IsDigit(s[i + 1]) || s[i + 1] == '-' || s[i + 1] == '+'))
                { i += 2; while (i < n && char.IsDigit(s[i])) i++; }
                list.Add(new Tok(T.Number, s.Substring(st, i - st)));
                continue;
            }
            switch (c)
            {
                case '(': list.Add(new Tok(T.LParen, "(")); i++; continue;
                case ')': list.Add(new Tok(T.RParen, ")")); i++; continue;
                case ',': list.Add(new Tok(T.Comma, ",")); i++; continue;
                case ';': list.Add(new Tok(T.Semi, ";")); i++; continue;
                case '.': list.Add(new Tok(T.Dot, ".")); i++; continue;
                case '{': list.Add(new Tok(T.LBrace, "{")); i++; continue;
                case '}': list.Add(new Tok(T.RBrace, "}")); i++; continue;
            }
            string two = i + 1 < n ? s.Substring(i, 2) : "";
            if (two is "<>" or "<=" or ">=" or "!=" or "!<" or "!>" or "||" or "+=" or "-=" or "*=" or "/=" or "|=" or "&=" or "::")
            {
                list.Add(new Tok(T.Op, two == "!<" ? ">=" : two == "!>" ? "<=" : two)); i += 2; continue;
            }
            list.Add(new Tok(T.Op, c.ToString())); i++;
        }
        return list;
    }

    public static string Join(IEnumerable<Tok> toks)
    {
        var sb = new StringBuilder();
        Tok prev = null;
        foreach (var t in toks)
        {
            if (prev != null && !(t.Kind is T.Dot or T.Comma or T.RParen) && !(prev.Kind is T.Dot or T.LParen)
                && !(t.Kind == T.LParen && prev.Kind == T.Ident && !IsKeyword(prev.Value)))
                sb.Append(' ');
            sb.Append(t.Text);
            prev = t;
        }
        return sb.ToString();
    }

    static readonly HashSet<string> Keywords = new(StringComparer.OrdinalIgnoreCase)
    { "in", "and", "or", "not", "on", "as", "values", "exists", "from", "where", "select", "join", "then", "else", "when", "is", "like", "returning", "set", "into", "table", "key", "references", "unique", "check", "using", "over", "default", "with", "recursive", "case" };
    static bool IsKeyword(string w) => Keywords.Contains(w);
}
