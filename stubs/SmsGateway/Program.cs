// Stand-in for the outside SMS gateway: listens on 127.0.0.1:--port and appends each request (method, URL, body) to --log.
// The site's web.config names it as the proxy too, so a gateway URL the code fixes to an outside host lands here as well.
using System.Net;
using System.Net.Sockets;
using System.Text;

string Arg(string name) => args[Array.IndexOf(args, name) + 1];
var log = Arg("--log");
var listener = new TcpListener(IPAddress.Loopback, int.Parse(Arg("--port")));
listener.Start();
Console.WriteLine("listening");
while (true)
{
    using var client = listener.AcceptTcpClient();
    var stream = client.GetStream();
    var reader = new StreamReader(stream, Encoding.ASCII);
    string requestLine = reader.ReadLine() ?? "", line;
    int length = 0;
    while (!string.IsNullOrEmpty(line = reader.ReadLine()))
        if (line.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase)) length = int.Parse(line[15..].Trim());
    var body = new char[length];
    for (int read = 0; read < length; ) read += reader.Read(body, read, length - read);
    var parts = requestLine.Split(' ');
    File.AppendAllText(log, $"{DateTime.Now:s} {parts[0]} {(parts.Length > 1 ? parts[1] : "")} {new string(body)}\n");
    var answer = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK\r\nContent-Type: text/plain\r\nContent-Length: 2\r\nConnection: close\r\n\r\nOK");
    stream.Write(answer);
}
