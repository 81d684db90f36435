// Stand-in for the vendor's update server (SupportEngine), which SyteVel's CheckVersion and the
// network import (Update) reach at deklaracije._updateServerAddress. A small HTTP server on
// 127.0.0.1; point the program at it with a proxy setting (for Mono's WebRequest: http_proxy).
//   mono UpdateServer.exe -port 8089 -version 3.2.16 [-file SP4.exe] [-op3 data.op3 ...] [-codes codes.txt]
// CheckUpdates.aspx?code=..&appVersion=..&buildVersion=..  answers NO_SUPPORT for every code that is
//   not a line of the -codes file (read at every request; the server registers none of its own),
//   UP_TO_DATE when appVersion is not older than -version, else the address of the -file it serves;
//   ERROR when code or appVersion is missing.
// Import.aspx  lists the names of the -op3 files, one a line;  Download/<name>  serves a file.
// -port 0 takes a free port; the first line printed names the port.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;

static class Program
{
    static int Main(string[] args)
    {
        int port = 8089;
        string newest = null, codes = null, update = null;
        var op3 = new List<string>();
        for (int i = 0; i + 1 < args.Length; i += 2)
        {
            switch (args[i])
            {
                case "-port": port = int.Parse(args[i + 1]); break;
                case "-version": newest = args[i + 1]; break;
                case "-codes": codes = args[i + 1]; break;
                case "-file": update = args[i + 1]; break;
                case "-op3": op3.Add(args[i + 1]); break;
                default: Console.Error.WriteLine("unknown option " + args[i]); return 1;
            }
        }
        if (newest == null) { Console.Error.WriteLine("usage: UpdateServer.exe -port N -version V [-file F] [-op3 F ...] [-codes F]"); return 1; }
        var files = op3.Concat(update == null ? new string[0] : new[] { update }).ToDictionary(Path.GetFileName, f => f, StringComparer.OrdinalIgnoreCase);

        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine("listening on 127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port);
        while (true)
        {
            using (var client = listener.AcceptTcpClient())
            using (var stream = client.GetStream())
            {
                try { Answer(stream, newest, codes, update, op3, files); }
                catch (Exception ex) { Console.Error.WriteLine(ex.Message); }
            }
        }
    }

    static void Answer(NetworkStream stream, string newest, string codes, string update, List<string> op3, Dictionary<string, string> files)
    {
        var reader = new StreamReader(stream, Encoding.ASCII);
        string[] requestLine = (reader.ReadLine() ?? "").Split(' ');
        string host = "127.0.0.1", line;
        while (!string.IsNullOrEmpty(line = reader.ReadLine()))
            if (line.StartsWith("Host:", StringComparison.OrdinalIgnoreCase)) host = line.Substring(5).Trim();
        if (requestLine.Length < 2) return;
        Console.WriteLine(string.Join(" ", requestLine));
        // Through a proxy the request names the whole address; asked directly, only the path.
        var uri = requestLine[1].StartsWith("http://") ? new Uri(requestLine[1]) : new Uri("http://" + host + requestLine[1]);
        string path = uri.AbsolutePath, folder = uri.GetLeftPart(UriPartial.Path);
        folder = folder.Substring(0, folder.LastIndexOf('/') + 1);
        var query = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        foreach (var pair in uri.Query.TrimStart('?').Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries))
        {
            int eq = pair.IndexOf('=');
            if (eq > 0) query[pair.Substring(0, eq)] = Uri.UnescapeDataString(pair.Substring(eq + 1));
        }

        if (path.EndsWith("/CheckUpdates.aspx", StringComparison.OrdinalIgnoreCase))
        {
            string code, appVersion;
            if (!query.TryGetValue("code", out code) || code == "" || !query.TryGetValue("appVersion", out appVersion) || appVersion == "")
                Send(stream, "200 OK", "text/plain", Encoding.UTF8.GetBytes("ERROR"));
            else if (codes == null || !File.Exists(codes) || !File.ReadAllLines(codes).Any(c => c.Trim() == code))
                Send(stream, "200 OK", "text/plain", Encoding.UTF8.GetBytes("NO_SUPPORT"));
            else
            {
                Version asked, last;
                bool upToDate = Version.TryParse(appVersion, out asked) && Version.TryParse(newest, out last) ? asked >= last : appVersion == newest;
                string answer = upToDate || update == null ? "UP_TO_DATE" : folder + "Download/" + Uri.EscapeDataString(Path.GetFileName(update));
                Send(stream, "200 OK", "text/plain", Encoding.UTF8.GetBytes(answer));
            }
        }
        else if (path.EndsWith("/Import.aspx", StringComparison.OrdinalIgnoreCase))
            Send(stream, "200 OK", "text/plain", Encoding.UTF8.GetBytes(string.Join("\r\n", op3.Select(Path.GetFileName))));
        else
        {
            int at = path.LastIndexOf("/Download/", StringComparison.OrdinalIgnoreCase);
            string file;
            if (at >= 0 && files.TryGetValue(Uri.UnescapeDataString(path.Substring(at + 10)), out file))
                Send(stream, "200 OK", "application/octet-stream", File.ReadAllBytes(file));
            else
                Send(stream, "404 Not Found", "text/plain", Encoding.UTF8.GetBytes("not found"));
        }
    }

    static void Send(NetworkStream stream, string status, string type, byte[] body)
    {
        byte[] head = Encoding.ASCII.GetBytes("HTTP/1.1 " + status + "\r\nContent-Type: " + type + "\r\nContent-Length: " + body.Length + "\r\nConnection: close\r\n\r\n");
        stream.Write(head, 0, head.Length);
        stream.Write(body, 0, body.Length);
    }
}
