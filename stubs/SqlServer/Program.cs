// A small stand-in for SQL Server, used to run this program's data access on Linux.
// It was written from the program's callers (System.Data.SqlClient under Mono): it speaks enough TDS 7.4
// for them, keeps each database (Initial Catalog) in a SQLite file, rewrites their T-SQL for SQLite and
// runs stored procedures with a small interpreter. All answers come from the data; nothing is canned.
//
//   dotnet SqlServer.dll --port 14330 --data /tmp/db --schema Database
//
// Database/<Catalog>/*.sql are run in name order (batches separated by GO lines) into <data>/<Catalog>.db.
using System.Net;
using System.Net.Sockets;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;

namespace SqlServerStandIn;

public sealed class Server
{
    public string DataDir; public List<string> Catalogs = new();

    public static int Main(string[] args)
    {
        int port = 14330; string data = "data", schema = "Database";
        for (int i = 0; i + 1 < args.Length; i += 2)
            switch (args[i])
            {
                case "--port": port = int.Parse(args[i + 1]); break;
                case "--data": data = args[i + 1]; break;
                case "--schema": schema = args[i + 1]; break;
                default: Console.Error.WriteLine("usage: SqlServer --port N --data DIR --schema DIR"); return 2;
            }
        var srv = new Server { DataDir = Path.GetFullPath(data) };
        Directory.CreateDirectory(srv.DataDir);
        var dirs = Directory.Exists(schema) ? Directory.GetDirectories(schema).OrderBy(d => d, StringComparer.Ordinal).ToList() : new();
        srv.Catalogs = dirs.Select(d => Path.GetFileName(d)).ToList();
        foreach (var c in srv.Catalogs)
            foreach (var ext in new[] { ".db", ".db-wal", ".db-shm", ".db-journal" }) File.Delete(Path.Combine(srv.DataDir, c + ext));
        foreach (var c in srv.Catalogs) using (new Session(c, srv.DataDir, Array.Empty<string>())) { }
        foreach (var dir in dirs)
        {
            string cat = Path.GetFileName(dir);
            using var s = new Session(cat, srv.DataDir, srv.Catalogs.ToArray());
            foreach (var file in Directory.GetFiles(dir, "*.sql").OrderBy(f => Path.GetFileName(f), StringComparer.Ordinal))
            {
                var batches = Regex.Split(File.ReadAllText(file), @"^[ \t]*GO[ \t]*(?:\d+[ \t]*)?\r?$", RegexOptions.Multiline | RegexOptions.IgnoreCase);
                foreach (var b in batches.Where(b => b.Trim().Length > 0))
                {
                    try { s.Batch(b); }
                    catch (Exception e)
                    {
                        Console.Error.WriteLine($"{file}: {e.Message}\n--- batch ---\n{b.Trim()}");
                        return 1;
                    }
                }
            }
        }
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        using var term = PosixSignalRegistration.Create(PosixSignal.SIGTERM, _ => Environment.Exit(0));
        using var intr = PosixSignalRegistration.Create(PosixSignal.SIGINT, _ => Environment.Exit(0));
        Console.WriteLine($"SqlServer stand-in listening on 127.0.0.1:{port}");
        Console.Out.Flush();
        try
        {
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                new Thread(() => new TdsConn(client, srv).Run()) { IsBackground = true }.Start();
            }
        }
        catch (SocketException) { }
        catch (ObjectDisposedException) { }
        return 0;
    }
}
