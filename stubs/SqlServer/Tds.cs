// TDS 7.4 server side: packets, PRELOGIN, LOGIN7, SQL batches, RPC, transaction requests, result tokens.
using System.Buffers.Binary;
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

/// <summary>A TDS type: what COLMETADATA / RPC parameters describe.</summary>
public sealed class TI
{
    public byte Type; public int Len; public byte Prec, Scale; public byte[] Coll; public bool Fixed;
    public bool Plp => Len == 0xFFFF && Type is 0xA5 or 0xA7 or 0xAD or 0xAF or 0xE7 or 0xEF || Type == 0xF1;
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };   // Latin1_General_CI_AS, LCID 1033
    public static TI Int(int len) => new() { Type = 0x26, Len = len };
    public static TI NVarChar(bool max) => new() { Type = 0xE7, Len = max ? 0xFFFF : 8000, Coll = Collation };
}

public sealed class TdsConn : IOut
{
    readonly TcpClient client; readonly NetworkStream ns; readonly Server srv;
    readonly MemoryStream buf = new(); readonly BinaryWriter w;
    int packetSize = 4096; Session s; long txId;
    static readonly bool Debug = Environment.GetEnvironmentVariable("SQLSTANDIN_DEBUG") == "1";

    public TdsConn(TcpClient c, Server server) { client = c; ns = c.GetStream(); srv = server; w = new BinaryWriter(buf, Encoding.Unicode); }

    public void Run()
    {
        try
        {
            while (Read() is var (type, status, data))
            {
                if (Debug) Console.Error.WriteLine($"tds< type {type:X2} status {status:X2} {data.Length} bytes");
                if (s != null && (status & 0x18) != 0 && type != 0x06) s.Reset();
                switch (type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: if (!Login(data)) return; break;
                    case 0x01: Request(() => s.Batch(Encoding.Unicode.GetString(data, Headers(data), data.Length - Headers(data))), false); break;
                    case 0x03: Rpc(data); break;
                    case 0x0E: Request(() => Tm(data), false); break;
                    case 0x06: Done(0xFD, 0x20, 0, 0); break;
                    default: return;
                }
                Flush();
            }
        }
        catch (IOException) { }
        catch (ObjectDisposedException) { }
        catch (Exception e) { Console.Error.WriteLine("connection failed: " + e); }
        finally { s?.Dispose(); client.Close(); }
    }

    // ---------- packets ----------
    (byte, byte, byte[])? Read()
    {
        var ms = new MemoryStream(); byte type = 0, status = 0; bool first = true; var h = new byte[8];
        while (true)
        {
            if (!Fill(h)) return null;
            var body = new byte[((h[2] << 8) | h[3]) - 8];
            if (!Fill(body)) return null;
            if (first) { type = h[0]; status = h[1]; first = false; }
            ms.Write(body);
            if ((h[1] & 1) != 0) return (type, status, ms.ToArray());
        }
    }

    bool Fill(byte[] b)
    {
        for (int n = 0; n < b.Length;) { int r = ns.Read(b, n, b.Length - n); if (r <= 0) return false; n += r; }
        return true;
    }

    void Flush()
    {
        if (buf.Length == 0) return;
        var data = buf.ToArray(); buf.SetLength(0);
        if (Debug) Console.Error.WriteLine($"tds> {data.Length} bytes: {Convert.ToHexString(data.AsSpan(0, Math.Min(64, data.Length)))}"); int max = packetSize - 8; byte id = 1; int off = 0;
        do
        {
            int n = Math.Min(max, data.Length - off); var p = new byte[n + 8];
            // The SPID field of every outgoing packet header is the same fixed value for all
            // connections, unlike SQL Server, which gives each session its own SPID.
            p[0] = 0x04; p[1] = (byte)(off + n >= data.Length ? 1 : 0); p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8); p[5] = 51; p[6] = id++;
            Array.Copy(data, off, p, 8, n); ns.Write(p); off += n;
        } while (off < data.Length);
    }

    static int Headers(byte[] d) => d.Length >= 4 ? BinaryPrimitives.ReadInt32LittleEndian(d) : 0;

    // ---------- login ----------
    void PreLogin()
    {
        // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS, terminator; then the option data
        var opts = new (byte tok, byte[] data)[] { (0, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }), (3, Array.Empty<byte>()), (4, new byte[] { 0 }) };
        int off = opts.Length * 5 + 1;
        foreach (var (tok, data) in opts) { w.Write(tok); w.Write((byte)(off >> 8)); w.Write((byte)off); w.Write((byte)(data.Length >> 8)); w.Write((byte)data.Length); off += data.Length; }
        w.Write((byte)0xFF);
        foreach (var (_, data) in opts) w.Write(data);
    }

    /// <summary>
    /// Only the database name, the language and the packet size are read from LOGIN7. The user name
    /// and password are never checked, whereas SQL Server authenticates every login before it sends
    /// LOGINACK.
    /// </summary>
    bool Login(byte[] d)
    {
        int size = BinaryPrimitives.ReadInt32LittleEndian(d.AsSpan(8));
        int dbOff = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(68)), dbLen = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(70));
        string db = Encoding.Unicode.GetString(d, dbOff, dbLen * 2);
        // An empty database name gives the first catalog in the list, not the login's default
        // database, which SQL Server would use.
        string catalog = db.Length == 0 ? srv.Catalogs.FirstOrDefault() : srv.Catalogs.FirstOrDefault(c => c.Equals(db, StringComparison.OrdinalIgnoreCase));
        if (catalog == null)
        {
            Error(new SqlError(4060, $"Cannot open database \"{db}\" requested by the login. The login failed.", 11));
            Done(0xFD, 0x02, 0, 0); Flush(); return false;
        }
        int lOff = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(64)), lLen = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(66));
        string lang = Encoding.Unicode.GetString(d, lOff, lLen * 2).ToLowerInvariant();
        s = new Session(catalog, srv.DataDir, srv.Catalogs.ToArray()) { Out = this };
        s.DayFirst = s.LoginDayFirst = lang is "british" or "français" or "deutsch" or "italiano" or "español";
        EnvChange(1, Str8(catalog), Str8("master"));
        EnvChange(7, Bytes8(TI.Collation), Bytes8(Array.Empty<byte>()));
        var ack = new MemoryStream(); var a = new BinaryWriter(ack, Encoding.Unicode);
        a.Write((byte)1); a.Write(new byte[] { 0x74, 0x00, 0x00, 0x04 });
        a.Write(Str8("Microsoft SQL Server")); a.Write(new byte[] { 15, 0, 0x07, 0xD0 });
        w.Write((byte)0xAD); w.Write((ushort)ack.Length); w.Write(ack.ToArray());
        if (size >= 512 && size <= 32767) { EnvChange(4, Str8(size.ToString()), Str8(packetSize.ToString())); }
        Done(0xFD, 0, 0, 0); Flush();
        if (size >= 512 && size <= 32767) packetSize = size;
        return true;
    }

    static byte[] Str8(string v) { var b = Encoding.Unicode.GetBytes(v); return new[] { (byte)v.Length }.Concat(b).ToArray(); }
    static byte[] Bytes8(byte[] v) => new[] { (byte)v.Length }.Concat(v).ToArray();

    void EnvChange(byte type, byte[] nv, byte[] ov)
    {
        w.Write((byte)0xE3); w.Write((ushort)(1 + nv.Length + ov.Length)); w.Write(type); w.Write(nv); w.Write(ov);
    }

    // ---------- requests ----------
    /// <summary>Runs one request; errors become ERROR tokens and the connection stays usable.</summary>
    void Request(Action run, bool proc, Action after = null, bool more = false)
    {
        ushort st = 0;
        try { run(); }
        catch (SqlError e) { Error(e); st = 0x02; }
        catch (Microsoft.Data.Sqlite.SqliteException e) { Error(new SqlError(50000, e.Message)); st = 0x02; }
        catch (ReturnSignal) { }
        catch (Exception e) when (e is not IOException) { Error(new SqlError(50000, e.GetType().Name + ": " + e.Message)); st = 0x02; }
        if (st == 0) after?.Invoke();
        Done(proc ? (byte)0xFE : (byte)0xFD, (ushort)(st | (more ? 1 : 0)), 0, 0);
    }

    void Tm(byte[] d)
    {
        int p = Headers(d); int kind = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(p));
        // Only begin, commit and rollback are handled here. Any other transaction-manager request,
        // such as a savepoint or distributed-transaction request, falls through and is
        // acknowledged as a success without doing anything, whereas SQL Server acts on those
        // requests.
        switch (kind)
        {
            case 5: s.Begin(); break;
            case 7: s.Commit(); if (Flag(d, p)) s.Begin(); break;
            case 8: if (s.TranCount > 0) s.Rollback(); if (Flag(d, p)) s.Begin(); break;
        }
    }

    static bool Flag(byte[] d, int p) { int n = d[p + 2]; int f = p + 3 + n * 2; return f < d.Length && (d[f] & 1) != 0; }

    void Rpc(byte[] d)
    {
        int p = Headers(d);
        while (p < d.Length)
        {
            int nameLen = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(p)); p += 2; string name;
            // Only the sp_executesql id gets a real procedure name. Every other well-known
            // procedure id becomes a made-up "sp_proc" name, where SQL Server would map ids such
            // as sp_prepare, sp_execute or sp_cursor to those procedures.
            if (nameLen == 0xFFFF) { int id = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(p)); p += 2; name = id == 10 ? "sp_executesql" : "sp_proc" + id; }
            else { name = Encoding.Unicode.GetString(d, p, nameLen * 2); p += nameLen * 2; }
            p += 2; // option flags
            var args = new List<(Arg arg, TI ti)>();
            while (p < d.Length && d[p] != 0x80 && d[p] != 0xFF && d[p] != 0xFE)
            {
                int nl = d[p++]; string pn = Encoding.Unicode.GetString(d, p, nl * 2); p += nl * 2;
                byte status = d[p++]; var ti = ReadTI(d, ref p); var v = ReadValue(ti, d, ref p);
                args.Add((new Arg { Name = pn, Val = v, Output = (status & 1) != 0, Default = (status & 2) != 0 }, ti));
            }
            int rc = 0;
            Request(() => rc = s.Call(name, args.Select(a => a.arg).ToList()), true, () =>
            {
                w.Write((byte)0x79); w.Write(rc);
                for (int i = 0; i < args.Count; i++)
                {
                    var (arg, ti) = args[i]; if (!arg.Output) continue;
                    w.Write((byte)0xAC); w.Write((ushort)i); WriteB(arg.Name); w.Write((byte)1); w.Write(0); w.Write((ushort)1);
                    var oti = Norm(ti); WriteTI(oti); WriteValue(oti, Fits(oti, arg.Val) ? arg.Val : null);
                }
            }, p < d.Length && d[p] == 0x80);
            if (p < d.Length) p++;
        }
    }

    /// <summary>Fixed-length parameter types come back as their nullable forms.</summary>
    static TI Norm(TI t) => t.Type switch
    {
        0x30 => TI.Int(1), 0x34 => TI.Int(2), 0x38 => TI.Int(4), 0x7F => TI.Int(8), 0x32 => new TI { Type = 0x68, Len = 1 },
        0x3B => new TI { Type = 0x6D, Len = 4 }, 0x3E => new TI { Type = 0x6D, Len = 8 }, 0x3D => new TI { Type = 0x6F, Len = 8 }, 0x3A => new TI { Type = 0x6F, Len = 4 },
        0x3C => new TI { Type = 0x6E, Len = 8 }, 0x7A => new TI { Type = 0x6E, Len = 4 }, 0x37 or 0x3F => new TI { Type = 0x6A, Len = 17, Prec = t.Prec, Scale = t.Scale },
        0x23 or 0x63 or 0xF1 or 0x62 => TI.NVarChar(true), 0x22 => new TI { Type = 0xA5, Len = 0xFFFF },
        _ => t
    };

    // ---------- IOut ----------
    public void Result(List<ColInfo> cols, List<object[]> rows)
    {
        var tis = new TI[cols.Count];
        for (int i = 0; i < cols.Count; i++) tis[i] = Pick(cols[i], rows, i);
        w.Write((byte)0x81); w.Write((ushort)cols.Count);
        for (int i = 0; i < cols.Count; i++) { w.Write(0); w.Write((ushort)0x0009); WriteTI(tis[i]); WriteB(cols[i].Name); }
        foreach (var r in rows) { w.Write((byte)0xD1); for (int i = 0; i < tis.Length; i++) WriteValue(tis[i], r[i]); }
    }

    public void Done(bool inProc, ushort status, ushort curCmd, long count) => Done(inProc ? (byte)0xFF : (byte)0xFD, status, curCmd, count);
    void Done(byte token, ushort status, ushort curCmd, long count) { w.Write(token); w.Write(status); w.Write(curCmd); w.Write(count); }

    public void Info(string msg) => Message(0xAB, 0, msg, 0);
    void Error(SqlError e) => Message(0xAA, e.Number, e.Message, e.Class);

    void Message(byte token, int number, string msg, byte cls)
    {
        if (msg.Length > 4000) msg = msg[..4000];
        var ms = new MemoryStream(); var m = new BinaryWriter(ms, Encoding.Unicode);
        m.Write(number); m.Write((byte)1); m.Write(cls); m.Write((ushort)msg.Length); m.Write(Encoding.Unicode.GetBytes(msg));
        // Every INFO and ERROR token names the server "localhost", leaves the procedure name empty
        // and gives line number 0, where SQL Server reports its own server name, the procedure and
        // the line that raised the message.
        m.Write(Str8("localhost")); m.Write((byte)0); m.Write(0);
        w.Write(token); w.Write((ushort)ms.Length); w.Write(ms.ToArray());
    }

    public void Tran(byte envType)
    {
        var id = BitConverter.GetBytes(envType == 8 ? ++txId : txId);
        if (envType == 8) EnvChange(8, Bytes8(id), Bytes8(Array.Empty<byte>()));
        else EnvChange(envType, Bytes8(Array.Empty<byte>()), Bytes8(id));
    }

    void WriteB(string v) { w.Write((byte)v.Length); w.Write(Encoding.Unicode.GetBytes(v)); }

    // ---------- types ----------
    /// <summary>A result column's TDS type: hint from the T-SQL text, else the declared column type, else the values.</summary>
    static TI Pick(ColInfo c, List<object[]> rows, int i)
    {
        string decl = c.Hint ?? c.Decl;
        TI t = null;
        if (!string.IsNullOrEmpty(decl) && decl is not ("TEXT" or "NUM" or "REAL" or "BLOB" or "NUMERIC"))
        {
            string d = decl.ToLowerInvariant().Replace(" ", ""); string b = d.Split('(')[0];
            var a = d.Contains('(') ? d[(d.IndexOf('(') + 1)..].TrimEnd(')').Split(',') : Array.Empty<string>();
            // Declared types are narrowed to a few wire types. For example, date, datetime2 and
            // datetimeoffset all go out as legacy datetime, money as decimal(19,4), and time, xml
            // and sysname as nvarchar. SQL Server instead sends each column as its declared type.
            t = b switch
            {
                "int" => TI.Int(4), "bigint" => TI.Int(8), "smallint" => TI.Int(2), "tinyint" => TI.Int(1), "integer" => null,
                "bit" => new TI { Type = 0x68, Len = 1 },
                "decimal" or "numeric" => new TI { Type = 0x6A, Len = 17, Prec = (byte)(a.Length > 0 && int.TryParse(a[0], out var pr) ? pr : 18), Scale = (byte)(a.Length > 1 && int.TryParse(a[1], out var sc) ? sc : 0) },
                "money" or "smallmoney" => new TI { Type = 0x6A, Len = 17, Prec = 19, Scale = 4 },
                "float" or "real" or "double" => new TI { Type = 0x6D, Len = 8 },
                "datetime" or "smalldatetime" or "date" or "datetime2" or "datetimeoffset" => new TI { Type = 0x6F, Len = 8 },
                "varbinary" or "binary" or "image" or "timestamp" or "rowversion" => new TI { Type = 0xA5, Len = 8000 },
                "uniqueidentifier" => new TI { Type = 0x24, Len = 16 },
                _ => b.Contains("char") || b.Contains("text") || b is "xml" or "sysname" or "time" ? TI.NVarChar(false) : null
            };
        }
        if (t == null)
        {   // from the values
            var vals = rows.Select(r => r[i]).Where(v => !Conv.IsNull(v)).ToList();
            t = vals.Count == 0 ? TI.Int(4)
              : vals.All(v => v is long) ? TI.Int(vals.All(v => (long)v is >= int.MinValue and <= int.MaxValue) ? 4 : 8)
              : vals.All(v => v is long or double) ? new TI { Type = 0x6D, Len = 8 }
              : vals.All(v => v is byte[]) ? new TI { Type = 0xA5, Len = 8000 }
              : vals.All(v => v is string s && s.Length == 23 && s[4] == '-' && s[10] == ' ' && s[19] == '.') ? new TI { Type = 0x6F, Len = 8 }
              : TI.NVarChar(false);
        }
        // the values must fit the type, else fall back to a wider one
        if (t.Type == 0x26 && t.Len < 8 && rows.Any(r => r[i] is long l && (t.Len == 4 ? l is < int.MinValue or > int.MaxValue : t.Len == 2 ? l is < short.MinValue or > short.MaxValue : l is < 0 or > 255))) t = TI.Int(8);
        if (t.Type != 0xE7 && rows.Any(r => !Fits(t, r[i]))) t = TI.NVarChar(false);
        if (t.Type == 0xE7 && rows.Any(r => !Conv.IsNull(r[i]) && (Conv.Text(r[i])?.Length ?? 0) > 4000)) t = TI.NVarChar(true);
        if (t.Type == 0xA5 && rows.Any(r => r[i] is byte[] b && b.Length > 8000)) t = new TI { Type = 0xA5, Len = 0xFFFF };
        return t;
    }

    [ThreadStatic] static TdsConn scratch;
    TdsConn() { w = new BinaryWriter(buf, Encoding.Unicode); }

    /// <summary>Whether the value converts to the type (encoded into a scratch buffer).</summary>
    static bool Fits(TI t, object v)
    {
        if (Conv.IsNull(v)) return true;
        scratch ??= new TdsConn(); scratch.buf.SetLength(0);
        try { scratch.WriteValue(t, v); return true; } catch { return false; }
    }

    void WriteTI(TI t)
    {
        w.Write(t.Type);
        switch (t.Type)
        {
            case 0x26 or 0x68 or 0x6D or 0x6F or 0x6E or 0x24: w.Write((byte)t.Len); break;
            case 0x6A or 0x6C: w.Write((byte)17); w.Write(t.Prec); w.Write(t.Scale); break;
            case 0x28: break;
            case 0x29 or 0x2A or 0x2B: w.Write(t.Scale); break;
            case 0xA7 or 0xAF or 0xE7 or 0xEF: w.Write((ushort)t.Len); w.Write(t.Coll ?? TI.Collation); break;
            case 0xA5 or 0xAD: w.Write((ushort)t.Len); break;
            default: throw new InvalidOperationException("type " + t.Type);
        }
    }

    static long ToLong(object v) => v switch { long l => l, bool b => b ? 1 : 0, DateTime => throw new InvalidCastException(), string s => long.Parse(s.Trim()), _ => (long)Math.Round(Convert.ToDouble(v)) };

    void WriteValue(TI t, object v)
    {
        bool nul = Conv.IsNull(v);
        switch (t.Type)
        {
            case 0x26:
                if (nul) { w.Write((byte)0); return; }
                long l = ToLong(v); w.Write((byte)t.Len);
                if (t.Len == 1) w.Write(checked((byte)l)); else if (t.Len == 2) w.Write(checked((short)l)); else if (t.Len == 4) w.Write(checked((int)l)); else w.Write(l);
                return;
            case 0x68: if (nul) w.Write((byte)0); else { w.Write((byte)1); w.Write((byte)(ToLong(v) != 0 ? 1 : 0)); } return;
            case 0x6D:
                if (nul) { w.Write((byte)0); return; }
                double dv = v is string ds ? double.Parse(ds, System.Globalization.CultureInfo.InvariantCulture) : Convert.ToDouble(v);
                if (t.Len == 4) { w.Write((byte)4); w.Write((float)dv); } else { w.Write((byte)8); w.Write(dv); }
                return;
            case 0x6E:
                if (nul) { w.Write((byte)0); return; }
                long money = (long)Math.Round(ToDec(v) * 10000m);
                if (t.Len == 4) { w.Write((byte)4); w.Write((int)money); } else { w.Write((byte)8); w.Write((int)(money >> 32)); w.Write((int)money); }
                return;
            case 0x6F:
                {
                    if (nul) { w.Write((byte)0); return; }
                    var d = Conv.Date(v).Value;
                    if (t.Len == 4) { w.Write((byte)4); w.Write((ushort)(d.Date - Conv.Base).TotalDays); w.Write((ushort)Math.Round(d.TimeOfDay.TotalMinutes)); return; }
                    int days = (int)Math.Floor((d.Date - Conv.Base).TotalDays); long ticks = (long)Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3);
                    if (ticks >= 25920000) { days++; ticks = 0; }
                    w.Write((byte)8); w.Write(days); w.Write((uint)ticks); return;
                }
            case 0x6A or 0x6C:
                {
                    if (nul) { w.Write((byte)0); return; }
                    var m = Math.Round(ToDec(v), t.Scale, MidpointRounding.AwayFromZero);
                    var big = BigInteger.Abs(new BigInteger(m * (decimal)Math.Pow(10, t.Scale)));
                    var mag = big.ToByteArray(true, false); if (mag.Length > 16) throw new OverflowException();
                    w.Write((byte)17); w.Write((byte)(m < 0 ? 0 : 1)); w.Write(mag); w.Write(new byte[16 - mag.Length]);
                    return;
                }
            case 0x24:
                if (nul) { w.Write((byte)0); return; }
                w.Write((byte)16); w.Write((v is Guid g ? g : Guid.Parse(Conv.Text(v))).ToByteArray()); return;
            case 0x28:
                if (nul) { w.Write((byte)0); return; }
                { int dd = (Conv.Date(v).Value.Date - DateTime.MinValue).Days; w.Write((byte)3); w.Write((byte)dd); w.Write((byte)(dd >> 8)); w.Write((byte)(dd >> 16)); }
                return;
            case 0x2A or 0x29 or 0x2B:
                {
                    if (nul) { w.Write((byte)0); return; }
                    var d = t.Type == 0x29 ? DateTime.MinValue + TimeSpan.Parse(Conv.Text(v)) : Conv.Date(v).Value;
                    int tl = t.Scale <= 2 ? 3 : t.Scale <= 4 ? 4 : 5; long units = d.TimeOfDay.Ticks / (long)Math.Pow(10, 7 - t.Scale);
                    w.Write((byte)(tl + (t.Type == 0x29 ? 0 : 3) + (t.Type == 0x2B ? 2 : 0)));
                    for (int k = 0; k < tl; k++) w.Write((byte)(units >> (8 * k)));
                    if (t.Type != 0x29) { int dd = (d.Date - DateTime.MinValue).Days; w.Write((byte)dd); w.Write((byte)(dd >> 8)); w.Write((byte)(dd >> 16)); }
                    if (t.Type == 0x2B) w.Write((short)0);
                    return;
                }
            case 0xA5 or 0xAD or 0xA7 or 0xAF or 0xE7 or 0xEF:
                {
                    byte[] b = nul ? null : t.Type is 0xA5 or 0xAD ? (v is byte[] bb ? bb : Encoding.UTF8.GetBytes(Conv.Text(v)))
                        : t.Type is 0xE7 or 0xEF ? Encoding.Unicode.GetBytes(Conv.Text(v)) : Encoding.Latin1.GetBytes(Conv.Text(v));
                    if (t.Plp)
                    {
                        if (b == null) { w.Write(ulong.MaxValue); return; }
                        w.Write((ulong)b.Length); if (b.Length > 0) { w.Write(b.Length); w.Write(b); } w.Write(0);
                        return;
                    }
                    if (b == null) { w.Write(ushort.MaxValue); return; }
                    if (b.Length > t.Len) b = b[..t.Len];
                    w.Write((ushort)b.Length); w.Write(b); return;
                }
            default: throw new InvalidOperationException("type " + t.Type);
        }
    }

    static decimal ToDec(object v) => v switch
    {
        decimal m => m, long l => l, double d => (decimal)d, bool b => b ? 1 : 0,
        string s => decimal.Parse(s.Trim(), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture),
        _ => Convert.ToDecimal(v)
    };

    static TI ReadTI(byte[] d, ref int p)
    {
        var t = new TI { Type = d[p++] };
        switch (t.Type)
        {
            case 0x1F: t.Fixed = true; t.Len = 0; break;
            case 0x30 or 0x32: t.Fixed = true; t.Len = 1; break;
            case 0x34: t.Fixed = true; t.Len = 2; break;
            case 0x38 or 0x3A or 0x3B or 0x7A: t.Fixed = true; t.Len = 4; break;
            case 0x3C or 0x3D or 0x3E or 0x7F: t.Fixed = true; t.Len = 8; break;
            case 0x24 or 0x26 or 0x68 or 0x6D or 0x6E or 0x6F: t.Len = d[p++]; break;
            case 0x37 or 0x3F or 0x6A or 0x6C: t.Len = d[p++]; t.Prec = d[p++]; t.Scale = d[p++]; break;
            case 0x28: break;
            case 0x29 or 0x2A or 0x2B: t.Scale = d[p++]; break;
            case 0xA5 or 0xAD: t.Len = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(p)); p += 2; break;
            case 0xA7 or 0xAF or 0xE7 or 0xEF: t.Len = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(p)); p += 2; t.Coll = d[p..(p + 5)]; p += 5; break;
            case 0x22 or 0x23 or 0x63: t.Len = BinaryPrimitives.ReadInt32LittleEndian(d.AsSpan(p)); p += 4; if (t.Type != 0x22) p += 5; break;
            case 0xF1: if (d[p++] != 0) { p += 1 + d[p] * 2; p += 1 + d[p] * 2; p += 2 + BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(p)) * 2; } break;
            case 0x62: t.Len = BinaryPrimitives.ReadInt32LittleEndian(d.AsSpan(p)); p += 4; break;
            // An RPC parameter whose type has no case here fails the whole call with error 8009,
            // while SQL Server accepts further parameter types, such as table-valued parameters.
            default: throw new SqlError(8009, $"The incoming RPC parameter type 0x{t.Type:X2} is not supported by the stand-in.");
        }
        return t;
    }

    static object ReadValue(TI t, byte[] d, ref int p)
    {
        int len;
        if (t.Fixed) len = t.Len;
        else if (t.Plp)
        {
            ulong total = BinaryPrimitives.ReadUInt64LittleEndian(d.AsSpan(p)); p += 8;
            if (total == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            while (true) { int n = BinaryPrimitives.ReadInt32LittleEndian(d.AsSpan(p)); p += 4; if (n == 0) break; ms.Write(d, p, n); p += n; }
            return Bytes(t, ms.ToArray());
        }
        else if (t.Type is 0xA5 or 0xAD or 0xA7 or 0xAF or 0xE7 or 0xEF)
        {
            len = BinaryPrimitives.ReadUInt16LittleEndian(d.AsSpan(p)); p += 2;
            if (len == 0xFFFF) return null;
        }
        else if (t.Type is 0x22 or 0x23 or 0x63 or 0x62)
        {
            len = BinaryPrimitives.ReadInt32LittleEndian(d.AsSpan(p)); p += 4;
            if (len < 0) return null;
            // A sql_variant parameter's bytes are skipped and the procedure receives null, whereas
            // SQL Server passes the variant value through.
            if (t.Type == 0x62) { p += len; return null; }
        }
        else len = d[p++];
        if (len == 0 && !(t.Type is 0xA5 or 0xAD or 0xA7 or 0xAF or 0xE7 or 0xEF or 0x22 or 0x23 or 0x63)) return null;
        var s = d.AsSpan(p, len); p += len;
        switch (t.Type)
        {
            case 0x30 or 0x32 or 0x34 or 0x38 or 0x7F or 0x26 or 0x68:
                return len switch { 1 => (long)s[0], 2 => (long)BinaryPrimitives.ReadInt16LittleEndian(s), 4 => (long)BinaryPrimitives.ReadInt32LittleEndian(s), _ => BinaryPrimitives.ReadInt64LittleEndian(s) };
            case 0x3B or 0x3E or 0x6D: return len == 4 ? (double)BitConverter.ToSingle(s) : BitConverter.ToDouble(s);
            case 0x3C or 0x7A or 0x6E:
                return len == 4 ? BinaryPrimitives.ReadInt32LittleEndian(s) / 10000m
                    : (((long)BinaryPrimitives.ReadInt32LittleEndian(s) << 32) | BinaryPrimitives.ReadUInt32LittleEndian(s[4..])) / 10000m;
            case 0x3A or 0x3D or 0x6F:
                return len == 4 ? Conv.Base.AddDays(BinaryPrimitives.ReadUInt16LittleEndian(s)).AddMinutes(BinaryPrimitives.ReadUInt16LittleEndian(s[2..]))
                    : Conv.Base.AddDays(BinaryPrimitives.ReadInt32LittleEndian(s)).AddMilliseconds(Math.Round(BinaryPrimitives.ReadUInt32LittleEndian(s[4..]) / 0.3));
            case 0x37 or 0x3F or 0x6A or 0x6C:
                {
                    var mag = new BigInteger(s[1..], true, false);
                    var m = (decimal)mag / (decimal)BigInteger.Pow(10, t.Scale);
                    return s[0] == 0 ? -m : m;
                }
            case 0x24: return new Guid(s);
            case 0x28: return DateTime.MinValue.AddDays(s[0] | s[1] << 8 | s[2] << 16);
            case 0x29 or 0x2A or 0x2B:
                {
                    int tl = t.Scale <= 2 ? 3 : t.Scale <= 4 ? 4 : 5; long units = 0;
                    for (int k = 0; k < tl; k++) units |= (long)s[k] << (8 * k);
                    var time = new TimeSpan(units * (long)Math.Pow(10, 7 - t.Scale));
                    if (t.Type == 0x29) return time.ToString(@"hh\:mm\:ss");
                    var dt = DateTime.MinValue.AddDays(s[tl] | s[tl + 1] << 8 | s[tl + 2] << 16) + time;
                    return t.Type == 0x2B ? dt.AddMinutes(BinaryPrimitives.ReadInt16LittleEndian(s[(tl + 3)..])) : dt;
                }
            default: return Bytes(t, s.ToArray());
        }
    }

    static object Bytes(TI t, byte[] b) => t.Type switch
    {
        0xE7 or 0xEF or 0x63 or 0xF1 => Encoding.Unicode.GetString(b),
        0xA7 or 0xAF or 0x23 => Encoding.Latin1.GetString(b),
        _ => b
    };
}
