// Stand-in for the outside reverse-geocoding service (web.config GeoAPI): listens on 127.0.0.1:--port; GET ?lat=..&lon=.. answers
// {"name":"..."}, the place of its own list nearest to those coordinates (great-circle distance). The clock page's script asks it from the browser.
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Text;

(string Name, double Lat, double Lon)[] places =
{
    ("Kurla, Mumbai", 19.0726, 72.8845), ("Andheri East, Mumbai", 19.1136, 72.8697), ("Nariman Point, Mumbai", 18.9256, 72.8242),
    ("Shivajinagar, Pune", 18.5308, 73.8475), ("Hinjawadi, Pune", 18.5913, 73.7389), ("Connaught Place, New Delhi", 28.6315, 77.2167),
    ("Whitefield, Bengaluru", 12.9698, 77.7500), ("T. Nagar, Chennai", 13.0418, 80.2341), ("Salt Lake, Kolkata", 22.5800, 88.4200),
};

double Km(double lat1, double lon1, double lat2, double lon2)
{
    static double r(double d) => d * Math.PI / 180;
    double dLat = r(lat2 - lat1), dLon = r(lon2 - lon1);
    double a = Math.Pow(Math.Sin(dLat / 2), 2) + Math.Cos(r(lat1)) * Math.Cos(r(lat2)) * Math.Pow(Math.Sin(dLon / 2), 2);
    return 6371 * 2 * Math.Asin(Math.Sqrt(a));
}

string Arg(string name) => args[Array.IndexOf(args, name) + 1];
var listener = new TcpListener(IPAddress.Loopback, int.Parse(Arg("--port")));
listener.Start();
Console.WriteLine("listening");
while (true)
{
    var client = listener.AcceptTcpClient();
    // Each client is served on its own: one that keeps its connection open without asking (a browser's spare connection) holds up no other, and one
    // that closes it early (reset, broken pipe) ends its own request only.
    Task.Run(() =>
    {
        using (client)
        try
        {
            var stream = client.GetStream();
            var reader = new StreamReader(stream, Encoding.ASCII);
            string requestLine = reader.ReadLine() ?? "", line;
            while (!string.IsNullOrEmpty(line = reader.ReadLine())) { }
            var target = requestLine.Split(' ').Skip(1).FirstOrDefault() ?? "/";
            var query = System.Web.HttpUtility.ParseQueryString(target.Contains('?') ? target[(target.IndexOf('?') + 1)..] : "");
            string status = "200 OK", body;
            if (double.TryParse(query["lat"], NumberStyles.Float, CultureInfo.InvariantCulture, out var lat) && double.TryParse(query["lon"], NumberStyles.Float, CultureInfo.InvariantCulture, out var lon))
                body = "{\"name\":\"" + places.MinBy(p => Km(lat, lon, p.Lat, p.Lon)).Name + "\"}";
            else
            {
                status = "400 Bad Request";
                body = "{\"error\":\"lat and lon are required\"}";
            }
            var bytes = Encoding.UTF8.GetBytes(body);
            // The browser asks from the site's own address: the answer allows any origin.
            stream.Write(Encoding.ASCII.GetBytes($"HTTP/1.1 {status}\r\nContent-Type: application/json\r\nAccess-Control-Allow-Origin: *\r\nContent-Length: {bytes.Length}\r\nConnection: close\r\n\r\n"));
            stream.Write(bytes);
        }
        catch (IOException) { }
    });
}
