// Stand-in for the outside SMS gateway: listens on 127.0.0.1:--port and appends each request (method, path and query, body) to --log.
using System.Net;

string Arg(string name) => args[Array.IndexOf(args, name) + 1];
var log = Arg("--log");
var listener = new HttpListener();
listener.Prefixes.Add($"http://127.0.0.1:{Arg("--port")}/");
listener.Start();
Console.WriteLine("listening");
while (true)
{
    var context = listener.GetContext();
    using (var reader = new StreamReader(context.Request.InputStream))
        File.AppendAllText(log, $"{DateTime.Now:s} {context.Request.HttpMethod} {context.Request.RawUrl} {reader.ReadToEnd()}\n");
    using (var writer = new StreamWriter(context.Response.OutputStream))
        writer.Write("OK");
}
