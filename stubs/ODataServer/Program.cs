// Stand-in for an OData (v1-v3, Atom) web service, as 004 DalbeTraODataSource reads it: a local HTTP server on
// 127.0.0.1 that serves each CSV data file it is given as an entity set (named like the file), its Atom feed and the
// service's $metadata, both computed from the file's header and rows (column types inferred from the values).
// Query options: $filter (Column eq value [and ...]) and $top. With --basic login:password every request must carry
// that Basic login. Errors (bad login, unknown set, bad query) answer an OData error document.
// Usage: mono ODataServer.exe http://127.0.0.1:8701/ Products.csv [Other.csv ...] [--basic login:password]
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;

namespace ODataServer
{
    public static class Program
    {
        const string NS_ATOM = "http://www.w3.org/2005/Atom";
        const string NS_DATA = "http://schemas.microsoft.com/ado/2007/08/dataservices";
        const string NS_META = "http://schemas.microsoft.com/ado/2007/08/dataservices/metadata";
        const string NS_EDMX = "http://schemas.microsoft.com/ado/2007/06/edmx";
        const string NS_EDM = "http://schemas.microsoft.com/ado/2008/09/edm";
        const string SCHEMA_NS = "StandIn";

        class EntitySet { public string Name; public string[] Columns; public string[] Types; public List<string[]> Rows = new List<string[]>(); }

        class ODataException : Exception
        {
            public HttpStatusCode Status;
            public ODataException(HttpStatusCode status, string message) : base(message) { Status = status; }
        }

        static readonly Dictionary<string, EntitySet> Sets = new Dictionary<string, EntitySet>(StringComparer.OrdinalIgnoreCase);
        static string _Login;

        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("Usage: ODataServer.exe http://127.0.0.1:<port>/ data.csv [more.csv ...] [--basic login:password]");
                return 2;
            }
            for (int i = 1; i < args.Length; i++)
            {
                if (args[i] == "--basic") _Login = args[++i];
                else Load(args[i]);
            }
            return HttpStandIn.Serve(args[0], ctx => Answer(ctx, new Uri(args[0]).AbsolutePath));
        }

        static void Load(string file)
        {
            var lines = File.ReadAllLines(file).Where(l => l.Trim().Length > 0).ToList();
            var set = new EntitySet { Name = Path.GetFileNameWithoutExtension(file), Columns = lines[0].Split(',').Select(c => c.Trim()).ToArray() };
            foreach (var line in lines.Skip(1))
                set.Rows.Add(line.Split(','));
            set.Types = Enumerable.Range(0, set.Columns.Length).Select(i => InferType(set.Rows.Select(r => i < r.Length ? r[i] : "").Where(v => v != ""))).ToArray();
            Sets[set.Name] = set;
        }

        static string InferType(IEnumerable<string> values)
        {
            var inv = CultureInfo.InvariantCulture;
            if (!values.Any()) return "Edm.String";
            if (values.All(v => int.TryParse(v, NumberStyles.Integer, inv, out _))) return "Edm.Int32";
            if (values.All(v => decimal.TryParse(v, NumberStyles.Number, inv, out _))) return "Edm.Decimal";
            if (values.All(v => bool.TryParse(v, out _))) return "Edm.Boolean";
            if (values.All(v => DateTime.TryParse(v, inv, DateTimeStyles.None, out _))) return "Edm.DateTime";
            return "Edm.String";
        }

        static void Answer(HttpListenerContext ctx, string rootPath)
        {
            var resp = ctx.Response;
            var root = ctx.Request.Url.GetLeftPart(UriPartial.Scheme) + ctx.Request.Url.Authority + rootPath.TrimEnd('/');
            try
            {
                if (_Login != null && ctx.Request.Headers["Authorization"] != "Basic " + Convert.ToBase64String(Encoding.GetEncoding("ISO-8859-1").GetBytes(_Login)))
                {
                    resp.AddHeader("WWW-Authenticate", "Basic realm=\"OData stand-in\"");
                    throw new ODataException(HttpStatusCode.Unauthorized, "A valid Basic login is required.");
                }
                // Empty segments are skipped, so "base//$metadata" reaches $metadata too.
                var path = ctx.Request.Url.AbsolutePath.Substring(rootPath.TrimEnd('/').Length).Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
                // Only one segment naming a set or $metadata is served, so the service root, one
                // entry such as Products(1), or a property path all give 404 here, where an OData
                // service answers with its service document, the entry or the value.
                if (path.Length != 1) throw new ODataException(HttpStatusCode.NotFound, "Resource not found: " + ctx.Request.Url.AbsolutePath);
                var name = Uri.UnescapeDataString(path[0]);
                if (name == "$metadata") Write(resp, "application/xml", w => WriteMetadata(w));
                else if (Sets.TryGetValue(name, out var set)) Write(resp, "application/atom+xml", w => WriteFeed(w, root, set, Query(set, ctx.Request.QueryString)));
                else throw new ODataException(HttpStatusCode.NotFound, "Resource not found for the segment '" + name + "'.");
            }
            catch (ODataException ex)
            {
                resp.StatusCode = (int)ex.Status;
                Write(resp, "application/xml", w =>
                {
                    w.WriteStartElement("m", "error", NS_META);
                    w.WriteElementString("code", NS_META, ((int)ex.Status).ToString());
                    w.WriteElementString("message", NS_META, ex.Message);
                    w.WriteEndElement();
                });
            }
        }

        static IEnumerable<string[]> Query(EntitySet set, System.Collections.Specialized.NameValueCollection query)
        {
            IEnumerable<string[]> rows = set.Rows;
            foreach (string key in query.AllKeys.Where(k => k != null))
            {
                var value = query[key];
                if (key == "$filter")
                {
                    foreach (var term in value.Split(new[] { " and " }, StringSplitOptions.None))
                    {
                        var parts = term.Trim().Split(new[] { ' ' }, 3);
                        int col = Array.FindIndex(set.Columns, c => parts.Length == 3 && c == parts[0]);
                        if (col < 0 || parts[1] != "eq") throw new ODataException(HttpStatusCode.BadRequest, "Unsupported $filter term: " + term);
                        var wanted = parts[2].Trim('\'');
                        // Each term compares the raw CSV text, so with a row holding 10 the term
                        // Price eq 10.0 finds nothing, whereas OData compares typed values; a
                        // typed literal such as datetime'...' keeps its prefix after the quotes
                        // are trimmed and matches nothing either.
                        rows = rows.Where(r => col < r.Length && r[col] == wanted).ToList();
                    }
                }
                else if (key == "$top" && int.TryParse(value, out int top) && top >= 0) rows = rows.Take(top);
                else if (key.StartsWith("$")) throw new ODataException(HttpStatusCode.BadRequest, "Unsupported query option: " + key + "=" + value);
            }
            return rows;
        }

        static void WriteFeed(XmlWriter w, string root, EntitySet set, IEnumerable<string[]> rows)
        {
            w.WriteStartElement("feed", NS_ATOM);
            w.WriteAttributeString("xml", "base", null, root);
            w.WriteAttributeString("xmlns", "d", null, NS_DATA);
            w.WriteAttributeString("xmlns", "m", null, NS_META);
            w.WriteElementString("id", NS_ATOM, root + "/" + set.Name);
            w.WriteElementString("title", NS_ATOM, set.Name);
            w.WriteElementString("updated", NS_ATOM, XmlConvert.ToString(DateTime.UtcNow, XmlDateTimeSerializationMode.Utc));
            foreach (var row in rows)
            {
                w.WriteStartElement("entry", NS_ATOM);
                // The key goes into the id unquoted even for a string column, where OData writes
                // Products('abc'); the entries also carry no title, author, updated or link
                // elements, which OData's Atom entries have.
                w.WriteElementString("id", NS_ATOM, root + "/" + set.Name + "(" + row[0] + ")");
                w.WriteStartElement("category", NS_ATOM);
                w.WriteAttributeString("term", SCHEMA_NS + "." + set.Name);
                w.WriteAttributeString("scheme", NS_DATA + "/scheme");
                w.WriteEndElement();
                w.WriteStartElement("content", NS_ATOM);
                w.WriteAttributeString("type", "application/xml");
                w.WriteStartElement("properties", NS_META);
                for (int i = 0; i < set.Columns.Length; i++)
                {
                    var value = i < row.Length ? row[i] : "";
                    w.WriteStartElement(set.Columns[i], NS_DATA);
                    if (set.Types[i] != "Edm.String") w.WriteAttributeString("type", NS_META, set.Types[i]);
                    if (value == "") w.WriteAttributeString("null", NS_META, "true");
                    else if (set.Types[i] == "Edm.DateTime") w.WriteString(DateTime.Parse(value, CultureInfo.InvariantCulture).ToString("s"));
                    else w.WriteString(value);
                    w.WriteEndElement();
                }
                w.WriteEndElement(); // properties
                w.WriteEndElement(); // content
                w.WriteEndElement(); // entry
            }
            w.WriteEndElement();
        }

        static void WriteMetadata(XmlWriter w)
        {
            w.WriteStartElement("edmx", "Edmx", NS_EDMX);
            w.WriteAttributeString("Version", "1.0");
            w.WriteStartElement("edmx", "DataServices", NS_EDMX);
            w.WriteAttributeString("m", "DataServiceVersion", NS_META, "1.0");
            w.WriteStartElement("Schema", NS_EDM);
            w.WriteAttributeString("Namespace", SCHEMA_NS);
            foreach (var set in Sets.Values)
            {
                w.WriteStartElement("EntityType", NS_EDM);
                w.WriteAttributeString("Name", set.Name);
                w.WriteStartElement("Key", NS_EDM);
                w.WriteStartElement("PropertyRef", NS_EDM);
                w.WriteAttributeString("Name", set.Columns[0]);
                w.WriteEndElement();
                w.WriteEndElement();
                for (int i = 0; i < set.Columns.Length; i++)
                {
                    w.WriteStartElement("Property", NS_EDM);
                    w.WriteAttributeString("Name", set.Columns[i]);
                    w.WriteAttributeString("Type", set.Types[i]);
                    w.WriteAttributeString("Nullable", i == 0 ? "false" : "true");
                    w.WriteEndElement();
                }
                w.WriteEndElement();
            }
            w.WriteStartElement("EntityContainer", NS_EDM);
            w.WriteAttributeString("Name", SCHEMA_NS + "Entities");
            w.WriteAttributeString("m", "IsDefaultEntityContainer", NS_META, "true");
            foreach (var set in Sets.Values)
            {
                w.WriteStartElement("EntitySet", NS_EDM);
                w.WriteAttributeString("Name", set.Name);
                w.WriteAttributeString("EntityType", SCHEMA_NS + "." + set.Name);
                w.WriteEndElement();
            }
            w.WriteEndElement();
            w.WriteEndElement(); // Schema
            w.WriteEndElement(); // DataServices
            w.WriteEndElement(); // Edmx
        }

        static void Write(HttpListenerResponse resp, string contentType, Action<XmlWriter> body)
        {
            resp.ContentType = contentType + ";charset=utf-8";
            var buffer = new MemoryStream();
            using (var w = XmlWriter.Create(buffer, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
                body(w);
            resp.ContentLength64 = buffer.Length;
            resp.OutputStream.Write(buffer.ToArray(), 0, (int)buffer.Length);
        }
    }
}
