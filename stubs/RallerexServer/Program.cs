// Stand-in for the RALLEREX inventory monitor's CSV export, as 025 DalbeTraRALLEREXInventoryMonitor calls it: a local
// HTTP server on 127.0.0.1 answering GET {root}?[key=KEY&]filename=output&format=csv&actionedSince=dd/MM/yyyy HH:mm:ss
// &projects[]=N&types[]=N... with the header and the rows of the CSV data file it is given whose "project" and "type"
// columns are among those asked (all when none are) and whose "actioned" date (yyyy-MM-dd HH:mm:ss) is not before
// actionedSince (when given). A wrong key answers 403; a format other than csv or a value that does not parse answers 400.
// Usage: mono RallerexServer.exe http://127.0.0.1:8703/export/ inventory.csv [--key KEY]
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;

namespace RallerexServer
{
    public static class Program
    {
        class ExportException : Exception
        {
            public HttpStatusCode Status;
            public ExportException(HttpStatusCode status, string message) : base(message) { Status = status; }
        }

        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("Usage: RallerexServer.exe http://127.0.0.1:<port>/export/ inventory.csv [--key KEY]");
                return 2;
            }
            string key = args.Length > 3 && args[2] == "--key" ? args[3] : null;
            var lines = File.ReadAllLines(args[1]).Where(l => l.Trim().Length > 0).ToArray();
            var header = lines[0].Split(',').Select(c => c.Trim()).ToList();
            int projectCol = header.FindIndex(c => c.Equals("project", StringComparison.OrdinalIgnoreCase));
            int typeCol = header.FindIndex(c => c.Equals("type", StringComparison.OrdinalIgnoreCase));
            int dateCol = header.FindIndex(c => c.Equals("actioned", StringComparison.OrdinalIgnoreCase));

            var listener = new HttpListener();
            listener.Prefixes.Add(args[0]);
            listener.Start();
            Console.WriteLine("Listening on " + args[0]);
            while (true)
            {
                var ctx = listener.GetContext();
                var q = ctx.Request.QueryString;
                var body = new StringBuilder();
                try
                {
                    if (key != null && q["key"] != key) throw new ExportException(HttpStatusCode.Forbidden, "Invalid key.");
                    if (q["format"] != "csv") throw new ExportException(HttpStatusCode.BadRequest, "Unsupported format: " + q["format"]);
                    var projects = Ints(q.GetValues("projects[]"), "projects[]");
                    var types = Ints(q.GetValues("types[]"), "types[]");
                    DateTime since = DateTime.MinValue;
                    if (!string.IsNullOrEmpty(q["actionedSince"]) && !DateTime.TryParseExact(q["actionedSince"], "dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, out since))
                        throw new ExportException(HttpStatusCode.BadRequest, "actionedSince must read dd/MM/yyyy HH:mm:ss: " + q["actionedSince"]);

                    body.AppendLine(lines[0]);
                    foreach (var line in lines.Skip(1))
                    {
                        var f = line.Split(',');
                        if (projects.Length > 0 && !projects.Contains(int.Parse(f[projectCol]))) continue;
                        if (types.Length > 0 && !types.Contains(int.Parse(f[typeCol]))) continue;
                        if (since > DateTime.MinValue && DateTime.ParseExact(f[dateCol], "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) < since) continue;
                        body.AppendLine(line);
                    }
                    ctx.Response.ContentType = "text/csv;charset=utf-8";
                }
                catch (Exception ex)
                {
                    ctx.Response.StatusCode = ex is ExportException e ? (int)e.Status : 500;
                    ctx.Response.ContentType = "text/plain;charset=utf-8";
                    body.Clear().AppendLine(ex.Message);
                }
                try
                {
                    var bytes = new UTF8Encoding(false).GetBytes(body.ToString());
                    ctx.Response.ContentLength64 = bytes.Length;
                    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                }
                catch (Exception ex) { Console.Error.WriteLine(ex); }
                finally { ctx.Response.Close(); }
            }
        }

        static int[] Ints(string[] values, string name)
        {
            return (values ?? new string[0]).Select(v => int.TryParse(v, out int n) ? n : throw new ExportException(HttpStatusCode.BadRequest, name + " must be a whole number: " + v)).ToArray();
        }
    }
}
