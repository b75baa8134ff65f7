// Stand-in for the Primavera P6 Web Services (SOAP 1.1, document/literal) as 021 TorvoTo's proxies call them: a local
// HTTP server on 127.0.0.1 answering POST {root}p6ws/services/<Name>Service. Its data is a folder of CSV files, one per
// P6 object (DatabaseInstance.csv, EPS.csv, Project.csv, Activity.csv, UDFType.csv, UDFValue.csv, ActivityCodeType.csv,
// ActivityCodeAssignment.csv), the first line naming the fields. Operations:
//   AuthenticationService: ReadDatabaseInstances; Login (UserName, Password, DatabaseInstanceId), which checks them
//     against --login and the instances and sets the session cookie; Logout, which ends the session.
//   Read<Objects> on the other services (ReadEPS, ReadProjects, ReadActivities, ReadUDFTypes, ReadUDFValues,
//     ReadActivityCodeTypes, ReadActivityCodeAssignments): only with the session cookie; the rows of the object's file
//     that match the request's Filter (P6's filter syntax: =, <>, IN(...), IS [NOT] NULL, AND, OR, parentheses), sorted
//     by its OrderBy, each holding only the Field elements the request names.
// A bad login, a missing session or an unknown operation answers a SOAP fault.
// Usage: mono P6Server.exe http://127.0.0.1:8704/ datafolder --login user:password
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;

namespace P6Server
{
    public static class Program
    {
        const string SoapNs = "http://schemas.xmlsoap.org/soap/envelope/";
        const string SessionCookie = "JSESSIONID";

        class FaultException : Exception
        {
            public FaultException(string message) : base(message) { }
        }

        // Read operation name -> object (file and element name).
        static readonly Dictionary<string, string> ReadOperations = new Dictionary<string, string>
        {
            { "ReadEPS", "EPS" }, { "ReadProjects", "Project" }, { "ReadActivities", "Activity" },
            { "ReadUDFTypes", "UDFType" }, { "ReadUDFValues", "UDFValue" },
            { "ReadActivityCodeTypes", "ActivityCodeType" }, { "ReadActivityCodeAssignments", "ActivityCodeAssignment" },
        };

        static string _Folder, _Login;
        static readonly HashSet<string> _Sessions = new HashSet<string>();

        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("Usage: P6Server.exe http://127.0.0.1:<port>/ datafolder [--login user:password]");
                return 2;
            }
            _Folder = args[1];
            for (int i = 2; i < args.Length; i++)
                if (args[i] == "--login") _Login = args[++i];

            return HttpStandIn.Serve(args[0], Answer);
        }

        static void Answer(HttpListenerContext ctx)
        {
            var buffer = new MemoryStream();
            using (var w = XmlWriter.Create(buffer, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
            {
                w.WriteStartElement("soap", "Envelope", SoapNs);
                w.WriteStartElement("soap", "Body", SoapNs);
                try
                {
                    var request = new XmlDocument();
                    request.Load(ctx.Request.InputStream);
                    var body = request.DocumentElement?.GetElementsByTagName("Body", SoapNs).Cast<XmlElement>().FirstOrDefault();
                    var operation = body?.ChildNodes.OfType<XmlElement>().FirstOrDefault();
                    if (operation == null) throw new FaultException("No operation in the request.");
                    Operate(ctx, operation, w);
                }
                catch (FaultException ex)
                {
                    ctx.Response.StatusCode = 500;
                    w.WriteStartElement("soap", "Fault", SoapNs);
                    w.WriteElementString("faultcode", "soap:Client");
                    w.WriteElementString("faultstring", ex.Message);
                    w.WriteElementString("detail", "");
                    w.WriteEndElement();
                }
                w.WriteEndElement();
                w.WriteEndElement();
            }
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            ctx.Response.ContentLength64 = buffer.Length;
            ctx.Response.OutputStream.Write(buffer.ToArray(), 0, (int)buffer.Length);
        }

        static void Operate(HttpListenerContext ctx, XmlElement operation, XmlWriter w)
        {
            string ns = operation.NamespaceURI;
            string session = ctx.Request.Cookies[SessionCookie]?.Value;
            switch (operation.LocalName)
            {
                case "ReadDatabaseInstances":
                    WriteRows(w, "ReadDatabaseInstancesResponse", "DatabaseInstance", ns, Load("DatabaseInstance").Select(), null);
                    return;
                case "Login":
                    string user = Child(operation, "UserName"), password = Child(operation, "Password"), instance = Child(operation, "DatabaseInstanceId");
                    if (_Login == null || user + ":" + password != _Login)
                        throw new FaultException("Login failed: unknown user name or wrong password.");
                    if (!Load("DatabaseInstance").Select().Any(r => Convert.ToString(r["DatabaseInstanceId"], CultureInfo.InvariantCulture) == instance))
                        throw new FaultException("Login failed: unknown database instance '" + instance + "'.");
                    session = Guid.NewGuid().ToString("N");
                    _Sessions.Add(session);
                    ctx.Response.Headers.Add("Set-Cookie", SessionCookie + "=" + session + "; Path=/");
                    WriteReturn(w, "LoginResponse", ns);
                    return;
                case "Logout":
                    _Sessions.Remove(session ?? "");
                    WriteReturn(w, "LogoutResponse", ns);
                    return;
            }

            if (!ReadOperations.TryGetValue(operation.LocalName, out var objectName))
                throw new FaultException("Unsupported operation '" + operation.LocalName + "'.");
            if (session == null || !_Sessions.Contains(session))
                throw new FaultException("Not logged in: call Login of the AuthenticationService first.");

            var table = Load(objectName);
            var fields = operation.ChildNodes.OfType<XmlElement>().Where(e => e.LocalName == "Field").Select(e => e.InnerText.Trim()).ToList();
            DataRow[] rows;
            try { rows = table.Select(Child(operation, "Filter") ?? "", Child(operation, "OrderBy") ?? ""); }
            catch (Exception ex) when (ex is EvaluateException || ex is SyntaxErrorException || ex is IndexOutOfRangeException)
            {
                throw new FaultException("Invalid filter or order: " + ex.Message);
            }
            WriteRows(w, operation.LocalName + "Response", objectName, ns, rows, fields);
        }

        static string Child(XmlElement parent, string name)
        {
            return parent.ChildNodes.OfType<XmlElement>().FirstOrDefault(e => e.LocalName == name)?.InnerText;
        }

        static void WriteReturn(XmlWriter w, string element, string ns)
        {
            w.WriteStartElement(element, ns);
            w.WriteElementString("Return", ns, "true");
            w.WriteEndElement();
        }

        /// <summary>Writes each row as one item element holding the given fields (all when null); null values are left out.</summary>
        static void WriteRows(XmlWriter w, string element, string item, string ns, IEnumerable<DataRow> rows, List<string> fields)
        {
            w.WriteStartElement(element, ns);
            foreach (var row in rows)
            {
                w.WriteStartElement(item, ns);
                foreach (DataColumn col in row.Table.Columns)
                {
                    if ((fields == null || fields.Contains(col.ColumnName)) && !row.IsNull(col))
                        w.WriteElementString(col.ColumnName, ns, Convert.ToString(row[col], CultureInfo.InvariantCulture));
                }
                w.WriteEndElement();
            }
            w.WriteEndElement();
        }

        /// <summary>
        /// Reads {folder}/{name}.csv (no file: no rows). A column whose values are all whole numbers is an Integer column,
        /// all numbers a Double column, otherwise text, so that filters compare numbers as numbers. Empty cells are null.
        /// </summary>
        static DataTable Load(string name)
        {
            var table = new DataTable(name);
            string path = Path.Combine(_Folder, name + ".csv");
            if (!File.Exists(path)) return table;
            var lines = File.ReadAllLines(path).Where(l => l.Trim().Length > 0).Select(SplitCsv).ToList();
            var header = lines[0];
            var data = lines.Skip(1).ToList();
            for (int c = 0; c < header.Length; c++)
            {
                var values = data.Select(r => c < r.Length ? r[c] : "").Where(v => v != "").ToList();
                Type type = values.Count > 0 && values.All(v => int.TryParse(v, NumberStyles.Integer, CultureInfo.InvariantCulture, out _)) ? typeof(int)
                    : values.Count > 0 && values.All(v => double.TryParse(v, NumberStyles.Float, CultureInfo.InvariantCulture, out _)) ? typeof(double)
                    : typeof(string);
                table.Columns.Add(header[c].Trim(), type);
            }
            foreach (var r in data)
            {
                var row = table.NewRow();
                for (int c = 0; c < header.Length && c < r.Length; c++)
                    if (r[c] != "") row[c] = Convert.ChangeType(r[c], table.Columns[c].DataType, CultureInfo.InvariantCulture);
                table.Rows.Add(row);
            }
            return table;
        }

        /// <summary>Splits a CSV line on commas; a value in double quotes may hold commas and "" for a quote.</summary>
        static string[] SplitCsv(string line)
        {
            var values = new List<string>();
            var current = new StringBuilder();
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char ch = line[i];
                if (quoted && ch == '"' && i + 1 < line.Length && line[i + 1] == '"') { current.Append('"'); i++; }
                else if (ch == '"') quoted = !quoted;
                else if (ch == ',' && !quoted) { values.Add(current.ToString()); current.Clear(); }
                else current.Append(ch);
            }
            values.Add(current.ToString());
            return values.ToArray();
        }
    }
}
