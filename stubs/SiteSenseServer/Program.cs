// Stand-in for the Site Sense material tracking web API, as 016 DalbeTraSiteSenseSource calls it: a local HTTP
// server on 127.0.0.1 answering GET {root}/Api/Xml/{key | username=U,password=P}/{query}[/ProjectID=P][/SchemaID=S]
// with an XML table (<r> rows holding one element per column) computed from the CSV data file it is given. The file's
// first column is the project; its other columns are the table's. Query GetResourceProgress returns the rows of the
// project asked (or of the default project, the first in the file, when none is asked). A bad key, login, format,
// query or project answers <error><message/><detail/></error>.
// Usage: mono SiteSenseServer.exe http://127.0.0.1:8702/ progress.csv --key KEY --login user:password
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;

namespace SiteSenseServer
{
    public static class Program
    {
        class SiteSenseException : Exception
        {
            public string Detail;
            public SiteSenseException(string message, string detail) : base(message) { Detail = detail; }
        }

        static string[] _Columns;
        static readonly List<string[]> _Rows = new List<string[]>();
        static string _Key, _Login;

        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("Usage: SiteSenseServer.exe http://127.0.0.1:<port>/ progress.csv [--key KEY] [--login user:password]");
                return 2;
            }
            for (int i = 2; i < args.Length; i++)
            {
                if (args[i] == "--key") _Key = args[++i];
                else if (args[i] == "--login") _Login = args[++i];
            }
            var lines = File.ReadAllLines(args[1]).Where(l => l.Trim().Length > 0).ToList();
            _Columns = lines[0].Split(',').Select(c => c.Trim()).ToArray();
            _Rows.AddRange(lines.Skip(1).Select(l => l.Split(',')));

            return HttpStandIn.Serve(args[0], ctx => Answer(ctx, new Uri(args[0]).AbsolutePath));
        }

        static void Answer(HttpListenerContext ctx, string rootPath)
        {
            var buffer = new MemoryStream();
            // No XML declaration: the client puts its own in front of an error answer before reading it.
            using (var w = XmlWriter.Create(buffer, new XmlWriterSettings { Encoding = new UTF8Encoding(false), OmitXmlDeclaration = true }))
            {
                try
                {
                    // {root}/Api/{format}/{credentials}/{query}/{Name=Value}...
                    var path = ctx.Request.RawUrl.Substring(rootPath.TrimEnd('/').Length).Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).Select(Uri.UnescapeDataString).ToArray();
                    if (path.Length < 4 || path[0] != "Api") throw new SiteSenseException("Not found", ctx.Request.Url.AbsolutePath);
                    if (path[1] != "Xml") throw new SiteSenseException("Unsupported format", path[1]);
                    Authenticate(path[2]);
                    if (path[3] != "GetResourceProgress") throw new SiteSenseException("Unknown query", path[3]);
                    var options = path.Skip(4).Select(p => p.Split(new[] { '=' }, 2)).ToDictionary(p => p[0], p => p.Length > 1 ? p[1] : "", StringComparer.OrdinalIgnoreCase);
                    string project = options.TryGetValue("ProjectID", out var p) ? p : _Rows.Select(r => r[0]).FirstOrDefault();
                    var rows = _Rows.Where(r => r[0] == project).ToList();
                    if (rows.Count == 0) throw new SiteSenseException("Unknown project", project);

                    w.WriteStartElement(path[3]);
                    foreach (var row in rows)
                    {
                        w.WriteStartElement("r");
                        for (int i = 1; i < _Columns.Length; i++)
                            if (i < row.Length && row[i] != "") w.WriteElementString(_Columns[i], row[i]);
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                }
                catch (SiteSenseException ex)
                {
                    w.WriteStartElement("error");
                    w.WriteElementString("message", ex.Message);
                    w.WriteElementString("detail", ex.Detail);
                    w.WriteEndElement();
                }
            }
            ctx.Response.ContentType = "text/xml;charset=utf-8";
            ctx.Response.ContentLength64 = buffer.Length;
            ctx.Response.OutputStream.Write(buffer.ToArray(), 0, (int)buffer.Length);
        }

        static void Authenticate(string credentials)
        {
            if (credentials.StartsWith("username="))
            {
                // username=U,password=P
                var parts = credentials.Split(new[] { ',' }, 2);
                var login = parts[0].Substring("username=".Length) + ":" + (parts.Length > 1 && parts[1].StartsWith("password=") ? parts[1].Substring("password=".Length) : "");
                if (_Login == null || login != _Login) throw new SiteSenseException("Authentication failed", "Unknown user name or wrong password.");
            }
            else if (_Key == null || credentials != _Key)
                throw new SiteSenseException("Authentication failed", "Invalid API key.");
        }
    }
}
