// T-SQL batches and stored procedures: a statement parser and a small interpreter over SQLite.
using System.Collections.Concurrent;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

public abstract class Stmt { }
public sealed class SBlock : Stmt { public List<Stmt> Body = new(); }
public sealed class SIf : Stmt { public List<Tok> Cond; public Stmt Then, Else; }
public sealed class SWhile : Stmt { public List<Tok> Cond; public Stmt Body; }
public sealed class STry : Stmt { public SBlock Try, Catch; }
public sealed class SSimple : Stmt { public List<Tok> T; }

public static class Parser
{
    public static readonly HashSet<string> Starts = new(StringComparer.OrdinalIgnoreCase) {
        "SELECT","INSERT","UPDATE","DELETE","DECLARE","SET","IF","ELSE","BEGIN","END","WHILE","RETURN","EXEC","EXECUTE","PRINT",
        "RAISERROR","THROW","COMMIT","ROLLBACK","CREATE","ALTER","DROP","TRUNCATE","OPEN","FETCH","CLOSE","DEALLOCATE","BREAK",
        "CONTINUE","USE","WITH","MERGE","GOTO","SAVE","GRANT","DENY","REVOKE" };

    public static List<Stmt> Parse(List<Tok> t)
    {
        int p = 0; var r = new List<Stmt>();
        while (Skip(t, ref p) < t.Count) r.Add(One(t, ref p));
        return r;
    }

    static int Skip(List<Tok> t, ref int p) { while (p < t.Count && t[p].IsOp(";")) p++; return p; }
    static SqlError Near(List<Tok> t, int p) => new(102, $"Incorrect syntax near '{(p < t.Count ? t[p].Text : "end of batch")}'.", 15);

    static Stmt One(List<Tok> t, ref int p)
    {
        Skip(t, ref p);
        if (p >= t.Count) throw Near(t, p);
        var k = t[p]; var nx = p + 1 < t.Count ? t[p + 1] : null;
        if (k.Is("BEGIN") && nx != null && nx.Is("TRY"))
        {
            p += 2; var tr = Block(t, ref p, "TRY");
            if (!(p + 1 < t.Count && t[p].Is("BEGIN") && t[p + 1].Is("CATCH"))) throw Near(t, p);
            p += 2; return new STry { Try = tr, Catch = Block(t, ref p, "CATCH") };
        }
        if (k.Is("BEGIN") && !(nx != null && (nx.Is("TRAN") || nx.Is("TRANSACTION") || nx.Is("DISTRIBUTED")))) { p++; return Block(t, ref p, null); }
        if (k.Is("IF") || k.Is("WHILE"))
        {
            int st = ++p;
            while (p < t.Count && !(t[p].Kind == K.Word && Starts.Contains(t[p].Text)))
                p = t[p].IsOp("(") ? Lexer.Match(t, p, t.Count) + 1 : t[p].Is("CASE") ? Lexer.MatchCase(t, p, t.Count) + 1 : p + 1;
            var cond = t.GetRange(st, p - st);
            if (cond.Count == 0) throw Near(t, p);
            var body = One(t, ref p);
            if (k.Is("WHILE")) return new SWhile { Cond = cond, Body = body };
            int q = p; Skip(t, ref q);
            Stmt els = null;
            if (q < t.Count && t[q].Is("ELSE")) { p = q + 1; els = One(t, ref p); }
            return new SIf { Cond = cond, Then = body, Else = els };
        }
        if (k.Is("ELSE") || k.Is("END")) throw Near(t, p);
        return Simple(t, ref p);
    }

    static SBlock Block(List<Tok> t, ref int p, string tag)
    {
        var b = new SBlock();
        while (true)
        {
            Skip(t, ref p);
            if (p >= t.Count) throw Near(t, p);
            if (t[p].Is("END"))
            {
                p++;
                if (tag != null) { if (p >= t.Count || !t[p].Is(tag)) throw Near(t, p); p++; }
                return b;
            }
            b.Body.Add(One(t, ref p));
        }
    }

    static SSimple Simple(List<Tok> t, ref int p)
    {
        int st = p; string kind = t[p].Up ?? ""; p++;
        if (kind is "CREATE" or "ALTER" && Enumerable.Range(st + 1, Math.Min(3, t.Count - st - 1)).Any(i => t[i].Is("PROC") || t[i].Is("PROCEDURE") || t[i].Is("VIEW") || t[i].Is("FUNCTION") || t[i].Is("TRIGGER")))
        { p = t.Count; return new SSimple { T = t.GetRange(st, p - st) }; }
        bool seenMain = false, seenSet = false;
        while (p < t.Count)
        {
            var k = t[p]; var prev = t[p - 1];
            if (k.IsOp("(")) { p = Lexer.Match(t, p, t.Count) + 1; continue; }
            if (k.Is("CASE")) { p = Lexer.MatchCase(t, p, t.Count) + 1; continue; }
            if (k.IsOp(";")) break;
            if (k.Kind == K.Word && Starts.Contains(k.Text))
            {
                string u = k.Up; bool cont = false;
                if (u == "SELECT" && (prev.Is("UNION") || prev.Is("ALL") || prev.Is("EXCEPT") || prev.Is("INTERSECT"))) cont = true;
                else if (u is "SELECT" or "EXEC" or "EXECUTE" && kind == "INSERT" && !seenMain) cont = seenMain = true;
                else if (u is "SELECT" or "INSERT" or "UPDATE" or "DELETE" or "MERGE" && kind == "WITH" && !seenMain) cont = seenMain = true;
                else if (u == "SELECT" && prev.Is("FOR")) cont = true;
                else if (u == "SET" && kind == "UPDATE" && !seenSet) cont = seenSet = true;
                else if (prev.Is("ON") && u is "DELETE" or "UPDATE") cont = true;
                else if (u == "SET" && (prev.Is("DELETE") || prev.Is("UPDATE"))) cont = true;
                else if (u == "IF" && (prev.Is("TABLE") || prev.Is("VIEW") || prev.Is("PROCEDURE") || prev.Is("PROC") || prev.Is("INDEX"))) cont = true;
                else if (u == "FETCH" && (prev.Is("ROWS") || prev.Is("ROW"))) cont = true;
                else if (u == "WITH" && !(p + 2 < t.Count && t[p + 1].IsName && (t[p + 2].Is("AS") || t[p + 2].IsOp("(")))) cont = true;
                if (!cont) break;
            }
            if (k.Is("VALUES") && kind == "INSERT") seenMain = true;
            p++;
        }
        return new SSimple { T = t.GetRange(st, p - st) };
    }
}

/// <summary>Receives what statements produce; the TDS layer writes it as tokens.</summary>
public interface IOut
{
    void Result(List<ColInfo> cols, List<object[]> rows);
    void Done(bool inProc, ushort status, ushort curCmd, long count);
    void Info(string msg);
    void Tran(byte envType);
}

public sealed class ColInfo { public string Name, Decl, Hint; }
public sealed class Var { public string Type; public object Val; }
public sealed class Proc { public string Name; public List<(string name, string type, List<Tok> def, bool output)> Params = new(); public List<Stmt> Body; }
public sealed class Arg { public string Name; public object Val; public bool Output, Default; public string Type; }
public sealed class ReturnSignal : Exception { }

public sealed class Scope
{
    public Dictionary<string, Var> Vars = new();
    public object Ret; public bool InProc; public SqlError Err; public List<string> TempTables = new();
}

/// <summary>One client session over one catalog's SQLite file.</summary>
public sealed class Session : IDisposable
{
    public readonly SqliteConnection Db; public readonly string Catalog; public string[] Catalogs;
    public IOut Out = new Capture(new()); public int TranCount; public bool NoCount, DayFirst, LoginDayFirst;
    object identity; long rowCount; int fetchStatus = -1, lastError;
    readonly Dictionary<string, List<object[]>> cursors = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, int> cursorPos = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, List<Tok>> cursorDecl = new(StringComparer.OrdinalIgnoreCase);
    int depth;
    static readonly ConcurrentDictionary<string, Proc> ProcCache = new();

    public Session(string catalog, string dataDir, string[] catalogs)
    {
        Catalog = catalog; Catalogs = catalogs;
        Db = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = Path.Combine(dataDir, catalog + ".db"), DefaultTimeout = 30, Pooling = false }.ToString());
        Db.Open();
        Funcs.Register(Db);
        Raw("PRAGMA journal_mode=WAL; PRAGMA busy_timeout=30000; CREATE TABLE IF NOT EXISTS __procs(name TEXT PRIMARY KEY COLLATE NOCASE, body TEXT)");
        foreach (var c in catalogs)
            if (!c.Equals(catalog, StringComparison.OrdinalIgnoreCase) && File.Exists(Path.Combine(dataDir, c + ".db")))
                Raw($"ATTACH DATABASE {Rewriter.Lit(Path.Combine(dataDir, c + ".db"))} AS {Rewriter.Ident(c)}");
    }

    public void Dispose() { try { if (TranCount > 0) Raw("ROLLBACK"); } catch { } Db.Dispose(); }

    static readonly bool Debug = Environment.GetEnvironmentVariable("SQLSTANDIN_DEBUG") == "1";
    void Raw(string sql) { if (Debug) Console.Error.WriteLine("sqlite> " + sql); using var c = Db.CreateCommand(); c.CommandText = sql; c.ExecuteNonQuery(); }

    /// <summary>sp_reset_connection: what a pooled connection gets back.</summary>
    public void Reset()
    {
        if (TranCount > 0) { try { Raw("ROLLBACK"); } catch { } TranCount = 0; }
        NoCount = false; DayFirst = LoginDayFirst; cursors.Clear(); cursorDecl.Clear();
        using var c = Db.CreateCommand(); c.CommandText = "SELECT name FROM sqlite_temp_master WHERE type='table'";
        var names = new List<string>(); using (var r = c.ExecuteReader()) while (r.Read()) names.Add(r.GetString(0));
        foreach (var n in names) Raw("DROP TABLE temp." + Rewriter.Ident(n));
    }

    // ---------- entry points ----------
    public void Batch(string sql)
    {
        Conv.DayFirst = DayFirst;
        var toks = Lexer.Lex(sql);
        if (toks.Count > 0 && toks[0].IsName && !(toks[0].Kind == K.Word && Parser.Starts.Contains(toks[0].Text)))
            toks.Insert(0, new Tok(K.Word, "EXEC"));   // a batch that starts with a procedure name executes it
        var sc = new Scope();
        try { RunList(Parser.Parse(toks), sc); }
        catch (ReturnSignal) { }
        finally { DropTemps(sc); }
    }

    /// <summary>Runs sp_executesql: statement, parameter declarations, arguments.</summary>
    public int ExecuteSql(string stmt, string decl, List<Arg> args)
    {
        Conv.DayFirst = DayFirst;
        var sc = new Scope { InProc = true };
        var declared = new List<(string name, string type, bool output)>();
        if (!string.IsNullOrWhiteSpace(decl))
        {
            var d = Lexer.Lex(decl); int i = 0;
            while (i < d.Count)
            {
                string name = d[i++].Text.ToLowerInvariant(); if (i < d.Count && d[i].Is("AS")) i++;
                int ts = i; while (i < d.Count && !d[i].IsOp(",") && !d[i].Is("OUTPUT") && !d[i].Is("OUT") && !d[i].IsOp("=")) i = d[i].IsOp("(") ? Lexer.Match(d, i, d.Count) + 1 : i + 1;
                string type = Rewriter.TypeText(d, ts, i);
                bool outp = false;
                while (i < d.Count && !d[i].IsOp(",")) { if (d[i].Is("OUTPUT") || d[i].Is("OUT")) outp = true; i++; }
                i++;
                declared.Add((name, type, outp));
            }
        }
        for (int i = 0; i < declared.Count; i++)
        {
            var a = args.FirstOrDefault(x => string.Equals(x.Name, declared[i].name, StringComparison.OrdinalIgnoreCase)) ?? (i < args.Count && string.IsNullOrEmpty(args[i].Name) ? args[i] : null);
            sc.Vars[declared[i].name] = new Var { Type = declared[i].type, Val = a == null ? null : Convert(declared[i].type, a.Val) };
        }
        depth++; bool nc = NoCount;
        try { RunList(Parser.Parse(Lexer.Lex(stmt)), sc); }
        catch (ReturnSignal) { }
        finally { depth--; NoCount = nc; DropTemps(sc); }
        foreach (var a in args.Where(a => a.Output && a.Name != null && sc.Vars.ContainsKey(a.Name.ToLowerInvariant()))) a.Val = sc.Vars[a.Name.ToLowerInvariant()].Val;
        return 0;
    }

    /// <summary>Runs a stored procedure; output arguments get their new values.</summary>
    public int Call(string name, List<Arg> args)
    {
        Conv.DayFirst = DayFirst;
        name = name.Split('.').Last().Trim('[', ']', '"');
        if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            return ExecuteSql(Conv.Text(args[0].Val), args.Count > 1 ? Conv.Text(args[1].Val) : null, args.Skip(2).ToList());
        var proc = LoadProc(name) ?? throw new SqlError(2812, $"Could not find stored procedure '{name}'.");
        var sc = new Scope { InProc = true };
        // Named arguments are checked against the parameter list, but positional arguments past
        // the last parameter are ignored here, where SQL Server stops the call with error 8144 for
        // too many arguments.
        for (int i = 0; i < args.Count; i++)
            if (args[i].Name != null && args[i].Name.Length > 0 && !proc.Params.Any(p => p.name.Equals(args[i].Name, StringComparison.OrdinalIgnoreCase)))
                throw new SqlError(8145, $"{args[i].Name} is not a parameter for procedure {proc.Name}.");
        for (int i = 0; i < proc.Params.Count; i++)
        {
            var p = proc.Params[i];
            var a = args.FirstOrDefault(x => string.Equals(x.Name, p.name, StringComparison.OrdinalIgnoreCase)) ?? (i < args.Count && string.IsNullOrEmpty(args[i].Name) ? args[i] : null);
            object v;
            if (a != null && !a.Default) v = a.Val;
            else if (p.def != null) v = Eval(p.def, 0, p.def.Count, sc);
            else if (a != null && p.output) v = null;
            else throw new SqlError(201, $"Procedure or function '{proc.Name}' expects parameter '{p.name}', which was not supplied.");
            sc.Vars[p.name.ToLowerInvariant()] = new Var { Type = p.type, Val = Convert(p.type, v) };
        }
        depth++; bool nc = NoCount;
        try { RunList(proc.Body, sc); }
        catch (ReturnSignal) { }
        finally { depth--; NoCount = nc; DropTemps(sc); }
        for (int i = 0; i < proc.Params.Count; i++)
        {
            var p = proc.Params[i];
            var a = args.FirstOrDefault(x => string.Equals(x.Name, p.name, StringComparison.OrdinalIgnoreCase)) ?? (i < args.Count && string.IsNullOrEmpty(args[i].Name) ? args[i] : null);
            if (a != null && a.Output && p.output) a.Val = sc.Vars[p.name.ToLowerInvariant()].Val;
        }
        return sc.Ret == null ? 0 : (int)(long)Conv.To("int", sc.Ret);
    }

    Proc LoadProc(string name)
    {
        using var c = Db.CreateCommand(); c.CommandText = "SELECT body FROM __procs WHERE name = $n"; c.Parameters.AddWithValue("$n", name);
        if (c.ExecuteScalar() is not string body) return null;
        return ProcCache.GetOrAdd(body, b =>
        {
            var t = Lexer.Lex(b); int i = 0;
            while (!(t[i].Is("PROC") || t[i].Is("PROCEDURE"))) i++;
            i++;
            var pr = new Proc { Name = ObjName(t, ref i) };
            if (i < t.Count && t[i].IsOp("(")) i++;
            while (i < t.Count && t[i].Kind == K.Var)
            {
                string pn = t[i++].Text; if (t[i].Is("AS")) i++;
                int ts = i; while (i < t.Count && !(t[i].IsOp(",") || t[i].IsOp("=") || t[i].IsOp(")") || t[i].Kind == K.Word && (t[i].Up is "OUTPUT" or "OUT" or "AS" or "WITH" or "READONLY" or "VARYING")))
                    i = t[i].IsOp("(") ? Lexer.Match(t, i, t.Count) + 1 : i + 1;
                string type = Rewriter.TypeText(t, ts, i); List<Tok> def = null; bool outp = false;
                if (i < t.Count && t[i].IsOp("=")) { i++; int ds = i; while (i < t.Count && !(t[i].IsOp(",") || t[i].IsOp(")") || t[i].Kind == K.Word && (t[i].Up is "OUTPUT" or "OUT" or "AS" or "WITH" or "READONLY"))) i++; def = t.GetRange(ds, i - ds); }
                while (i < t.Count && t[i].Kind == K.Word && t[i].Up is "OUTPUT" or "OUT" or "READONLY" or "VARYING") { if (!t[i].Is("READONLY") && !t[i].Is("VARYING")) outp = true; i++; }
                if (i < t.Count && t[i].IsOp(",")) i++;
                pr.Params.Add((pn, type, def, outp));
            }
            if (i < t.Count && t[i].IsOp(")")) i++;
            while (i < t.Count && !t[i].Is("AS")) i++;
            pr.Body = Parser.Parse(t.GetRange(i + 1, t.Count - i - 1));
            return pr;
        });
    }

    static string ObjName(List<Tok> t, ref int i)
    {
        string n = t[i++].Text;
        while (i + 1 < t.Count && t[i].IsOp(".")) { i++; n = t[i].IsOp(".") ? n : t[i++].Text; }
        return n;
    }

    // ---------- statements ----------
    void RunList(List<Stmt> list, Scope sc) { foreach (var s in list) if (Run(s, sc) != 0) return; }

    /// <summary>Returns 0 to go on, 1 for BREAK, 2 for CONTINUE.</summary>
    int Run(Stmt s, Scope sc)
    {
        switch (s)
        {
            case SBlock b:
                foreach (var x in b.Body) { int f = Run(x, sc); if (f != 0) return f; }
                return 0;
            case SIf i:
                if (Cond(i.Cond, sc)) return Run(i.Then, sc);
                return i.Else == null ? 0 : Run(i.Else, sc);
            case SWhile w:
                for (int n = 0; Cond(w.Cond, sc); n++)
                {
                    // A WHILE loop that has run more than a million times ends with error 50000 in
                    // this stub; SQL Server sets no limit on the number of iterations.
                    if (n > 1_000_000) throw new SqlError(50000, "WHILE loop ran too long.");
                    if (Run(w.Body, sc) == 1) break;
                }
                return 0;
            case STry tr:
                try { return Run(tr.Try, sc); }
                catch (SqlError e) { sc.Err = e; lastError = e.Number; return Run(tr.Catch, sc); }
            default:
                try { return Simple(((SSimple)s).T, sc); }
                catch (SqliteException e) { throw Map(e); }
        }
    }

    static SqlError Map(SqliteException e)
    {
        if (Funcs.Pending is SqlError p) { Funcs.Pending = null; return p; }
        string m = e.Message.Replace("SQLite Error " + e.SqliteErrorCode + ": ", "").Trim('\'', ' ', '.');
        if (m.StartsWith("no such table: ")) return new SqlError(208, $"Invalid object name '{m[15..]}'.");
        if (m.StartsWith("no such column: ")) return new SqlError(207, $"Invalid column name '{m[16..]}'.");
        if (m.StartsWith("no such function: ")) return new SqlError(195, $"'{m[18..]}' is not a recognized built-in function name.");
        // Every UNIQUE failure becomes 2627, SQL Server's number for a PRIMARY KEY or UNIQUE
        // constraint; SQL Server reports a duplicate in a unique index, such as CREATE UNIQUE
        // INDEX makes, as 2601 instead.
        if (m.StartsWith("UNIQUE constraint failed")) return new SqlError(2627, $"Violation of PRIMARY KEY or UNIQUE KEY constraint. Cannot insert duplicate key ({m[25..]}).", 14);
        if (m.StartsWith("NOT NULL constraint failed")) return new SqlError(515, $"Cannot insert the value NULL into column '{m[28..]}'; column does not allow nulls. INSERT fails.");
        if (m.StartsWith("FOREIGN KEY")) return new SqlError(547, "The statement conflicted with a FOREIGN KEY constraint.");
        if (m.Contains("syntax error")) return new SqlError(102, "Incorrect syntax: " + m, 15);
        return new SqlError(50000, m);
    }

    RwCtx Ctx(Scope sc) => new()
    {
        Catalog = Catalog, Catalogs = Catalogs,
        VarType = n => sc.Vars.TryGetValue(n, out var v) ? v.Type : null
    };

    SqliteCommand Cmd(string sql, RwCtx cx, Scope sc)
    {
        if (Debug) Console.Error.WriteLine("sqlite> " + sql);
        var c = Db.CreateCommand(); c.CommandText = sql;
        foreach (var n in cx.Used)
        {
            object v = n switch
            {
                "@__identity" => identity, "@__rowcount" => rowCount, "@__error" => (long)lastError, "@__fetch_status" => (long)fetchStatus,
                "@__trancount" => (long)TranCount, "@__errmsg" => sc.Err?.Message, "@__errnum" => sc.Err == null ? null : (object)(long)sc.Err.Number,
                _ => sc.Vars[n].Val
            };
            c.Parameters.AddWithValue(n, v ?? DBNull.Value);
        }
        return c;
    }

    object Eval(List<Tok> t, int a, int b, Scope sc)
    {
        var cx = Ctx(sc); string e = Rewriter.Rw(t, a, b, cx);
        using var c = Cmd("SELECT " + e, cx, sc);
        var v = c.ExecuteScalar();
        return v is DBNull ? null : v;
    }

    bool Cond(List<Tok> t, Scope sc)
    {
        var cx = Ctx(sc); string e = Rewriter.Rw(t, cx);
        using var c = Cmd($"SELECT CASE WHEN {e} THEN 1 ELSE 0 END", cx, sc);
        return (long)c.ExecuteScalar() == 1;
    }

    static object Convert(string type, object v)
    {
        if (v == null || v is DBNull || type == "table") return null;
        if (v is DateTime d) v = Conv.Str(d);
        else if (v is bool bo) v = bo ? 1L : 0L;
        else if (v is decimal m) v = (double)m;
        else if (v is int or short or byte) v = System.Convert.ToInt64(v);
        else if (v is Guid g) v = g.ToString().ToUpperInvariant();
        return type is null or "" or "sql_variant" ? v : Conv.To(type, v);
    }

    void Assign(Scope sc, string name, object v)
    {
        if (!sc.Vars.TryGetValue(name.ToLowerInvariant(), out var var)) throw new SqlError(137, $"Must declare the scalar variable \"{name}\".", 15);
        var.Val = Convert(var.Type, v);
    }

    void Done(ushort curCmd, long count, bool withCount = true) =>
        Out.Done(depth > 0, (ushort)(0x01 | (withCount && !NoCount ? 0x10 : 0)), curCmd, count);

    static int Find(List<Tok> t, int from, Func<Tok, bool> f)
    {
        for (int i = from; i < t.Count; i++)
        {
            if (t[i].IsOp("(")) { i = Lexer.Match(t, i, t.Count); continue; }
            if (t[i].Is("CASE")) { i = Lexer.MatchCase(t, i, t.Count); continue; }
            if (f(t[i])) return i;
        }
        return -1;
    }

    static List<(int a, int b)> Split(List<Tok> t, int a, int b)
    {
        var r = new List<(int, int)>(); int st = a;
        for (int i = a; i < b; i++)
        {
            if (t[i].IsOp("(")) i = Lexer.Match(t, i, b);
            else if (t[i].Is("CASE")) i = Lexer.MatchCase(t, i, b);
            else if (t[i].IsOp(",")) { r.Add((st, i)); st = i + 1; }
        }
        if (b > a) r.Add((st, b));
        return r;
    }

    int Simple(List<Tok> t, Scope sc)
    {
        string k = t[0].Up;
        switch (k)
        {
            case "SELECT" or "WITH": Select(t, sc); return 0;
            case "INSERT" or "UPDATE" or "DELETE": Dml(t, sc); return 0;
            case "DECLARE": Declare(t, sc); return 0;
            case "SET": Set(t, sc); return 0;
            case "RETURN": sc.Ret = t.Count > 1 ? Eval(t, 1, t.Count, sc) : null; throw new ReturnSignal();
            case "BREAK": return 1;
            case "CONTINUE": return 2;
            case "EXEC" or "EXECUTE": Exec(t, sc); return 0;
            case "PRINT": Out.Info(Conv.Text(Eval(t, 1, t.Count, sc)) ?? ""); return 0;
            case "RAISERROR":
                {
                    int close = Lexer.Match(t, 1, t.Count); var a = Split(t, 2, close);
                    string msg = Conv.Text(Eval(t, a[0].a, a[0].b, sc)) ?? "";
                    long sev = a.Count > 1 ? (long)Conv.To("int", Eval(t, a[1].a, a[1].b, sc)) : 16;
                    for (int i = 3; i < a.Count; i++)
                    {
                        var v = Conv.Text(Eval(t, a[i].a, a[i].b, sc)) ?? "(null)";
                        // A doubled %% is skipped but stays as two characters in the text, where
                        // SQL Server prints one percent sign; any other placeholder, whatever its
                        // width or type letter, is replaced by the argument's text.
                        int at = msg.IndexOf('%'); while (at >= 0 && at + 1 < msg.Length && msg[at + 1] == '%') at = msg.IndexOf('%', at + 2);
                        if (at < 0) break;
                        int end = at + 1; while (end < msg.Length && !char.IsLetter(msg[end])) end++;
                        msg = msg[..at] + v + msg[Math.Min(msg.Length, end + 1)..];
                    }
                    if (sev <= 10) { Out.Info(msg); return 0; }
                    // Severities above 18 are lowered to 18 and raised as an ordinary error,
                    // unlike SQL Server, where 19 and up need WITH LOG and 20 and up end the
                    // connection.
                    throw new SqlError(50000, msg, (byte)Math.Min(sev, 18));
                }
            case "THROW":
                // A bare THROW rethrows the scope's last caught error even after its CATCH block
                // has ended, because sc.Err is never cleared, unlike SQL Server, which allows a
                // bare THROW only inside CATCH.
                if (t.Count == 1) throw sc.Err ?? new SqlError(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block.");
                {
                    var a = Split(t, 1, t.Count);
                    throw new SqlError((int)(long)Conv.To("int", Eval(t, a[0].a, a[0].b, sc)), Conv.Text(Eval(t, a[1].a, a[1].b, sc)));
                }
            case "BEGIN": Begin(); return 0;
            case "COMMIT": Commit(); return 0;
            case "ROLLBACK": Rollback(); return 0;
            // SAVE TRANSACTION, USE, GRANT, DENY and REVOKE do nothing: USE does not change the
            // catalog, and as no savepoint exists, a later ROLLBACK naming one rolls back the
            // whole transaction, unlike SQL Server.
            case "SAVE" or "USE" or "GRANT" or "DENY" or "REVOKE": return 0;
            case "CREATE" or "ALTER" or "DROP" or "TRUNCATE": Ddl(t, sc); return 0;
            case "OPEN":
                {
                    string n = t[1].Text; if (!cursorDecl.TryGetValue(n, out var q)) throw new SqlError(16916, $"A cursor with the name '{n}' does not exist.");
                    // OPEN runs the cursor's query once and holds all its rows, so FETCH never
                    // sees later changes to the tables, as with a STATIC cursor, whatever options
                    // the DECLARE gave, unlike SQL Server's dynamic or keyset cursors.
                    var cx = Ctx(sc); using var c = Cmd(Rewriter.Rw(q, cx), cx, sc); var rows = new List<object[]>();
                    using (var r = c.ExecuteReader()) while (r.Read()) { var row = new object[r.FieldCount]; r.GetValues(row); rows.Add(row); }
                    cursors[n] = rows; cursorPos[n] = 0; return 0;
                }
            case "FETCH":
                {
                    int i = 1; while (t[i].Kind == K.Word && t[i].Up is "NEXT" or "FROM" or "GLOBAL") i++;
                    string n = t[i].Text; int into = Find(t, i, x => x.Is("INTO"));
                    if (!cursors.TryGetValue(n, out var rows)) throw new SqlError(16917, $"Cursor is not open.");
                    int pos = cursorPos[n];
                    if (pos >= rows.Count) { fetchStatus = -1; return 0; }
                    cursorPos[n] = pos + 1; fetchStatus = 0;
                    var vars = Split(t, into + 1, t.Count);
                    for (int j = 0; j < vars.Count; j++) Assign(sc, t[vars[j].a].Text, rows[pos][j] is DBNull ? null : rows[pos][j]);
                    return 0;
                }
            case "CLOSE": cursors.Remove(t[1].Text); return 0;
            case "DEALLOCATE": cursors.Remove(t[1].Text); cursorDecl.Remove(t[1].Text); return 0;
            default: throw new SqlError(102, $"Incorrect syntax near '{t[0].Text}'.", 15);
        }
    }

    public void Begin()
    {
        // BEGIN IMMEDIATE takes SQLite's write lock on the whole database file at once, so another
        // session's write waits up to the busy timeout even on different rows, unlike SQL Server's
        // row and page locks.
        if (TranCount++ == 0) { Raw("BEGIN IMMEDIATE"); Out.Tran(8); }
    }
    public void Commit()
    {
        if (TranCount == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        if (--TranCount == 0) { Raw("COMMIT"); Out.Tran(9); }
    }
    public void Rollback()
    {
        if (TranCount == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        TranCount = 0; Raw("ROLLBACK"); Out.Tran(10);
    }

    void Select(List<Tok> t, Scope sc)
    {
        int sel = t[0].Is("SELECT") ? 0 : Find(t, 1, x => x.Is("SELECT"));
        int s = sel + 1;
        while (s < t.Count && (t[s].Is("DISTINCT") || t[s].Is("ALL"))) s++;
        if (s < t.Count && t[s].Is("TOP")) s += t[s + 1].IsOp("(") ? Lexer.Match(t, s + 1, t.Count) - s + 1 : 2;
        // SELECT @a = expr, ... : assignment, no result set
        if (s + 1 < t.Count && t[s].Kind == K.Var && !t[s].Text.StartsWith("@@") && t[s + 1].Kind == K.Op && t[s + 1].Text is "=" or "+=" or "-=")
        {
            int end = Find(t, s, x => x.Kind == K.Word && x.Up is "FROM" or "WHERE" or "GROUP" or "ORDER" or "HAVING" or "UNION");
            if (end < 0) end = t.Count;
            var items = Split(t, s, end); var q = new List<Tok>(t.GetRange(0, s)); var targets = new List<(string, string)>();
            foreach (var (a, b) in items)
            {
                if (q.Count > s) q.Add(new Tok(K.Op, ","));
                targets.Add((t[a].Text, t[a + 1].Text));
                if (t[a + 1].Text != "=") { q.Add(t[a]); q.Add(new Tok(K.Op, t[a + 1].Text[..1])); q.Add(new Tok(K.Op, "(")); q.AddRange(t.GetRange(a + 2, b - a - 2)); q.Add(new Tok(K.Op, ")")); }
                else q.AddRange(t.GetRange(a + 2, b - a - 2));
            }
            q.AddRange(t.GetRange(end, t.Count - end));
            var cx = Ctx(sc); using var c = Cmd(Rewriter.Rw(q, cx), cx, sc);
            long n = 0; object[] last = null;
            using (var r = c.ExecuteReader()) while (r.Read()) { last = new object[r.FieldCount]; r.GetValues(last); n++; }
            if (last != null) for (int i = 0; i < targets.Count; i++) Assign(sc, targets[i].Item1, last[i] is DBNull ? null : last[i]);
            rowCount = n; Done(0xC1, n, false);
            return;
        }
        int into = Find(t, sel, x => x.Is("INTO"));
        if (into > 0)
        {   // SELECT ... INTO table FROM ...
            string name = t[into + 1].Text; var q = new List<Tok>(t); q.RemoveRange(into, 2);
            var cx = Ctx(sc); string sql = Rewriter.Rw(q, cx);
            using var c = Cmd($"CREATE {(name.StartsWith('#') ? "TEMP " : "")}TABLE {Rewriter.Ident(name)} AS {sql}", cx, sc);
            c.ExecuteNonQuery();
            if (name.StartsWith('#')) sc.TempTables.Add(name);
            using var cnt = Cmd($"SELECT count(*) FROM {Rewriter.Ident(name)}", cx, sc);
            rowCount = (long)cnt.ExecuteScalar(); Done(0xC1, rowCount);
            return;
        }
        var ctx = Ctx(sc); string text = Rewriter.Rw(t, ctx);
        using (var c = Cmd(text, ctx, sc))
        using (var r = c.ExecuteReader())
        {
            if (r.FieldCount == 0) { rowCount = r.RecordsAffected; Done(0xC5, rowCount); return; }   // WITH ... UPDATE/DELETE
            var cols = new List<ColInfo>(); var decls = DeclTypes(r);
            for (int i = 0; i < r.FieldCount; i++)
            {
                string decl = decls[i];
                Hint h = ctx.Front != null && i < ctx.Front.Count ? ctx.Front[i]
                    : ctx.Back != null && ctx.Back.Count > 0 && r.FieldCount - i <= ctx.Back.Count ? ctx.Back[ctx.Back.Count - (r.FieldCount - i)] : null;
                cols.Add(new ColInfo { Name = h != null && h.Unnamed ? "" : r.GetName(i), Decl = decl, Hint = h?.Type });
            }
            var rows = new List<object[]>();
            while (r.Read()) { var row = new object[r.FieldCount]; r.GetValues(row); rows.Add(row); }
            rowCount = rows.Count;
            Out.Result(cols, rows);
        }
        Done(0xC1, rowCount);
    }

    /// <summary>Declared column types (with length/precision) of a result's columns that come straight from a table.</summary>
    string[] DeclTypes(SqliteDataReader r)
    {
        var res = new string[r.FieldCount]; var cache = new Dictionary<string, Dictionary<string, string>>();
        System.Data.DataTable st;
        try { st = r.GetSchemaTable(); } catch { return res; }
        for (int i = 0; i < r.FieldCount && i < st.Rows.Count; i++)
        {
            var row = st.Rows[i];
            if (row["BaseTableName"] is not string tn || row["BaseColumnName"] is not string cn) continue;
            string db = row["BaseCatalogName"] as string ?? "main", key = db + "." + tn;
            if (!cache.TryGetValue(key, out var map))
            {
                map = new(StringComparer.OrdinalIgnoreCase);
                using var c = Db.CreateCommand(); c.CommandText = $"PRAGMA {Rewriter.Ident(db)}.table_info({Rewriter.Ident(tn)})";
                using var x = c.ExecuteReader(); while (x.Read()) map[x.GetString(1)] = x.GetString(2);
                cache[key] = map;
            }
            res[i] = map.GetValueOrDefault(cn);
        }
        return res;
    }

    void Dml(List<Tok> t, Scope sc)
    {
        t = new List<Tok>(t); string k = t[0].Up; ushort cmd = k switch { "INSERT" => 0xC3, "DELETE" => 0xC4, _ => 0xC5 };
        string sql;
        var cx = Ctx(sc);
        if (k == "INSERT")
        {
            if (!t[1].Is("INTO")) t.Insert(1, new Tok(K.Word, "INTO"));
            int ex = Find(t, 2, x => x.Is("EXEC") || x.Is("EXECUTE"));
            if (ex > 0) { InsertExec(t, ex, sc); return; }
            sql = Rewriter.Rw(t, cx);
        }
        else if (k == "UPDATE") sql = Update(t, cx);
        else
        {
            int i = 1; if (t[i].Is("FROM")) i++;
            int from2 = Find(t, i, x => x.Is("FROM"));
            if (from2 > 0)
            {   // DELETE alias FROM table alias JOIN ... WHERE ...
                string alias = t[i].Text; var refs = FromRefs(t, from2 + 1, Where(t, from2));
                var target = refs.FirstOrDefault(r => r.alias.Equals(alias, StringComparison.OrdinalIgnoreCase)) ?? refs[0];
                var q = new List<Tok> { new(K.Word, "SELECT"), new(K.Word, alias), new(K.Op, "."), new(K.Word, "rowid") };
                q.AddRange(t.GetRange(from2, t.Count - from2));
                sql = $"DELETE FROM {Rewriter.Ident(target.table)} WHERE rowid IN ({Rewriter.Rw(q, cx)})";
            }
            else { if (i == 1) t.Insert(1, new Tok(K.Word, "FROM")); sql = Rewriter.Rw(t, cx); }
        }
        using var c = Cmd(sql, cx, sc);
        long n = c.ExecuteNonQuery();
        // After any INSERT that adds rows, the value read back as @__identity becomes SQLite's
        // last inserted rowid, even for a table with no identity column, where SQL Server gives no
        // identity value.
        if (k == "INSERT" && n > 0) { using var id = Db.CreateCommand(); id.CommandText = "SELECT last_insert_rowid()"; identity = id.ExecuteScalar(); }
        rowCount = n; Done(cmd, n);
    }

    void InsertExec(List<Tok> t, int ex, Scope sc)
    {
        var rows = new List<object[]>(); var saved = Out; Out = new Capture(rows);
        try { Exec(t.GetRange(ex, t.Count - ex), sc); } finally { Out = saved; }
        var cx = Ctx(sc); string head = Rewriter.Rw(t, 0, ex, cx);
        foreach (var row in rows)
        {
            using var c = Cmd(head + " VALUES (" + string.Join(",", row.Select((_, i) => "$v" + i)) + ")", cx, sc);
            for (int i = 0; i < row.Length; i++) c.Parameters.AddWithValue("$v" + i, row[i] ?? DBNull.Value);
            c.ExecuteNonQuery();
        }
        rowCount = rows.Count; Done(0xC3, rows.Count);
    }

    sealed class Capture(List<object[]> rows) : IOut
    {
        public void Result(List<ColInfo> cols, List<object[]> r) => rows.AddRange(r);
        public void Done(bool inProc, ushort status, ushort curCmd, long count) { }
        public void Info(string msg) { }
        public void Tran(byte envType) { }
    }

    static int Where(List<Tok> t, int from) { int w = Find(t, from + 1, x => x.Kind == K.Word && x.Up is "WHERE" or "OPTION"); return w < 0 ? t.Count : w; }

    sealed class Ref { public string table, alias; public int a, b; public List<Tok> on; public bool first; }

    /// <summary>The table references of a FROM clause: name, alias, and the ON condition that joined it.</summary>
    static List<Ref> FromRefs(List<Tok> t, int a, int b)
    {
        var refs = new List<Ref>(); int i = a;
        while (i < b)
        {
            int st = i;
            while (i < b && t[i].Kind == K.Word && t[i].Up is "INNER" or "LEFT" or "RIGHT" or "FULL" or "OUTER" or "CROSS" or "JOIN") i++;
            if (i < b && t[i].IsOp(",")) { i++; continue; }
            int ns = i; string table;
            if (t[i].IsOp("(")) { i = Lexer.Match(t, i, b) + 1; table = null; }
            else { table = t[i].Text; i++; while (i + 1 < b && t[i].IsOp(".")) { i++; if (!t[i].IsOp(".")) table = t[i++].Text; } }
            if (i < b && t[i].Is("AS")) i++;
            string alias = table;
            if (i < b && t[i].IsName && !(t[i].Kind == K.Word && t[i].Up is "ON" or "INNER" or "LEFT" or "RIGHT" or "FULL" or "CROSS" or "JOIN" or "WITH" or "WHERE")) alias = t[i++].Text;
            if (i + 1 < b && t[i].Is("WITH") && t[i + 1].IsOp("(")) i = Lexer.Match(t, i + 1, b) + 1;
            else if (i < b && t[i].IsOp("(")) i = Lexer.Match(t, i, b) + 1;
            List<Tok> on = null;
            if (i < b && t[i].Is("ON"))
            {
                int os = ++i;
                while (i < b && !t[i].IsOp(",") && !(t[i].Kind == K.Word && t[i].Up is "INNER" or "LEFT" or "RIGHT" or "FULL" or "CROSS" or "JOIN"))
                    i = t[i].IsOp("(") ? Lexer.Match(t, i, b) + 1 : t[i].Is("CASE") ? Lexer.MatchCase(t, i, b) + 1 : i + 1;
                on = t.GetRange(os, i - os);
            }
            refs.Add(new Ref { table = table, alias = alias ?? "", a = st, b = i, on = on, first = refs.Count == 0 });
        }
        return refs;
    }

    string Update(List<Tok> t, RwCtx cx)
    {
        int set = Find(t, 1, x => x.Is("SET"));
        // SET a.col = ... -> SET col = ...
        for (int i = set + 1; i + 3 < t.Count; i++)
            if ((i == set + 1 || t[i - 1].IsOp(",")) && t[i].IsName && t[i + 1].IsOp(".") && t[i + 2].IsName && t[i + 3].IsOp("=")) { t.RemoveRange(i, 2); }
            else if (t[i].IsOp("(")) i = Lexer.Match(t, i, t.Count);
            else if (t[i].Is("FROM") || t[i].Is("WHERE")) break;
        int from = Find(t, set, x => x.Is("FROM"));
        string target = t[set - 1].Text;
        if (from < 0) return Rewriter.Rw(t, cx);
        int where = Where(t, from);
        var refs = FromRefs(t, from + 1, where);
        var me = refs.FirstOrDefault(r => r.alias.Equals(target, StringComparison.OrdinalIgnoreCase)) ?? refs.FirstOrDefault(r => target.Equals(r.table, StringComparison.OrdinalIgnoreCase));
        if (me == null) return Rewriter.Rw(t, cx);
        var q = new List<Tok> { t[0], new(K.Word, me.table), new(K.Word, "AS"), new(K.Word, me.alias) };
        q.AddRange(t.GetRange(set, from - set));
        var conds = new List<List<Tok>>();
        var rest = refs.Where(r => r != me).ToList();
        if (me.on != null) conds.Add(me.on);
        if (rest.Count > 0)
        {
            q.Add(new Tok(K.Word, "FROM"));
            for (int i = 0; i < rest.Count; i++)
            {
                var r = rest[i]; int a = r.a;
                if (i == 0) { while (t[a].Kind == K.Word && t[a].Up is "INNER" or "LEFT" or "RIGHT" or "FULL" or "OUTER" or "CROSS" or "JOIN") a++; }
                else if (r.first || t[a].Kind != K.Word) q.Add(new Tok(K.Op, ","));
                int b = r.b;
                if (i == 0 && r.on != null) { conds.Add(r.on); b -= r.on.Count + 1; }
                q.AddRange(t.GetRange(a, b - a));
            }
        }
        q.Add(new Tok(K.Word, "WHERE"));
        var all = conds.Select(c => c.Prepend(new Tok(K.Op, "(")).Append(new Tok(K.Op, ")"))).ToList();
        if (where < t.Count && t[where].Is("WHERE")) all.Add(new[] { new Tok(K.Op, "(") }.Concat(t.GetRange(where + 1, t.Count - where - 1)).Append(new Tok(K.Op, ")")));
        if (all.Count == 0) all.Add(new[] { new Tok(K.Num, "1") });
        for (int i = 0; i < all.Count; i++) { if (i > 0) q.Add(new Tok(K.Word, "AND")); q.AddRange(all[i]); }
        return Rewriter.Rw(q, cx);
    }

    void Declare(List<Tok> t, Scope sc)
    {
        if (t.Count > 2 && t[1].Kind == K.Word && (t[2].Is("CURSOR") || t[2].Is("INSENSITIVE") || t[2].Is("SCROLL")))
        {
            int f = Find(t, 2, x => x.Is("FOR"));
            int end = Find(t, f + 1, x => x.Is("FOR")); // FOR READ ONLY / FOR UPDATE
            cursorDecl[t[1].Text] = t.GetRange(f + 1, (end < 0 ? t.Count : end) - f - 1);
            return;
        }
        foreach (var (a, b) in Split(t, 1, t.Count))
        {
            string name = t[a].Text.ToLowerInvariant(); int i = a + 1;
            if (i < b && t[i].Is("AS")) i++;
            // A table variable becomes a SQLite temp table, so a ROLLBACK also undoes its rows, or
            // even its creation inside the transaction, whereas SQL Server leaves a table
            // variable's rows as they were when a transaction rolls back.
            if (t[i].Is("TABLE"))
            {
                sc.Vars[name] = new Var { Type = "table" };
                CreateTable(name, t, i + 1, b, true); sc.TempTables.Add(name);
                continue;
            }
            int eq = i; while (eq < b && !t[eq].IsOp("=")) eq++;
            string type = Rewriter.TypeText(t, i, eq);
            if (type is "varchar" or "nvarchar" or "char" or "nchar") type += "(1)";
            sc.Vars[name] = new Var { Type = type };
            if (eq < b) Assign(sc, name, Eval(t, eq + 1, b, sc));
        }
    }

    void Set(List<Tok> t, Scope sc)
    {
        if (t[1].Kind == K.Var)
        {
            string op = t[2].Text;
            object v = Eval(t, 3, t.Count, sc);
            if (op != "=")
            {
                object cur = sc.Vars.TryGetValue(t[1].Text.ToLowerInvariant(), out var var) ? var.Val : throw new SqlError(137, $"Must declare the scalar variable \"{t[1].Text}\".", 15);
                var l = new List<Tok> { t[1], new(K.Op, op[..1]), new(K.Op, "(") }; l.AddRange(t.Skip(3)); l.Add(new Tok(K.Op, ")"));
                v = op == "+=" ? Funcs.Add(cur, v) : Eval(l, 0, l.Count, sc);
            }
            Assign(sc, t[1].Text, v);
            return;
        }
        string opt = t[1].Up;
        string val = t.Count > 2 ? t[^1].Text.ToUpperInvariant() : "";
        // Of the SET options only NOCOUNT, DATEFORMAT and LANGUAGE take effect here; others such
        // as XACT_ABORT, ANSI_NULLS or TRANSACTION ISOLATION LEVEL are accepted and ignored,
        // unlike SQL Server.
        if (opt == "NOCOUNT") NoCount = val == "ON";
        else if (opt == "DATEFORMAT") Conv.DayFirst = DayFirst = val.StartsWith('D');
        else if (opt == "LANGUAGE") Conv.DayFirst = DayFirst = val is "BRITISH" or "FRENCH" or "GERMAN" or "ITALIAN" or "SPANISH";
    }

    void Exec(List<Tok> t, Scope sc)
    {
        int i = 1;
        if (t[i].IsOp("("))
        {   // EXEC ('dynamic sql')
            int close = Lexer.Match(t, i, t.Count);
            string sql = Conv.Text(Eval(t, i + 1, close, sc)) ?? "";
            var inner = new Scope();
            // The dynamic batch gets a scope that is not a procedure's, so DropTemps removes only
            // its table variables and a #table it creates lives on after it, unlike SQL Server,
            // which drops such a #table when the EXEC ends.
            try { RunList(Parser.Parse(Lexer.Lex(sql)), inner); } catch (ReturnSignal) { } finally { DropTemps(inner); }
            return;
        }
        string rcVar = null;
        if (t[i].Kind == K.Var && t[i + 1].IsOp("=")) { rcVar = t[i].Text; i += 2; }
        string name;
        if (t[i].Kind == K.Var) name = Conv.Text(sc.Vars[t[i++].Text.ToLowerInvariant()].Val);
        else name = ObjName(t, ref i);
        var args = new List<Arg>(); var outVars = new List<(Arg, string)>();
        foreach (var (a0, b0) in Split(t, i, t.Count))
        {
            int a = a0, b = b0; var arg = new Arg();
            if (t[a].Kind == K.Var && a + 1 < b && t[a + 1].IsOp("=")) { arg.Name = t[a].Text; a += 2; }
            if (b - 1 > a && (t[b - 1].Is("OUTPUT") || t[b - 1].Is("OUT"))) { arg.Output = true; b--; }
            if (b - a == 1 && t[a].Is("DEFAULT")) arg.Default = true;
            else if (b - a == 1 && t[a].Kind == K.Word && !t[a].Is("NULL")) arg.Val = t[a].Text;   // bare word = string
            else arg.Val = Eval(t, a, b, sc);
            if (arg.Output && t[a].Kind == K.Var) outVars.Add((arg, t[a].Text));
            args.Add(arg);
        }
        int rc = Call(name, args);
        foreach (var (arg, v) in outVars) Assign(sc, v, arg.Val);
        if (rcVar != null) Assign(sc, rcVar, (long)rc);
    }

    void DropTemps(Scope sc)
    {   // table variables end with their batch or procedure; #tables made by a procedure end with it
        foreach (var n in sc.TempTables.Where(n => n.StartsWith('@') || sc.InProc)) try { Raw("DROP TABLE IF EXISTS temp." + Rewriter.Ident(n)); } catch { }
    }

    // ---------- DDL ----------
    void Ddl(List<Tok> t, Scope sc)
    {
        int i = 1; bool orAlter = false;
        if (t[0].Is("CREATE") && t[1].Is("OR") && t[2].Is("ALTER")) { i = 3; orAlter = true; }
        string what = t[i].Up;
        // TRUNCATE TABLE only deletes the rows, so an identity column's AUTOINCREMENT counter goes
        // on from its last value, unlike SQL Server, which resets the identity seed.
        if (t[0].Is("TRUNCATE")) { int j = 2; string tn = ObjName(t, ref j); Raw($"DELETE FROM {Rewriter.Ident(tn)}"); return; }
        if (what is "PROC" or "PROCEDURE")
        {
            int j = i + 1; string name = ObjName(t, ref j);
            if (t[0].Is("DROP"))
            {
                if (t[j - 1].Is("EXISTS") || t[i + 1].Is("IF")) { j = i + 3; name = ObjName(t, ref j); }
                // Dropping a procedure that does not exist succeeds silently here, where SQL
                // Server raises error 3701 unless IF EXISTS is given; DROP VIEW below behaves the
                // same way.
                Raw($"DELETE FROM __procs WHERE name = {Rewriter.Lit(name)}"); return;
            }
            var body = string.Join(" ", t.Select(x => x.ToString()));
            using var c = Db.CreateCommand();
            // ALTER PROCEDURE on a name not yet stored creates the procedure here, where SQL
            // Server reports an invalid object name; a plain CREATE of a stored name fails on the
            // primary key and becomes error 2714.
            c.CommandText = (t[0].Is("ALTER") || orAlter ? "INSERT OR REPLACE" : "INSERT") + " INTO __procs(name, body) VALUES ($n, $b)";
            c.Parameters.AddWithValue("$n", name); c.Parameters.AddWithValue("$b", body);
            try { c.ExecuteNonQuery(); }
            catch (SqliteException) { throw new SqlError(2714, $"There is already an object named '{name}' in the database."); }
            return;
        }
        var cx = Ctx(sc);
        if (what == "TABLE" && t[0].Is("CREATE")) { int j = i + 1; string name = ObjName(t, ref j); CreateTable(name, t, j, t.Count, name.StartsWith('#')); if (name.StartsWith('#')) sc.TempTables.Add(name); return; }
        if (what == "VIEW")
        {
            int j = i + 1; string name = ObjName(t, ref j);
            if (t[0].Is("DROP")) { Raw("DROP VIEW IF EXISTS " + Rewriter.Ident(name)); return; }
            int asAt = Find(t, j, x => x.Is("AS"));
            if (t[0].Is("ALTER") || orAlter) Raw("DROP VIEW IF EXISTS " + Rewriter.Ident(name));
            var q = t.GetRange(asAt + 1, t.Count - asAt - 1);
            Raw($"CREATE VIEW {Rewriter.Ident(name)} AS {Rewriter.Rw(q, cx)}");
            return;
        }
        if (t[0].Is("CREATE") && Find(t, 1, x => x.Is("INDEX")) is int ix && ix > 0)
        {
            bool unique = t.Take(ix).Any(x => x.Is("UNIQUE"));
            string iname = t[ix + 1].Text; int on = ix + 3; string table = ObjName(t, ref on);
            int close = Lexer.Match(t, on, t.Count);
            var cols = Rewriter.Rw(t, on + 1, close, cx);
            // SQLite index names are unique per database, not per table as in SQL Server, so the
            // index is stored as table_index; DROP INDEX rebuilds that name from either the
            // table.index form or the index ON table form.
            Raw($"CREATE {(unique ? "UNIQUE " : "")}INDEX IF NOT EXISTS {Rewriter.Ident(table + "_" + iname)} ON {Rewriter.Ident(table)} ({cols})");
            return;
        }
        if (t[0].Is("DROP") && what == "INDEX")
        {
            foreach (var (a, b) in Split(t, i + 1, t.Count))
            {
                var p = t.GetRange(a, b - a).Where(x => x.IsName && !x.Is("IF") && !x.Is("EXISTS") && !x.Is("ON")).Select(x => x.Text).Where(x => !x.Equals("dbo", StringComparison.OrdinalIgnoreCase)).ToList();
                string n = p.Count > 1 ? (t.GetRange(a, b - a).Any(x => x.Is("ON")) ? p[1] + "_" + p[0] : p[0] + "_" + p[1]) : p[0];
                Raw("DROP INDEX IF EXISTS " + Rewriter.Ident(n));
            }
            return;
        }
        if (t[0].Is("DROP") && what == "TABLE")
        {
            int j = i + 1; bool ifx = false;
            if (t[j].Is("IF")) { j += 2; ifx = true; }
            foreach (var (a, b) in Split(t, j, t.Count))
            {
                int q = a; string n = ObjName(t, ref q);
                if (!ifx) { using var c = Db.CreateCommand(); c.CommandText = "SELECT count(*) FROM (SELECT name FROM sqlite_master UNION ALL SELECT name FROM sqlite_temp_master) WHERE name = $n COLLATE NOCASE"; c.Parameters.AddWithValue("$n", n); if ((long)c.ExecuteScalar() == 0) throw new SqlError(3701, $"Cannot drop the table '{n}', because it does not exist or you do not have permission."); }
                Raw("DROP TABLE IF EXISTS " + Rewriter.Ident(n));
            }
            return;
        }
        if (t[0].Is("ALTER") && what == "TABLE")
        {
            int j = i + 1; string table = ObjName(t, ref j);
            if (t[j].Is("ADD") && !(t[j + 1].Is("CONSTRAINT") || t[j + 1].Is("PRIMARY") || t[j + 1].Is("FOREIGN") || t[j + 1].Is("UNIQUE") || t[j + 1].Is("CHECK") || t[j + 1].Is("DEFAULT")))
            {
                foreach (var (a, b) in Split(t, j + 1, t.Count)) Raw($"ALTER TABLE {Rewriter.Ident(table)} ADD COLUMN {ColumnDef(t, a, b, out _)}");
                return;
            }
            if (t[j].Is("DROP") && t[j + 1].Is("COLUMN"))
            {
                foreach (var (a, b) in Split(t, j + 2, t.Count)) Raw($"ALTER TABLE {Rewriter.Ident(table)} DROP COLUMN {Rewriter.Ident(t[a].Text)}");
                return;
            }
            return; // constraints, ALTER COLUMN, CHECK/NOCHECK: not kept by the stand-in
        }
        // CREATE or ALTER TRIGGER and the other listed kinds are accepted and do nothing in this
        // stub, so a trigger's body never runs, unlike SQL Server.
        if (what is "TRIGGER" or "STATISTICS" or "SCHEMA" or "USER" or "LOGIN" or "ROLE" or "SYNONYM" or "TYPE") return;
        throw new SqlError(50000, $"The SQL Server stand-in does not support {t[0].Up} {what}.");
    }

    static readonly string[] Tails = { "CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL", "SPARSE", "FILESTREAM", "PERSISTED", "NOT FOR REPLICATION" };

    /// <summary>Column definition with SQL Server type kept as the declared type; identity becomes the rowid.</summary>
    string ColumnDef(List<Tok> t, int a, int b, out bool identity) => ColumnDef(t, a, b, out identity, out _);
    string ColumnDef(List<Tok> t, int a, int b, out bool identity, out string type)
    {
        string name = t[a].Text; int i = a + 1; identity = false; type = null;
        if (i < b && t[i].Is("AS")) return Rewriter.Ident(name) + " AS " + Rewriter.Rw(t, i + 1, b, new RwCtx { Catalog = Catalog });
        int ts = i; i++;
        if (i < b && t[i].IsOp("(")) i = Lexer.Match(t, i, b) + 1;
        type = Rewriter.TypeText(t, ts, i).Replace("(max)", "(-1)");
        var rest = new List<Tok>();
        for (; i < b; i++)
        {
            // The seed and increment of IDENTITY(seed, increment) are skipped, so the column
            // counts from 1 by 1 as SQLite's AUTOINCREMENT does, whatever values SQL Server would
            // use.
            if (t[i].Is("IDENTITY")) { identity = true; if (i + 1 < b && t[i + 1].IsOp("(")) i = Lexer.Match(t, i + 1, b); continue; }
            if (t[i].Is("COLLATE")) { i++; continue; }
            if (t[i].Kind == K.Word && Tails.Contains(t[i].Up)) continue;
            if (t[i].Is("NOT") && i + 2 < b && t[i + 1].Is("FOR")) { i += 2; continue; }
            if (t[i].Is("DEFAULT") && i + 2 < b && t[i + 1].Kind == K.Word && t[i + 2].IsOp("("))
            {   // DEFAULT getdate() -> DEFAULT (getdate())
                int close = Lexer.Match(t, i + 2, b); rest.Add(t[i]); rest.Add(new Tok(K.Op, "("));
                rest.AddRange(t.GetRange(i + 1, close - i)); rest.Add(new Tok(K.Op, ")")); i = close; continue;
            }
            rest.Add(t[i]);
        }
        if (identity)
        {
            rest.RemoveAll(x => x.Is("PRIMARY") || x.Is("KEY"));
            return $"{Rewriter.Ident(name)} INTEGER PRIMARY KEY AUTOINCREMENT {Rewriter.Rw(rest, new RwCtx { Catalog = Catalog })}";
        }
        string b0 = type.Split('(')[0];
        // Char and text columns compare case-insensitively through COLLATE NOCASE, which folds
        // only ASCII letters, while SQL Server's case-insensitive collations fold other letters
        // too.
        string coll = b0.Contains("char") || b0.Contains("text") || b0 == "sysname" ? " COLLATE NOCASE" : b0.Contains("date") ? " COLLATE TSQLDATE" : "";
        return $"{Rewriter.Ident(name)} {type}{coll} {Rewriter.Rw(rest, new RwCtx { Catalog = Catalog })}";
    }

    void CreateTable(string name, List<Tok> t, int a, int b, bool temp)
    {
        int open = a; while (!t[open].IsOp("(")) open++;
        int close = Lexer.Match(t, open, b);
        var defs = new List<string>(); bool identity = false; var pending = new List<(int, int)>(); var dates = new List<(string col, string type)>();
        foreach (var (x, y) in Split(t, open + 1, close))
        {
            if (t[x].Kind == K.Word && t[x].Up is "CONSTRAINT" or "PRIMARY" or "UNIQUE" or "FOREIGN" or "CHECK" or "INDEX") { pending.Add((x, y)); continue; }
            defs.Add(ColumnDef(t, x, y, out bool id, out string ty)); identity |= id;
            ty = ty?.Split('(')[0];
            if (ty is "datetime" or "date" or "smalldatetime" or "datetime2") dates.Add((t[x].Text, ty));
        }
        foreach (var (x, y) in pending)
        {
            var c = t.GetRange(x, y - x).Where(z => !(z.Kind == K.Word && Tails.Contains(z.Up))).ToList();
            int w = c.FindIndex(z => z.Is("WITH")); if (w >= 0 && w + 1 < c.Count && c[w + 1].IsOp("(")) c.RemoveRange(w, Lexer.Match(c, w + 1, c.Count) - w + 1);
            if (c.Count > 2 && c[^2].Is("ON") && c[^1].Text.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase)) c.RemoveRange(c.Count - 2, 2);
            if (c.Any(z => z.Is("INDEX"))) continue;
            bool pk = c.Any(z => z.Is("PRIMARY"));
            // A table-level PRIMARY KEY is dropped when an identity column exists, because that
            // column has already become the INTEGER PRIMARY KEY; a key on other columns is then
            // not enforced, unlike SQL Server.
            if (pk && identity) continue;
            defs.Add(Rewriter.Rw(c, new RwCtx { Catalog = Catalog }));
        }
        Raw($"CREATE {(temp ? "TEMP " : "")}TABLE {Rewriter.Ident(name)} ({string.Join(", ", defs)})");
        foreach (var (col, ty) in dates)
        {   // dates are kept as 'yyyy-MM-dd HH:mm:ss.fff' whatever form they were written in
            string c = Rewriter.Ident(col), conv = $"tsql_convert('{ty}', NEW.{c})";
            foreach (var ev in new[] { "INSERT", "UPDATE OF " + c })
                Raw($"CREATE {(temp ? "TEMP " : "")}TRIGGER {Rewriter.Ident(name + "_" + col + "_" + ev[0])} AFTER {ev} ON {Rewriter.Ident(name)} " +
                    $"WHEN NEW.{c} COLLATE BINARY IS NOT {conv} BEGIN UPDATE {Rewriter.Ident(name)} SET {c} = {conv} WHERE rowid = NEW.rowid; END");
        }
    }
}
