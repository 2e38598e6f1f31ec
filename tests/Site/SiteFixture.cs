using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Threading;
using Microsoft.Data.Sqlite;
using Xunit;

namespace Site
{
    /// <summary>Brings the site up as the README's start command does (./run.sh serve), with tests/site added, and stops it after the tests.</summary>
    public sealed class SiteFixture : IDisposable
    {
        public static readonly string Root = FindRoot();
        public readonly string BaseUrl;
        public static readonly string Out = Environment.GetEnvironmentVariable("OUT_DIR") ?? Path.Combine(Root, "out");
        readonly Process server;

        public SiteFixture()
        {
            var start = new ProcessStartInfo("bash", "run.sh serve") { WorkingDirectory = Root, RedirectStandardOutput = true, RedirectStandardError = true };
            start.Environment["TEST_SITE"] = Path.Combine(Root, "tests", "site");
            server = Process.Start(start);
            server.ErrorDataReceived += (s, e) => { if (e.Data != null) Console.Error.WriteLine(e.Data); };
            server.BeginErrorReadLine();
            string line;
            while ((line = server.StandardOutput.ReadLine()) != null && !line.StartsWith("Site:")) { }
            if (line == null) throw new InvalidOperationException("run.sh serve stopped before the site came up");
            BaseUrl = line.Split(' ')[1].Replace("Login.aspx", "");
            // Mono compiles on the first request: wait until a page answers.
            using var http = new HttpClient { Timeout = TimeSpan.FromSeconds(120) };
            for (int i = 0; ; i++)
            {
                try { if (http.GetAsync(BaseUrl + "ProcessMode.aspx").Result.IsSuccessStatusCode) break; }
                catch (AggregateException) when (i < 100) { }
                Thread.Sleep(500);
            }
        }

        public Browser NewBrowser() => new Browser(BaseUrl);

        /// <summary>Runs a query on a stand-in database file (out/data/CATALOG.db) and returns the first column of the first row.</summary>
        public object Scalar(string catalog, string sql, params (string, object)[] args)
        {
            using var db = new SqliteConnection("Data Source=" + Path.Combine(Out, "data", catalog + ".db"));
            db.Open();
            var cmd = db.CreateCommand();
            cmd.CommandText = sql;
            foreach (var (name, value) in args) cmd.Parameters.AddWithValue(name, value);
            return cmd.ExecuteScalar();
        }

        /// <summary>The newest mail the site dropped in its pickup folder, or null.</summary>
        public string LastMail()
        {
            var file = new DirectoryInfo(Path.Combine(Out, "mail")).GetFiles("*.eml").OrderBy(f => f.LastWriteTimeUtc).LastOrDefault();
            return file == null ? null : File.ReadAllText(file.FullName);
        }

        /// <summary>Runs the served navbar_files/MasterPg.js in node over stand-in elements (found by id suffix or by the whole selector), then the call; returns what it writes (alert:text for an alert).</summary>
        public string Node(string elements, string call)
        {
            var js = Path.GetTempFileName();
            using (var http = new HttpClient()) File.WriteAllText(js, http.GetStringAsync(BaseUrl + "navbar_files/MasterPg.js").Result);
            var start = new ProcessStartInfo("node") { RedirectStandardOutput = true };
            start.ArgumentList.Add("-e");
            start.ArgumentList.Add("const els=" + elements + ";global.window={addEventListener(){}};global.$=()=>{};global.alert=m=>process.stdout.write('alert:'+m);"
                + "global.document={addEventListener(){},querySelector:s=>els[s]||els[s.slice(6,-2)]||null,querySelectorAll:()=>[]};eval(require('fs').readFileSync(" + System.Text.Json.JsonSerializer.Serialize(js) + ",'utf8'));" + call);
            using var node = Process.Start(start);
            string output = node.StandardOutput.ReadToEnd();
            node.WaitForExit();
            File.Delete(js);
            return output;
        }

        public void Dispose()
        {
            // run.sh stops its services on TERM.
            Process.Start("kill", "-TERM " + server.Id).WaitForExit();
            server.WaitForExit(20000);
        }

        static string FindRoot()
        {
            var dir = AppContext.BaseDirectory;
            while (!File.Exists(Path.Combine(dir, "run.sh"))) dir = Path.GetDirectoryName(dir);
            return dir;
        }
    }

    [CollectionDefinition("site")]
    public class SiteCollection : ICollectionFixture<SiteFixture> { }
}
