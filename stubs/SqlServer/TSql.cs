// T-SQL -> SQLite: tokenizer, expression rewriter, and the SQL Server functions SQLite lacks.
using System.Globalization;
using System.Numerics;
using System.Text;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

public enum K { Word, Quoted, Str, Num, Blob, Var, Op }

public sealed class Tok
{
    public K Kind; public string Text; public bool N;
    public Tok(K k, string t) { Kind = k; Text = t; }
    public string Up => Kind == K.Word ? Text.ToUpperInvariant() : null;
    public bool Is(string w) => Kind == K.Word && string.Equals(Text, w, StringComparison.OrdinalIgnoreCase);
    public bool IsOp(string o) => Kind == K.Op && Text == o;
    public bool IsName => Kind == K.Word || Kind == K.Quoted;
    public override string ToString() => Kind switch
    {
        K.Str => (N ? "N'" : "'") + Text.Replace("'", "''") + "'",
        K.Quoted => "[" + Text.Replace("]", "]]") + "]",
        K.Blob => "0x" + Text,
        _ => Text
    };
}

/// <summary>Thrown for any error to report to the client as a TDS ERROR token.</summary>
public sealed class SqlError : Exception
{
    public int Number; public byte Class;
    public SqlError(int number, string msg, byte cls = 16) : base(msg) { Number = number; Class = cls; }
}

public static class Lexer
{
    public static List<Tok> Lex(string s)
    {
        var r = new List<Tok>(); int i = 0, n = s.Length;
        while (i < n)
        {
            char c = s[i];
            if (char.IsWhiteSpace(c)) { i++; continue; }
            if (c == '-' && i + 1 < n && s[i + 1] == '-') { while (i < n && s[i] != '\n') i++; continue; }
            if (c == '/' && i + 1 < n && s[i + 1] == '*')
            {
                int depth = 0;
                do
                {
                    if (s[i] == '/' && i + 1 < n && s[i + 1] == '*') { depth++; i += 2; }
                    else if (s[i] == '*' && i + 1 < n && s[i + 1] == '/') { depth--; i += 2; }
                    else i++;
                } while (i < n && depth > 0);
                continue;
            }
            if ((c == 'N' || c == 'n') && i + 1 < n && s[i + 1] == '\'') { var t = Quote(s, ref i, '\'', '\'', 1); t.N = true; r.Add(t); continue; }
            if (c == '\'') { r.Add(Quote(s, ref i, '\'', '\'', 0)); continue; }
            if (c == '[') { var t = Quote(s, ref i, '[', ']', 0); t.Kind = K.Quoted; r.Add(t); continue; }
            if (c == '"') { var t = Quote(s, ref i, '"', '"', 0); t.Kind = K.Quoted; r.Add(t); continue; }
            if (c == '0' && i + 1 < n && (s[i + 1] == 'x' || s[i + 1] == 'X'))
            {
                int st = i; i += 2; while (i < n && Uri.IsHexDigit(s[i])) i++;
                r.Add(new Tok(K.Blob, s.Substring(st + 2, i - st - 2))); continue;
            }
            if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(s[i + 1])))
            {
                int st = i; while (i < n && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                if (i < n && (s[i] == 'e' || s[i] == 'E') && i + 1 < n && (char.IsDigit(s[i + 1]) || ((s[i + 1] == '-' || s[i + 1] == '+') && i + 2 < n && char.IsDigit(s[i + 2]))))
                { i += 2; while (i < n && char.IsDigit(s[i])) i++; }
                r.Add(new Tok(K.Num, s.Substring(st, i - st))); continue;
            }
            if (c == '@' || c == '#' || c == '_' || char.IsLetter(c))
            {
                int st = i; i++;
                while (i < n && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '@' || s[i] == '#' || s[i] == '$')) i++;
                string w = s.Substring(st, i - st);
                r.Add(new Tok(c == '@' ? K.Var : K.Word, w)); continue;
            }
            string two = i + 1 < n ? s.Substring(i, 2) : "";
            if (two is "<=" or ">=" or "<>" or "!=" or "!<" or "!>" or "+=" or "-=" or "*=" or "/=" or "||") { r.Add(new Tok(K.Op, two)); i += 2; continue; }
            r.Add(new Tok(K.Op, c.ToString())); i++;
        }
        return r;
    }

    static Tok Quote(string s, ref int i, char open, char close, int skip)
    {
        i += skip + 1; var sb = new StringBuilder();
        while (i < s.Length)
        {
            if (s[i] == close) { if (i + 1 < s.Length && s[i + 1] == close) { sb.Append(close); i += 2; continue; } i++; return new Tok(K.Str, sb.ToString()); }
            sb.Append(s[i++]);
        }
        throw new SqlError(105, "Unclosed quotation mark after the character string '" + sb + "'.", 15);
    }

    public static int Match(List<Tok> t, int open, int end)
    {
        int d = 0;
        for (int i = open; i < end; i++)
        {
            if (t[i].IsOp("(")) d++;
            else if (t[i].IsOp(")") && --d == 0) return i;
        }
        throw new SqlError(102, "Incorrect syntax near '('.", 15);
    }

    /// <summary>Index of the END closing the CASE at i.</summary>
    public static int MatchCase(List<Tok> t, int i, int end)
    {
        int d = 0;
        for (; i < end; i++)
        {
            if (t[i].Is("CASE")) d++;
            else if (t[i].Is("END") && --d == 0) return i;
            else if (t[i].IsOp("(")) i = Match(t, i, end);
        }
        throw new SqlError(102, "Incorrect syntax near 'CASE'.", 15);
    }
}

/// <summary>Date/number conversions with SQL Server's rules and styles.</summary>
public static class Conv
{
    public const string Fmt = "yyyy-MM-dd HH:mm:ss.fff";
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    public static readonly DateTime Base = new(1900, 1, 1);
    [ThreadStatic] public static bool DayFirst;   // SET DATEFORMAT dmy

    public static bool IsNull(object v) => v == null || v is DBNull;
    public static string Str(DateTime d) => d.ToString(Fmt, Inv);

    public static string Text(object v) => v switch
    {
        null or DBNull => null,
        string s => s,
        double d => d.ToString("0.0###############", Inv).TrimEnd('0').TrimEnd('.'),
        decimal m => m.ToString(Inv),
        byte[] b => Encoding.Unicode.GetString(b),
        DateTime d => Str(d),
        bool b => b ? "1" : "0",
        _ => Convert.ToString(v, Inv)
    };

    public static bool TryNum(object v, out double d)
    {
        d = 0;
        switch (v)
        {
            case long l: d = l; return true;
            case int i: d = i; return true;
            case double x: d = x; return true;
            case decimal m: d = (double)m; return true;
            case bool b: d = b ? 1 : 0; return true;
            case string s: return double.TryParse(s.Trim(), NumberStyles.Float, Inv, out d);
        }
        return false;
    }

    static readonly string[] Iso = { "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF",
        "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.FFF", "yyyy/MM/dd", "yyyy/MM/dd HH:mm:ss", "yyyy.MM.dd" };
    static readonly string[] Times = { "", " HH:mm:ss", " HH:mm:ss.FFF", " HH:mm", " h:mm:ss tt", " h:mm tt", " h:mmtt", " hh:mm:ss:FFF" };

    public static DateTime? Date(object v, int style = -1)
    {
        switch (v)
        {
            case null or DBNull: return null;
            case DateTime d: return d;
            case long or int or double or decimal: TryNum(v, out var x); return Base.AddDays(x);
        }
        string s = Text(v).Trim();
        if (s.Length == 0) return Base;
        if (DateTime.TryParseExact(s, Iso, Inv, DateTimeStyles.AllowWhiteSpaces, out var r)) return r;
        bool dayFirst = style is 3 or 103 or 4 or 104 or 5 or 105 or 13 or 113 ? true : style is 1 or 101 or 10 or 110 ? false : DayFirst;
        foreach (var sep in new[] { "/", "-", "." })
            foreach (var t in Times)
                foreach (var y in new[] { "yyyy", "yy" })
                    if (DateTime.TryParseExact(s, (dayFirst ? "d" + sep + "M" + sep : "M" + sep + "d" + sep) + y + t, Inv, DateTimeStyles.AllowWhiteSpaces, out r)) return r;
        foreach (var f in new[] { "d MMM yyyy", "dd MMM yyyy", "MMM d yyyy", "MMM d, yyyy", "d-MMM-yyyy", "d MMM yy", "MMM d yyyy h:mmtt", "MMM d yyyy  h:mmtt", "d MMMM yyyy", "MMMM d, yyyy", "HH:mm:ss", "HH:mm" })
            foreach (var t in Times)
                if (DateTime.TryParseExact(s, f + t, Inv, DateTimeStyles.AllowWhiteSpaces, out r)) return f.StartsWith("HH") ? Base + r.TimeOfDay : r;
        if (DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, out r)) return r;
        throw new SqlError(241, "Conversion failed when converting date and/or time from character string.");
    }

    public static string FormatDate(DateTime d, int style) => style switch
    {
        1 => d.ToString("MM/dd/yy", Inv), 101 => d.ToString("MM/dd/yyyy", Inv),
        2 => d.ToString("yy.MM.dd", Inv), 102 => d.ToString("yyyy.MM.dd", Inv),
        3 => d.ToString("dd/MM/yy", Inv), 103 => d.ToString("dd/MM/yyyy", Inv),
        4 => d.ToString("dd.MM.yy", Inv), 104 => d.ToString("dd.MM.yyyy", Inv),
        5 => d.ToString("dd-MM-yy", Inv), 105 => d.ToString("dd-MM-yyyy", Inv),
        6 => d.ToString("dd MMM yy", Inv), 106 => d.ToString("dd MMM yyyy", Inv),
        7 => d.ToString("MMM dd, yy", Inv), 107 => d.ToString("MMM dd, yyyy", Inv),
        8 or 108 => d.ToString("HH:mm:ss", Inv),
        10 => d.ToString("MM-dd-yy", Inv), 110 => d.ToString("MM-dd-yyyy", Inv),
        11 => d.ToString("yy/MM/dd", Inv), 111 => d.ToString("yyyy/MM/dd", Inv),
        12 => d.ToString("yyMMdd", Inv), 112 => d.ToString("yyyyMMdd", Inv),
        13 or 113 => d.ToString("dd MMM yyyy HH:mm:ss:fff", Inv), 14 or 114 => d.ToString("HH:mm:ss:fff", Inv),
        20 or 120 => d.ToString("yyyy-MM-dd HH:mm:ss", Inv), 21 or 121 or 25 => d.ToString(Fmt, Inv),
        126 or 127 => d.ToString("yyyy-MM-ddTHH:mm:ss" + (d.Millisecond > 0 ? ".fff" : ""), Inv),
        9 or 109 => d.ToString("MMM dd yyyy  h:mm:ss:ffftt", Inv),
        _ => d.ToString("MMM dd yyyy ", Inv) + d.ToString("h:mmtt", Inv).PadLeft(7)
    };

    static bool LooksDate(string s) => s.Length == 23 && s[4] == '-' && s[7] == '-' && s[10] == ' ' && s[13] == ':' && s[19] == '.';

    /// <summary>CONVERT(type, v, style) / CAST(v AS type). Returns a SQLite-storable value.</summary>
    public static object To(string type, object v, int style = -1)
    {
        if (IsNull(v)) return null;
        string t = type.ToLowerInvariant().Replace(" ", ""); int p = t.IndexOf('(');
        string b = p < 0 ? t : t[..p]; int len = -2; int scale = 0;
        if (p >= 0)
        {
            var a = t[(p + 1)..].TrimEnd(')').Split(',');
            len = a[0] == "max" ? -1 : int.Parse(a[0], Inv);
            if (a.Length > 1) scale = int.Parse(a[1], Inv);
        }
        switch (b)
        {
            // Unlike SQL Server, which raises an arithmetic overflow error when the value is
            // outside the target type's range (for example 300 as tinyint), this stub applies no
            // range check and returns the full 64-bit value for int, smallint and tinyint alike.
            case "int" or "bigint" or "smallint" or "tinyint":
                if (v is string si)
                {
                    si = si.Trim();
                    if (long.TryParse(si, NumberStyles.AllowLeadingSign, Inv, out var l)) return l;
                    if (si.Length == 0) return 0L;
                    throw new SqlError(245, $"Conversion failed when converting the varchar value '{si}' to data type {b}.");
                }
                if (v is DateTime || (v is string sd && LooksDate(sd))) return (long)(Date(v).Value - Base).TotalDays;
                if (!TryNum(v, out var di)) throw new SqlError(245, $"Conversion failed when converting the value to data type {b}.");
                return (long)Math.Truncate(di);
            case "bit":
                if (v is string sb) { sb = sb.Trim(); if (sb.Equals("true", StringComparison.OrdinalIgnoreCase)) return 1L; if (sb.Equals("false", StringComparison.OrdinalIgnoreCase)) return 0L; }
                if (!TryNum(v, out var db)) throw new SqlError(245, $"Conversion failed when converting the value '{v}' to data type bit.");
                return db != 0 ? 1L : 0L;
            // For real, the double is returned unchanged, whereas SQL Server's real keeps only
            // single precision.
            case "decimal" or "numeric" or "money" or "smallmoney" or "float" or "real":
                if (!TryNum(v, out var d))
                    throw new SqlError(8114, $"Error converting data type varchar to {b}.");
                if (b is "decimal" or "numeric") return Math.Round(d, p < 0 ? 0 : scale, MidpointRounding.AwayFromZero);
                if (b is "money" or "smallmoney") return Math.Round(d, 4, MidpointRounding.AwayFromZero);
                return d;
            // SQL Server rounds smalldatetime to the minute and datetime to 1/300-second steps,
            // and shows datetime2 with up to seven fraction digits; this stub keeps whatever
            // milliseconds were parsed and always formats them with three digits.
            case "datetime" or "smalldatetime" or "datetime2" or "datetimeoffset":
                return Str(Date(v, style).Value);
            case "date": return Str(Date(v, style).Value.Date);
            // SQL Server's time type shows seven fractional digits by default (12:34:56.0000000);
            // this stub yields only hours, minutes and seconds and drops the fraction.
            case "time": return Date(v, style).Value.ToString("HH:mm:ss", Inv);
            // For nvarchar input SQL Server yields the UTF-16 bytes, and for an int it yields four
            // big-endian bytes (1 gives 0x00000001); this stub encodes strings as UTF-8 and every
            // number as eight BitConverter bytes in the machine's byte order.
            case "varbinary" or "binary" or "image":
                return v is byte[] ? v : v is string bs ? Encoding.UTF8.GetBytes(bs) : BitConverter.GetBytes(Convert.ToInt64(v));
            case "uniqueidentifier": return Guid.Parse(Text(v)).ToString().ToUpperInvariant();
            default: // character types
                string s;
                if (v is DateTime dt) s = FormatDate(dt, style);
                else if (v is string ds && LooksDate(ds) && (style >= 0 || len < 0 || len >= 19)) s = FormatDate(Date(ds).Value, style);
                else if (v is double dd && style < 0) s = Text(dd);
                else s = Text(v);
                if (len == -2) len = 30;
                return len > 0 && s.Length > len ? s[..len] : s;
        }
    }
}

/// <summary>Functions and collations registered on every SQLite connection.</summary>
public static class Funcs
{
    /// <summary>The SQL Server error a function raised inside SQLite, reported in place of SQLite's message.</summary>
    [ThreadStatic] public static SqlError Pending;
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    static object A(object[] a, int i) => i < a.Length && !Conv.IsNull(a[i]) ? a[i] : null;
    static long L(object v) { Conv.TryNum(v, out var d); return (long)d; }

    public static void Register(SqliteConnection c)
    {
        c.CreateCollation("TSQLDATE", (x, y) =>
        {
            DateTime? a = null, b = null;
            try { a = Conv.Date(x); b = Conv.Date(y); } catch (SqlError) { }
            return a != null && b != null ? a.Value.CompareTo(b.Value) : string.CompareOrdinal(x, y);
        });
        void F(string name, Func<object[], object> f, bool det = true) => c.CreateFunction<object>(name, a =>
        {
            try { return f(a) ?? DBNull.Value; }
            catch (SqlError e) { Pending = e; throw; }
        }, det);
        F("tsql_div", a =>
        {
            if (A(a, 0) == null || A(a, 1) == null) return null;
            if (a[0] is long x && a[1] is long y) return y == 0 ? throw new SqlError(8134, "Divide by zero error encountered.") : x / y;
            Conv.TryNum(a[0], out var p); Conv.TryNum(a[1], out var q);
            return q == 0 ? throw new SqlError(8134, "Divide by zero error encountered.") : p / q;
        });
        F("tsql_now", a => Conv.Str(DateTime.Now), false);
        F("tsql_utcnow", a => Conv.Str(DateTime.UtcNow), false);
        F("tsql_newid", a => Guid.NewGuid().ToString().ToUpperInvariant(), false);
        F("tsql_convert", a => Conv.To((string)a[0], A(a, 1), A(a, 2) == null ? -1 : (int)L(a[2])));
        F("tsql_tryconvert", a => { try { return Conv.To((string)a[0], A(a, 1), A(a, 2) == null ? -1 : (int)L(a[2])); } catch (SqlError) { return null; } });
        F("tsql_add", a => Add(A(a, 0), A(a, 1)));
        F("tsql_len", a => A(a, 0) == null ? null : (object)(long)Conv.Text(a[0]).TrimEnd(' ').Length);
        F("tsql_charindex", a =>
        {
            if (A(a, 0) == null || A(a, 1) == null) return null;
            int start = Math.Max(0, (int)(A(a, 2) == null ? 1 : L(a[2])) - 1); string s = Conv.Text(a[1]);
            return start > s.Length ? 0L : (object)(long)(s.IndexOf(Conv.Text(a[0]), start, StringComparison.OrdinalIgnoreCase) + 1);
        });
        // SQL Server raises an invalid-length error for a negative LEFT or RIGHT length; this stub
        // clamps the length to 0, so LEFT('abc', -1) gives an empty string.
        F("tsql_left", a => A(a, 0) == null ? null : Conv.Text(a[0]) is var s ? s[..(int)Math.Clamp(L(a[1]), 0, s.Length)] : null);
        F("tsql_right", a => A(a, 0) == null ? null : Conv.Text(a[0]) is var s ? s[(s.Length - (int)Math.Clamp(L(a[1]), 0, s.Length))..] : null);
        // SQL Server's REPLICATE and SPACE return NULL for a negative count; this stub clamps the
        // count to 0 and returns an empty string.
        F("tsql_replicate", a => A(a, 0) == null ? null : string.Concat(Enumerable.Repeat(Conv.Text(a[0]), (int)Math.Max(0, L(a[1])))));
        F("tsql_space", a => new string(' ', (int)Math.Max(0, L(a[0]))));
        F("tsql_stuff", a =>
        {
            if (A(a, 0) == null) return null; string s = Conv.Text(a[0]); int st = (int)L(a[1]) - 1, n = (int)L(a[2]);
            // SQL Server returns NULL when start is past the string's length. This stub still
            // accepts a start one past the end and appends there, so STUFF('abc', 4, 0, 'x') gives
            // 'abcx' rather than NULL.
            if (st < 0 || st > s.Length) return null;
            return s[..st] + (Conv.Text(A(a, 3)) ?? "") + s[Math.Min(s.Length, st + n)..];
        });
        F("tsql_concat", a => string.Concat(a.Select(x => Conv.Text(Conv.IsNull(x) ? null : x) ?? "")));
        F("tsql_isnumeric", a => A(a, 0) is var v && v != null && (v is long or double || double.TryParse(Conv.Text(v).Trim(), NumberStyles.Any, Inv, out _)) ? 1L : 0L);
        F("tsql_isdate", a => { try { return A(a, 0) is string s && s.Trim().Length > 0 && Conv.Date(s) != null ? 1L : 0L; } catch (SqlError) { return 0L; } });
        F("tsql_ceiling", a => A(a, 0) == null ? null : Math.Ceiling(Convert.ToDouble(a[0], Inv)));
        F("tsql_floor", a => A(a, 0) == null ? null : Math.Floor(Convert.ToDouble(a[0], Inv)));
        F("tsql_power", a => A(a, 0) == null ? null : Math.Pow(Convert.ToDouble(a[0], Inv), Convert.ToDouble(a[1], Inv)));
        // SQL Server rounds to the left of the decimal point for a negative length, so
        // ROUND(1234.5, -2) is 1200. Here Math.Max clamps the length to 0, and the same call gives
        // 1235.
        F("tsql_round", a => A(a, 0) == null ? null : A(a, 2) != null && L(a[2]) != 0
            ? Math.Truncate(Convert.ToDouble(a[0], Inv) * Math.Pow(10, L(a[1]))) / Math.Pow(10, L(a[1]))
            : Math.Round(Convert.ToDouble(a[0], Inv), (int)Math.Max(0, L(a[1])), MidpointRounding.AwayFromZero));
        F("tsql_dateadd", a =>
        {
            if (A(a, 1) == null || A(a, 2) == null) return null;
            var d = Conv.Date(a[2]).Value; Conv.TryNum(a[1], out var n); int k = (int)n;
            return Conv.Str(Part(a[0]) switch
            {
                "year" => d.AddYears(k), "quarter" => d.AddMonths(3 * k), "month" => d.AddMonths(k), "week" => d.AddDays(7 * k),
                "hour" => d.AddHours(k), "minute" => d.AddMinutes(k), "second" => d.AddSeconds(k), "millisecond" => d.AddMilliseconds(k),
                _ => d.AddDays(k)
            });
        });
        F("tsql_datediff", a =>
        {
            if (A(a, 1) == null || A(a, 2) == null) return null;
            DateTime x = Conv.Date(a[1]).Value, y = Conv.Date(a[2]).Value;
            return Part(a[0]) switch
            {
                "year" => (long)(y.Year - x.Year), "quarter" => (long)((y.Year * 4 + (y.Month - 1) / 3) - (x.Year * 4 + (x.Month - 1) / 3)),
                "month" => (long)(y.Year * 12 + y.Month - x.Year * 12 - x.Month),
                "week" => (long)Math.Floor(((y.Date - Conv.Base).TotalDays + 1) / 7) - (long)Math.Floor(((x.Date - Conv.Base).TotalDays + 1) / 7),
                "hour" => (long)Math.Floor((y - Conv.Base).TotalHours) - (long)Math.Floor((x - Conv.Base).TotalHours),
                "minute" => (long)Math.Floor((y - Conv.Base).TotalMinutes) - (long)Math.Floor((x - Conv.Base).TotalMinutes),
                "second" => (long)Math.Floor((y - Conv.Base).TotalSeconds) - (long)Math.Floor((x - Conv.Base).TotalSeconds),
                "millisecond" => (long)(y - x).TotalMilliseconds,
                _ => (long)(y.Date - x.Date).TotalDays
            };
        });
        F("tsql_datepart", a =>
        {
            if (A(a, 1) == null) return null;
            var d = Conv.Date(a[1]).Value;
            // Weekday and week always count Sunday as the first day. SQL Server does this only
            // under SET DATEFIRST 7, the us_english default, which this stub does not consult.
            return Part(a[0]) switch
            {
                "year" => d.Year, "quarter" => (d.Month - 1) / 3 + 1, "month" => d.Month, "dayofyear" => d.DayOfYear,
                "week" => (long)Inv.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday),
                "weekday" => (long)d.DayOfWeek + 1, "hour" => d.Hour, "minute" => d.Minute, "second" => d.Second,
                "millisecond" => d.Millisecond, _ => (object)(long)d.Day
            };
        });
        F("tsql_datename", a =>
        {
            if (A(a, 1) == null) return null;
            var d = Conv.Date(a[1]).Value;
            // Only month, weekday and year are named here, in English. Every other part, including
            // quarter, hour and minute, yields the day of the month, whereas SQL Server returns
            // the requested part in the session language.
            return Part(a[0]) switch { "month" => d.ToString("MMMM", Inv), "weekday" => d.DayOfWeek.ToString(), "year" => d.Year.ToString(), _ => d.Day.ToString() };
        });
        F("tsql_eomonth", a => A(a, 0) == null ? null : Conv.Date(a[0]).Value is var d ? Conv.Str(new DateTime(d.Year, d.Month, 1).AddMonths(1 + (int)(A(a, 1) == null ? 0 : L(a[1]))).AddDays(-1)) : null);
        // SQL Server's FORMAT takes an optional third culture argument and otherwise uses the
        // session language; this stub never reads a third argument and always formats with the
        // invariant culture.
        F("tsql_format", a =>
        {
            if (A(a, 0) == null) return null;
            string f = Conv.Text(a[1]);
            if (a[0] is string s) return Conv.Date(s).Value.ToString(f, Inv);
            Conv.TryNum(a[0], out var x); return x.ToString(f, Inv);
        });
        F("tsql_error", a => throw new SqlError((int)L(a[0]), Conv.Text(a[1])));
    }

    static string Part(object p)
    {
        string s = Conv.Text(p).ToLowerInvariant();
        return s switch
        {
            "yy" or "yyyy" or "year" => "year", "qq" or "q" or "quarter" => "quarter", "mm" or "m" or "month" => "month",
            "dy" or "y" or "dayofyear" => "dayofyear", "dd" or "d" or "day" => "day", "wk" or "ww" or "week" => "week",
            "dw" or "w" or "weekday" => "weekday", "hh" or "hour" => "hour", "mi" or "n" or "minute" => "minute",
            "ss" or "s" or "second" => "second", "ms" or "millisecond" => "millisecond", _ => s
        };
    }

    /// <summary>T-SQL '+': string concatenation when both sides are strings, else arithmetic.</summary>
    public static object Add(object a, object b)
    {
        if (a == null || b == null) return null;
        if (a is string sa && b is string sb) return sa + sb;
        if (a is string da && da.Length == 23 && da[4] == '-' && da[10] == ' ' && Conv.TryNum(b, out var nb) && !(b is string)) return Conv.Str(Conv.Date(da).Value.AddDays(nb));
        if (a is byte[] x && b is byte[] y) return x.Concat(y).ToArray();
        if (!Conv.TryNum(a, out var p) || !Conv.TryNum(b, out var q))
            throw new SqlError(245, $"Conversion failed when converting the varchar value '{(a is string ? a : b)}' to data type int.");
        if ((a is long || a is string) && (b is long || b is string) && p == Math.Floor(p) && q == Math.Floor(q)) return (long)p + (long)q;
        return p + q;
    }
}

public sealed class Hint { public string Type; public bool Unnamed; }

/// <summary>What the rewriter needs from the running scope.</summary>
public sealed class RwCtx
{
    public Func<string, string> VarType;          // declared type of @var ("table" for table variables), null if undeclared
    public HashSet<string> Used = new();          // SQLite parameter names used (e.g. "@x", "@__identity")
    public string Catalog = ""; public ICollection<string> Catalogs = Array.Empty<string>();
    public List<Hint> Front, Back;                // result column hints of the statement's first SELECT list
}

/// <summary>Rewrites a run of T-SQL tokens (an expression or a DML/SELECT statement) into SQLite SQL.</summary>
public sealed class Rewriter
{
    sealed class It { public string S; public char Kind = '?'; public Tok T; public string Type; public bool Kw, Op; }

    static readonly HashSet<string> Kw = new(StringComparer.OrdinalIgnoreCase) {
        "SELECT","FROM","WHERE","AND","OR","NOT","AS","ON","JOIN","INNER","LEFT","RIGHT","OUTER","FULL","CROSS","APPLY","GROUP","BY","ORDER",
        "HAVING","UNION","ALL","DISTINCT","INTO","VALUES","INSERT","UPDATE","DELETE","SET","WHEN","THEN","ELSE","END","IS","IN","EXISTS",
        "LIKE","BETWEEN","ASC","DESC","OVER","PARTITION","EXCEPT","INTERSECT","WITH","ESCAPE","OUTPUT","PRIMARY","KEY","CREATE","TABLE",
        "VIEW","INDEX","DROP","ALTER","ADD","CONSTRAINT","DEFAULT","REFERENCES","FOREIGN","UNIQUE","CHECK","OPTION","FOR","ROWS","RANGE",
        "PRECEDING","FOLLOWING","UNBOUNDED","CURRENT","ROW","TEMP","IF","LIMIT","OFFSET","NEXT","ONLY","FETCH","USING","ANY","SOME" };
    static readonly HashSet<string> Hints = new(StringComparer.OrdinalIgnoreCase) {
        "NOLOCK","READUNCOMMITTED","ROWLOCK","UPDLOCK","HOLDLOCK","NOWAIT","READPAST","TABLOCK","TABLOCKX","PAGLOCK","XLOCK","SERIALIZABLE","READCOMMITTED","REPEATABLEREAD","NOEXPAND","FORCESEEK" };
    static readonly HashSet<string> ListEnd = new(StringComparer.OrdinalIgnoreCase) {
        "FROM","INTO","WHERE","GROUP","ORDER","HAVING","UNION","EXCEPT","INTERSECT","OPTION","FOR" };

    readonly List<Tok> t; readonly RwCtx cx; bool hinted;
    Rewriter(List<Tok> toks, RwCtx ctx) { t = toks; cx = ctx; }

    public static string Rw(List<Tok> toks, int a, int b, RwCtx ctx) => new Rewriter(toks, ctx).Level(a, b, true).s;
    public static string Rw(List<Tok> toks, RwCtx ctx) => Rw(toks, 0, toks.Count, ctx);

    public static string Ident(string name) => "\"" + name.Replace("\"", "\"\"") + "\"";
    public static string Lit(string s) => "'" + s.Replace("'", "''") + "'";
    public static string TypeText(List<Tok> t, int a, int b) => string.Concat(t.Skip(a).Take(b - a).Select(x => x.Text)).ToLowerInvariant();

    /// <summary>The hint type of a declared SQL Server type name.</summary>
    static char KindOf(string type)
    {
        if (type == null) return '?';
        string b = type.Split('(')[0].ToLowerInvariant();
        return b.Contains("char") || b.Contains("text") || b == "sysname" ? 's' : b.Contains("date") ? 'd'
             : b is "int" or "bigint" or "smallint" or "tinyint" or "bit" or "decimal" or "numeric" or "float" or "real" or "money" ? 'n' : '?';
    }

    (string s, char kind) Level(int a, int b, bool top)
    {
        var its = new List<It>(); string limit = null;
        for (int i = a; i < b; i++)
        {
            var k = t[i];
            bool call = i + 1 < b && t[i + 1].IsOp("(");
            switch (k.Kind)
            {
                case K.Str: its.Add(new It { S = Lit(k.Text), Kind = 's', T = k }); continue;
                case K.Num: its.Add(new It { S = k.Text, Kind = 'n', T = k }); continue;
                case K.Blob: its.Add(new It { S = "X'" + (k.Text.Length % 2 == 1 ? "0" : "") + k.Text + "'", T = k }); continue;
                case K.Var: its.Add(VarItem(k.Text)); continue;
                case K.Op:
                    if (k.Text == "(")
                    {
                        int j = Lexer.Match(t, i, b);
                        // Table hints such as NOLOCK, together with a preceding WITH, are dropped
                        // from the output, so none of SQL Server's locking or isolation effects
                        // take place.
                        if (Enumerable.Range(i + 1, j - i - 1).All(x => t[x].IsOp(",") || (t[x].Kind == K.Word && Hints.Contains(t[x].Text))) && j > i + 1)
                        { if (its.Count > 0 && its[^1].Kw && its[^1].S == "WITH") its.RemoveAt(its.Count - 1); i = j; continue; }
                        var inner = Level(i + 1, j, false);
                        its.Add(new It { S = "(" + inner.s + ")", Kind = inner.kind }); i = j; continue;
                    }
                    its.Add(new It { S = k.Text switch { "!<" => ">=", "!>" => "<=", _ => k.Text }, Op = true, T = k }); continue;
            }
            // names and keywords
            if (i + 2 < b && k.IsName && t[i + 1].IsOp(".") && (t[i + 2].IsOp(".") || (t[i + 2].IsName && t[i + 2].Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) && i + 3 < b && t[i + 3].IsOp("."))))
            {   // catalog.dbo.name or catalog..name
                i += t[i + 2].IsOp(".") ? 2 : 3;
                if (!k.Text.Equals(cx.Catalog, StringComparison.OrdinalIgnoreCase) && cx.Catalogs.Contains(k.Text, StringComparer.OrdinalIgnoreCase))
                    its.Add(new It { S = Ident(k.Text) + "." });
                continue;
            }
            if (k.IsName && k.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) && i + 1 < b && t[i + 1].IsOp(".")) { i++; continue; }
            if (k.Kind == K.Quoted || k.Text.StartsWith('#')) { its.Add(new It { S = Ident(k.Text), T = k }); continue; }
            string u = k.Up;
            if (call && !Kw.Contains(u) && Lexer.Match(t, i + 1, b) is int hm && hm > i + 2 && Enumerable.Range(i + 2, hm - i - 2).All(x => t[x].IsOp(",") || (t[x].Kind == K.Word && Hints.Contains(t[x].Text))))
            { its.Add(new It { S = k.Text, T = k }); i = hm; continue; }   // table (NOLOCK)
            if (call && (!Kw.Contains(u) || u is "LEFT" or "RIGHT") && u is not ("CASE" or "TOP")) { i = Call(its, i, b); continue; }
            switch (u)
            {
                case "CASE":
                    {
                        int j = Lexer.MatchCase(t, i, b);
                        var inner = Level(i + 1, j, false);
                        bool str = Enumerable.Range(i + 1, j - i - 1).Any(x => (t[x].Is("THEN") || t[x].Is("ELSE")) && x + 1 < j && t[x + 1].Kind == K.Str && (x + 2 >= j || t[x + 2].Kind == K.Word));
                        its.Add(new It { S = "CASE " + inner.s + " END", Kind = str ? 's' : '?' }); i = j; continue;
                    }
                case "CURRENT_TIMESTAMP": its.Add(new It { S = "tsql_now()", Kind = 'd', Type = "datetime" }); continue;
                // Both COLLATE and the collation name after it are skipped, so comparisons keep
                // SQLite's own collation instead of the one SQL Server would apply.
                case "COLLATE": i++; continue;
                case "NULL": its.Add(new It { S = "NULL", T = k }); continue;
                case "TOP":
                    {
                        int j = i + 1; string n;
                        if (j >= b) throw new SqlError(102, "Incorrect syntax near 'TOP'.", 15);
                        if (t[j].IsOp("(")) { int m = Lexer.Match(t, j, b); n = "(" + Level(j + 1, m, false).s + ")"; j = m + 1; }
                        else { n = Level(j, j + 1, false).s; j++; }
                        // A PERCENT count sets no LIMIT, so TOP n PERCENT returns every row, and
                        // WITH TIES is skipped. TOP also becomes a LIMIT only right after SELECT,
                        // DISTINCT or ALL, so TOP in UPDATE or DELETE limits nothing, unlike SQL
                        // Server.
                        bool pct = j < b && t[j].Is("PERCENT"); if (pct) j++;
                        if (j + 1 < b && t[j].Is("WITH") && t[j + 1].Is("TIES")) j += 2;
                        if (!pct && its.Count > 0 && its[^1].Kw && its[^1].S is "SELECT" or "DISTINCT" or "ALL") limit = n;
                        i = j - 1; continue;
                    }
            }
            if (Kw.Contains(u)) its.Add(new It { S = u, Kw = true, T = k });
            else its.Add(new It { S = k.Text, T = k });
        }
        SelectLists(its, top);
        return Fold(its, limit);
    }

    It VarItem(string name)
    {
        string n = name.ToLowerInvariant();
        switch (n)
        {
            case "@@identity": cx.Used.Add("@__identity"); return new It { S = "@__identity", Kind = 'n', Type = "numeric(38,0)" };
            // SQL Server reports its real version, server name and session id here; this stub
            // returns these three fixed values for every connection.
            case "@@version": return new It { S = Lit("Microsoft SQL Server 2019 (stand-in on SQLite)"), Kind = 's' };
            case "@@servername": return new It { S = Lit("localhost"), Kind = 's' };
            case "@@spid": return new It { S = "51", Kind = 'n', Type = "smallint" };
        }
        if (n.StartsWith("@@")) { string p = "@__" + n[2..]; cx.Used.Add(p); return new It { S = p, Kind = 'n', Type = "int" }; }
        string type = cx.VarType?.Invoke(n) ?? throw new SqlError(137, $"Must declare the scalar variable \"{name}\".", 15);
        if (type == "table") return new It { S = Ident(n) };
        cx.Used.Add(n);
        return new It { S = n, Kind = KindOf(type), Type = type };
    }

    List<(int a, int b)> Args(int open, int close)
    {
        var r = new List<(int, int)>(); int st = open + 1;
        for (int i = open + 1; i < close; i++)
        {
            if (t[i].IsOp("(")) i = Lexer.Match(t, i, close);
            else if (t[i].Is("CASE")) i = Lexer.MatchCase(t, i, close);
            else if (t[i].IsOp(",")) { r.Add((st, i)); st = i + 1; }
        }
        if (close > open + 1) r.Add((st, close));
        return r;
    }

    int Call(List<It> its, int i, int b)
    {
        string name = t[i].Up; int open = i + 1, close = Lexer.Match(t, open, b);
        var args = Args(open, close);
        string A(int n) => Level(args[n].a, args[n].b, false).s;
        string All(int from = 0) => string.Join(", ", Enumerable.Range(from, args.Count - from).Select(A));
        string Part() => Lit(t[args[0].a].Text.Trim('\''));
        It R(string s, char kind = '?', string type = null) => new() { S = s, Kind = kind, Type = type };
        It it;
        switch (name)
        {
            case "ISNULL":
                {
                    var x = Level(args[0].a, args[0].b, false); var y = Level(args[1].a, args[1].b, false);
                    it = R($"ifnull({x.s}, {y.s})", x.kind == 's' || y.kind == 's' ? 's' : x.kind); break;
                }
            case "GETDATE" or "SYSDATETIME" or "CURRENT_TIMESTAMP": it = R("tsql_now()", 'd', "datetime"); break;
            case "GETUTCDATE" or "SYSUTCDATETIME": it = R("tsql_utcnow()", 'd', "datetime"); break;
            case "NEWID": it = R("tsql_newid()", 's', "uniqueidentifier"); break;
            case "SCOPE_IDENTITY": cx.Used.Add("@__identity"); it = R("@__identity", 'n', "numeric(38,0)"); break;
            case "IDENT_CURRENT": it = R($"(SELECT seq FROM sqlite_sequence WHERE name = {A(0)} COLLATE NOCASE)", 'n', "numeric(38,0)"); break;
            case "ERROR_MESSAGE": cx.Used.Add("@__errmsg"); it = R("@__errmsg", 's', "nvarchar(4000)"); break;
            case "ERROR_NUMBER": cx.Used.Add("@__errnum"); it = R("@__errnum", 'n', "int"); break;
            // SQL Server reports the caught error's actual severity, state, line and procedure;
            // this stub always gives 16, 1, 0 and NULL, and only ERROR_MESSAGE and ERROR_NUMBER
            // come from the caught error.
            case "ERROR_SEVERITY": it = R("16", 'n', "int"); break;
            case "ERROR_STATE": it = R("1", 'n', "int"); break;
            case "ERROR_LINE": it = R("0", 'n', "int"); break;
            case "ERROR_PROCEDURE": it = R("NULL", 's'); break;
            case "DB_NAME": it = R(Lit(cx.Catalog), 's', "nvarchar(128)"); break;
            // SQL Server's HOST_NAME and APP_NAME return the client's workstation and application
            // names, and the user functions return the login or user name; this stub gives 'dbo'
            // for all six.
            case "USER_NAME" or "SUSER_NAME" or "SUSER_SNAME" or "CURRENT_USER" or "HOST_NAME" or "APP_NAME": it = R("'dbo'", 's', "nvarchar(128)"); break;
            // SQL Server returns the object's numeric id; this stub returns 1 whenever a table,
            // view, index, trigger or stored procedure of that name exists, and NULL otherwise.
            case "OBJECT_ID":
                {
                    string n = Level(args[0].a, args[0].b, false).s;
                    it = R($"(SELECT 1 FROM (SELECT name FROM sqlite_master UNION ALL SELECT name FROM sqlite_temp_master UNION ALL SELECT name FROM __procs) " +
                           $"WHERE name = replace(replace(replace(replace(replace({n}, 'tempdb..', ''), 'dbo.', ''), '[', ''), ']', ''), '\"', '') COLLATE NOCASE LIMIT 1)", 'n', "int");
                    break;
                }
            case "LEN": it = R($"tsql_len({A(0)})", 'n', "int"); break;
            // SQL Server counts two bytes per character for nvarchar; this stub counts the UTF-8
            // bytes of the SQLite value, so DATALENGTH(N'abc') gives 3 rather than 6.
            case "DATALENGTH": it = R($"length(CAST({A(0)} AS BLOB))", 'n', "int"); break;
            case "CHARINDEX": it = R($"tsql_charindex({All()})", 'n', "int"); break;
            // SQL Server matches PATINDEX patterns with the %, _ and [ ] wildcards; this stub only
            // removes the % signs and searches for the remaining text, case-insensitively.
            case "PATINDEX": it = R($"tsql_charindex(replace({A(0)}, '%', ''), {A(1)})", 'n', "int"); break;
            case "SUBSTRING": it = R($"substr({All()})", 's'); break;
            case "LEFT": it = R($"tsql_left({All()})", 's'); break;
            case "RIGHT": it = R($"tsql_right({All()})", 's'); break;
            case "LTRIM" or "RTRIM" or "UPPER" or "LOWER" or "REPLACE" or "TRIM": it = R($"{name.ToLowerInvariant()}({All()})", 's'); break;
            case "REPLICATE" or "SPACE" or "STUFF" or "CONCAT" or "FORMAT" or "DATENAME":
                it = R($"tsql_{name.ToLowerInvariant()}({(name == "DATENAME" ? Part() + ", " + A(1) : All())})", 's'); break;
            // SQL Server's STR right-justifies its result to a default length of 10 and rounds to
            // 0 decimals, so STR(123) is '       123'. This stub casts only the first argument to
            // text and ignores any length or decimals arguments.
            case "STR": it = R($"CAST({A(0)} AS TEXT)", 's'); break;
            case "ISNUMERIC" or "ISDATE" or "CEILING" or "FLOOR" or "POWER":
                it = R($"tsql_{name.ToLowerInvariant()}({All()})", 'n', name.StartsWith("IS") ? "int" : null); break;
            case "ROUND": it = R($"tsql_round({All()})", 'n'); break;
            case "COUNT" or "COUNT_BIG": it = R($"count({All()})", 'n', name == "COUNT" ? "int" : "bigint"); break;
            case "DATEADD": it = R($"tsql_dateadd({Part()}, {A(1)}, {A(2)})", 'd', "datetime"); break;
            case "DATEDIFF": it = R($"tsql_datediff({Part()}, {A(1)}, {A(2)})", 'n', "int"); break;
            case "DATEPART": it = R($"tsql_datepart({Part()}, {A(1)})", 'n', "int"); break;
            case "DAY" or "MONTH" or "YEAR": it = R($"tsql_datepart('{name.ToLowerInvariant()}', {A(0)})", 'n', "int"); break;
            case "EOMONTH": it = R($"tsql_eomonth({All()})", 'd', "datetime"); break;
            case "CONVERT" or "TRY_CONVERT":
                {
                    string ty = TypeText(t, args[0].a, args[0].b);
                    string f = name == "CONVERT" ? "tsql_convert" : "tsql_tryconvert";
                    it = R($"{f}({Lit(ty)}, {A(1)}{(args.Count > 2 ? ", " + A(2) : "")})", KindOf(ty), ty); break;
                }
            case "CAST" or "TRY_CAST":
                {
                    int asAt = Enumerable.Range(open + 1, close - open - 1).Last(x => t[x].Is("AS"));
                    string ty = TypeText(t, asAt + 1, close);
                    it = R($"{(name == "CAST" ? "tsql_convert" : "tsql_tryconvert")}({Lit(ty)}, {Level(open + 1, asAt, false).s})", KindOf(ty), ty); break;
                }
            default:
                it = R($"{t[i].Text}({All()})", name is "MAX" or "MIN" or "COALESCE" or "NULLIF" or "IIF" ? '?' : name is "SUM" or "AVG" or "ABS" ? 'n' : '?');
                break;
        }
        its.Add(it);
        return close;
    }

    void SelectLists(List<It> its, bool top)
    {
        for (int i = 0; i < its.Count; i++)
        {
            if (!(its[i].Kw && its[i].S == "SELECT")) continue;
            int s = i + 1;
            while (s < its.Count && its[s].Kw && its[s].S is "DISTINCT" or "ALL") s++;
            int e = s; while (e < its.Count && !(its[e].Kw && ListEnd.Contains(its[e].S))) e++;
            var segs = new List<List<It>> { new() };
            for (int j = s; j < e; j++) if (its[j].Op && its[j].S == ",") segs.Add(new()); else segs[^1].Add(its[j]);
            var outp = new List<It>(); var hints = new List<Hint>(); int star = -1, lastStar = -1;
            for (int n = 0; n < segs.Count; n++)
            {
                var g = segs[n]; bool alias = false;
                if (g.Count > 2 && g[0].T != null && (g[0].T.IsName || g[0].T.Kind == K.Str) && !g[0].Kw && g[1].Op && g[1].S == "=")
                { var name = g[0]; g = g.Skip(2).Append(new It { S = "AS", Kw = true }).Append(new It { S = Ident(name.T.Text) }).ToList(); alias = true; }
                else if (g.Count >= 2 && g[^1].T != null && (g[^1].T.IsName || g[^1].T.Kind == K.Str) && !g[^1].Kw && (g[^2].Kw && g[^2].S == "AS" || !(g[^2].Op || g[^2].Kw)))
                { alias = true; if (g[^1].T.Kind == K.Str) g[^1] = new It { S = Ident(g[^1].T.Text) }; }
                bool isStar = g.Count > 0 && g[^1].Op && g[^1].S == "*" && (g.Count == 1 || g[^2].S == ".");
                if (isStar) { if (star < 0) star = n; lastStar = n; }
                var core = alias ? g.Take(g.Count - (g.Count > 2 && g[^2].Kw ? 2 : 1)).ToList() : g;
                bool plainName = core.All(x => x.S == "." || (x.T != null && x.T.IsName && !x.Kw) || x.S.EndsWith('.'));
                // T-SQL names an output column t.c "c" for ORDER BY (also of a UNION); SQLite only by an alias.
                if (!alias && !isStar && plainName && g.Count > 1 && g[^1].T != null) g = g.Append(new It { S = "AS", Kw = true }).Append(new It { S = Ident(g[^1].T.Text) }).ToList();
                hints.Add(new Hint { Type = core.Count == 1 ? core[0].Type : null, Unnamed = !alias && !plainName && !isStar });
                if (n > 0) outp.Add(new It { S = ",", Op = true });
                outp.AddRange(g);
            }
            its.RemoveRange(s, e - s); its.InsertRange(s, outp);
            if (top && !hinted)
            {
                hinted = true;
                cx.Front = star < 0 ? hints : hints.Take(star).ToList();
                cx.Back = star < 0 ? new() : hints.Skip(lastStar + 1).ToList();
            }
            i = s + outp.Count - 1;
        }
    }

    /// <summary>Turns T-SQL '+' into '||' (strings) or tsql_add (unknown), and renders the items.</summary>
    (string, char) Fold(List<It> its, string limit)
    {
        var sb = new StringBuilder(); char only = its.Count == 1 ? its[0].Kind : '?';
        int i = 0;
        while (i < its.Count)
        {
            if (Boundary(its[i])) { Emit(sb, its[i].S); i++; continue; }
            int e = i; while (e < its.Count && !Boundary(its[e])) e++;
            // operands split by binary + / -
            var ops = new List<string>(); var parts = new List<List<It>> { new() };
            for (int j = i; j < e; j++)
            {
                var x = its[j];
                if (x.Op && x.S is "+" or "-" && parts[^1].Count > 0 && !(parts[^1][^1].Op && parts[^1][^1].S != ")")) { ops.Add(x.S); parts.Add(new()); }
                else parts[^1].Add(x);
            }
            if (!ops.Contains("+") && !(ops.Count > 0 && Kind(parts[0]) == 'd')) { if (its.Skip(i).Take(e - i).Any(x => x.Op && x.S == "/")) Emit(sb, string.Join(" ", parts.Select((x, n) => (n > 0 ? ops[n - 1] + " " : "") + Join(x)))); else for (int j = i; j < e; j++) Emit(sb, its[j].S); }
            else
            {
                string acc = Join(parts[0]); char ak = Kind(parts[0]);
                for (int p = 0; p < ops.Count; p++)
                {
                    string x = Join(parts[p + 1]); char xk = Kind(parts[p + 1]);
                    if (ops[p] == "-" && ak == 'd') acc = $"tsql_add({acc}, -({x}))";   // datetime - days
                    else if (ops[p] == "-") { acc = $"({acc} - {x})"; ak = 'n'; }
                    else if (ak == 's' || xk == 's') { acc = $"({acc} || {x})"; ak = 's'; }
                    else if (ak == 'n' && xk == 'n') acc = $"({acc} + {x})";
                    else { acc = $"tsql_add({acc}, {x})"; ak = '?'; }
                }
                Emit(sb, acc); if (i == 0 && e == its.Count) only = ak;
            }
            i = e;
        }
        if (limit != null) sb.Append(" LIMIT ").Append(limit);
        return (sb.ToString(), only);
    }

    static bool Boundary(It x) => x.Kw || (x.Op && x.S is "," or "=" or "<" or ">" or "<=" or ">=" or "<>" or "!=" or ";");
    static char Kind(List<It> p) => p.Count == 1 ? p[0].Kind : p.Any(x => x.Op && x.S is "*" or "/" or "%") ? 'n' : p.Count == 3 && p[1].S == "." ? p[2].Kind : '?';
    static string Join(List<It> p)
    {
        var sb = new StringBuilder();
        for (int i = 0; i < p.Count; i++)
        {
            if (p[i].Op && p[i].S == "/" && i > 0 && i + 1 < p.Count)
            {   // T-SQL division raises on zero
                string left = sb.ToString(); sb.Clear(); int j = i + 1; var r = new StringBuilder();
                do Emit(r, p[j++].S); while (j < p.Count && (p[j - 1].Op || p[j].S == "." || p[j - 1].S == "."));
                sb.Append($"tsql_div({left}, {r})"); i = j - 1; continue;
            }
            Emit(sb, p[i].S);
        }
        return p.Count > 1 ? "(" + sb + ")" : sb.ToString();
    }
    static void Emit(StringBuilder sb, string s)
    {
        if (sb.Length > 0 && s != "." && s != "," && sb[^1] != '.') sb.Append(' ');
        sb.Append(s);
    }
}
