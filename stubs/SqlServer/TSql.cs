// Stand-in for Microsoft SQL Server (part of stubs/SqlServer): maps the T-SQL text forms that the program's
// given SQL uses to PostgreSQL. Functions and operators (getdate, isnull, len, space, isnumeric, object_id,
// sys.objects, + on strings, the datetime/nvarchar types) live in db/*/000_SqlServer.sql; here only what
// needs the text: [brackets], dbo., #temp/##temp tables (pg_temp), TOP n (LIMIT), N'..', INSERT without INTO,
// [EXEC] proc @p = v, UPDATE t SET t.col = v, @parameters ($n), and statements that follow each other without a semicolon.
using System.Text;

namespace SqlServerStandIn;

static class TSql
{
    public sealed class Stmt
    {
        public readonly StringBuilder Sql = new();
        public readonly List<string> Params = new(); // @names in $1, $2 ... order
        public string Verb = "";
    }

    enum K { Space, Word, Str, Num, Punct }

    static bool WordChar(char c) => char.IsLetterOrDigit(c) || c is '_' or '@' or '#' or '$';

    static List<(K k, string t)> Lex(string s)
    {
        var r = new List<(K, string)>();
        for (int i = 0; i < s.Length;)
        {
            char c = s[i]; int j = i + 1;
            if (char.IsWhiteSpace(c)) { while (j < s.Length && char.IsWhiteSpace(s[j])) j++; r.Add((K.Space, " ")); }
            else if (c == '-' && j < s.Length && s[j] == '-') { while (j < s.Length && s[j] != '\n') j++; r.Add((K.Space, " ")); }
            else if (c == '/' && j < s.Length && s[j] == '*') { j = s.IndexOf("*/", j + 1, StringComparison.Ordinal); j = j < 0 ? s.Length : j + 2; r.Add((K.Space, " ")); }
            else if (c == '\'' || (c is 'N' or 'n' && j < s.Length && s[j] == '\'' && (i == 0 || !WordChar(s[i - 1]))))
            {
                // N'..' is a plain literal here: PostgreSQL reads N'..' as char(n) and drops trailing blanks
                int start = c == '\'' ? i : j; j = start + 1;
                while (j < s.Length && (s[j] != '\'' || j + 1 < s.Length && s[j + 1] == '\'')) j += s[j] == '\'' ? 2 : 1;
                j = Math.Min(j + 1, s.Length);
                r.Add((K.Str, s[start..j]));
            }
            else if (c == '[')
            {
                // A bracketed name ends at the first ], so a doubled ]] inside brackets is not
                // read as one ] the way SQL Server reads it.
                j = s.IndexOf(']', j); j = j < 0 ? s.Length : j + 1;
                var name = s[(i + 1)..(j - 1)];
                r.Add(name.Length > 0 && !char.IsDigit(name[0]) && name.All(WordChar) ? (K.Word, name) : (K.Word, "\"" + name.ToLowerInvariant() + "\""));
            }
            else if (c == '"') { j = s.IndexOf('"', j); j = j < 0 ? s.Length : j + 1; r.Add((K.Word, s[i..j])); }
            else if (char.IsDigit(c) || c == '.' && j < s.Length && char.IsDigit(s[j]))
            {
                while (j < s.Length && (char.IsLetterOrDigit(s[j]) || s[j] == '.' || (s[j] is '+' or '-') && s[j - 1] is 'e' or 'E')) j++;
                r.Add((K.Num, s[i..j]));
            }
            else if (WordChar(c)) { while (j < s.Length && WordChar(s[j])) j++; r.Add((K.Word, s[i..j])); }
            else r.Add((K.Punct, c.ToString()));
            i = j;
        }
        return r;
    }

    static readonly HashSet<string> Starters = new() { "INSERT", "UPDATE", "DELETE", "DROP", "CREATE", "ALTER", "TRUNCATE" };
    static readonly HashSet<string> SetOps = new() { "UNION", "ALL", "EXCEPT", "INTERSECT", "AS" };

    /// <summary>Splits and maps a T-SQL text into PostgreSQL statements. With parameters, @name becomes $n.</summary>
    public static List<Stmt> Map(string text, bool withParams)
    {
        var toks = Lex(text);
        var list = new List<Stmt>();
        var cur = new Stmt();
        var limits = new Dictionary<int, string>();
        int depth = 0; string prev = ""; bool insertBody = false, inSet = false;

        int Next(int i) { do i++; while (i < toks.Count && toks[i].k == K.Space); return i; }
        string Tok(int i) => i < toks.Count ? toks[i].t : "";
        void CloseLimit() { if (limits.Remove(depth, out var n)) cur.Sql.Append(" LIMIT ").Append(n); }
        string Param(string t)
        {
            if (!withParams || !t.StartsWith('@') || t.StartsWith("@@")) return t;
            int k = cur.Params.FindIndex(p => p.Equals(t, StringComparison.OrdinalIgnoreCase));
            if (k < 0) { cur.Params.Add(t); k = cur.Params.Count - 1; }
            return "$" + (k + 1);
        }
        void Flush()
        {
            CloseLimit();
            if (cur.Verb is "EXEC" or "EXECUTE" || list.Count == 0 && cur.Verb != "" && !Verbs.Contains(cur.Verb) && char.IsLetter(cur.Sql.ToString().TrimStart()[0]))
                ExecCall(cur);
            if (cur.Sql.ToString().Trim().Length > 0) list.Add(cur);
            cur = new Stmt(); limits.Clear(); depth = 0; insertBody = inSet = false; prev = "";
        }

        for (int i = 0; i < toks.Count; i++)
        {
            var (k, t) = toks[i];
            if (k == K.Space) { cur.Sql.Append(' '); continue; }
            string u = k == K.Word ? t.ToUpperInvariant() : t;
            if (depth == 0 && (t == ";" || k == K.Word && cur.Verb != "" && (
                    Starters.Contains(u) && prev is not ("ON" or "FOR")
                    || u == "SELECT" && !SetOps.Contains(prev) && !(cur.Verb == "INSERT" && !insertBody) && cur.Verb != "WITH")))
            {
                Flush();
                if (t == ";") continue;
            }
            if (k == K.Word)
            {
                if (u == "DBO" && Tok(i + 1) == ".") { i++; continue; }
                if (depth == 0 && cur.Verb == "UPDATE") inSet = u == "SET" || inSet && u is not ("WHERE" or "FROM");
                if (inSet && depth == 0 && Tok(i + 1) == "." && Tok(Next(i + 2)) == "=") { i++; continue; } // SET t.col = v
                if (u == "TOP" && prev is "SELECT" or "DISTINCT" or "ALL")
                {
                    int j = Next(i); string n = Tok(j);
                    if (n == "(") { j = Next(j); n = Tok(j); j = Next(j); }
                    int after = Next(j);
                    // Any TOP n PERCENT, not only 100, keeps every row here, unlike SQL Server,
                    // which returns n percent of the rows.
                    if (Tok(after).Equals("PERCENT", StringComparison.OrdinalIgnoreCase)) i = after; // TOP 100 PERCENT: all rows
                    else { limits[depth] = Param(n); i = j; }
                    continue;
                }
                if (u == "INSERT" && !Tok(Next(i)).Equals("INTO", StringComparison.OrdinalIgnoreCase)) t += " INTO";
                if (t[0] == '#') t = "pg_temp." + t.TrimStart('#');
                else t = Param(t);
                if (cur.Verb == "") cur.Verb = u;
                if (depth == 0 && u is "SELECT" or "VALUES") insertBody = true;
            }
            if (t == "(") depth++;
            if (t == ")") { CloseLimit(); depth--; }
            cur.Sql.Append(t);
            prev = u;
        }
        Flush();
        return list;
    }

    static readonly HashSet<string> Verbs = new() { "SELECT", "INSERT", "UPDATE", "DELETE", "DROP", "CREATE", "ALTER", "TRUNCATE", "WITH",
        "VALUES", "SET", "SHOW", "BEGIN", "COMMIT", "ROLLBACK", "DECLARE", "IF", "PRINT", "GRANT", "EXPLAIN", "DO", "CALL", "DISCARD" };

    /// <summary>[EXEC] name @p = v, ... (a procedure run as text) -> SELECT * FROM name("p" => v, ...).</summary>
    static void ExecCall(Stmt s)
    {
        var toks = Lex(s.Sql.ToString()).Where(t => t.k != K.Space).Select(t => t.t).ToList();
        int i = toks[0].ToUpperInvariant() is "EXEC" or "EXECUTE" ? 1 : 0;
        var name = toks.Count > i ? toks[i++] : "";
        while (i + 1 < toks.Count && toks[i] == ".") { name += "." + toks[i + 1]; i += 2; }
        var args = new List<string>(); var arg = new List<string>(); int depth = 0;
        void Add()
        {
            if (arg.Count == 0) return;
            args.Add(arg.Count > 2 && arg[0].StartsWith('@') && arg[1] == "="
                ? $"\"{arg[0][1..].ToLowerInvariant()}\" => {string.Join(" ", arg.Skip(2))}" : string.Join(" ", arg));
            arg.Clear();
        }
        for (; i < toks.Count; i++)
        {
            if (toks[i] == "," && depth == 0) { Add(); continue; }
            depth += toks[i] == "(" ? 1 : toks[i] == ")" ? -1 : 0;
            arg.Add(toks[i]);
        }
        Add();
        s.Sql.Clear().Append($"SELECT * FROM {name}({string.Join(", ", args)})");
        s.Verb = "EXEC";
    }

    /// <summary>Adds lower-case name -> first mixed-case spelling for the words of a text (result column names).</summary>
    public static void CaseMap(string text, Dictionary<string, string> map)
    {
        foreach (var (k, t) in Lex(text))
        {
            var w = t.Trim('"');
            if (k == K.Word && w.Any(char.IsUpper)) map.TryAdd(w.ToLowerInvariant(), w);
        }
    }
}
