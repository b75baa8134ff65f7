// Stand-in for a SharePoint site, as the client stand-in (stubs/Microsoft.SharePoint.Client) reads it: a local HTTP
// server on 127.0.0.1 serving the data folder it is given.
// - Lists: each _lists/<Title>.xml file (<List><Field Name= Type=FieldType/>...<Item ID= Name=value .../></List>) is a
//   list; its items are read, added (next ID), changed and deleted, checked against the field types and written back.
// - Files: every other file is a document at its server-relative URL (the path under the data folder); the earlier
//   versions of <folder>/<name> are the files <folder>/_versions/<label>/<name>.
// With --basic login:password every request must carry that Basic login, else it is refused (401).
// Usage: mono SharePointServer.exe http://127.0.0.1:8702/ <data folder> [--basic login:password]
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace SharePointServer
{
    public static class Program
    {
        class SharePointException : Exception
        {
            public HttpStatusCode Status;
            public SharePointException(HttpStatusCode status, string message) : base(message) { Status = status; }
        }

        static string _Data;
        static string _Login;

        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("Usage: SharePointServer.exe http://127.0.0.1:<port>/ <data folder> [--basic login:password]");
                return 2;
            }
            _Data = Path.GetFullPath(args[1]);
            if (args.Length > 3 && args[2] == "--basic") _Login = args[3];
            return HttpStandIn.Serve(args[0], Answer);
        }

        static void Answer(HttpListenerContext ctx)
        {
            var resp = ctx.Response;
            try
            {
                if (_Login != null && ctx.Request.Headers["Authorization"] != "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(_Login)))
                    throw new SharePointException(HttpStatusCode.Unauthorized, "Access denied. The user name or password is incorrect.");
                var path = ctx.Request.Url.AbsolutePath.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).Select(Uri.UnescapeDataString).ToArray();
                string method = ctx.Request.HttpMethod;
                if (path.Length < 2 || path[0] != "_api") throw new SharePointException(HttpStatusCode.NotFound, "Not found: " + ctx.Request.Url.AbsolutePath);
                if (path[1] == "lists" && path.Length == 2)
                    Write(resp, new XElement("Lists", Directory.GetFiles(Path.Combine(_Data, "_lists"), "*.xml").Select(f => new XElement("List", new XAttribute("Title", Path.GetFileNameWithoutExtension(f))))));
                else if (path[1] == "lists" && path.Length == 3 && method == "GET")
                    Write(resp, ReadList(path[2]));
                else if (path[1] == "lists" && path.Length >= 4 && path[3] == "items")
                    Write(resp, ChangeList(path[2], method, path.Length > 4 ? int.Parse(path[4]) : 0, method == "DELETE" ? null : XElement.Load(ctx.Request.InputStream)));
                else if (path[1] == "folder")
                    Write(resp, ReadFolder(ctx.Request.QueryString["url"]));
                else if (path[1] == "file")
                {
                    // Files can only be read here; a SharePoint site also takes uploads and
                    // changes to its documents.
                    string file = Local(ctx.Request.QueryString["url"]);
                    if (!File.Exists(file)) throw new SharePointException(HttpStatusCode.NotFound, "File Not Found.");
                    byte[] data = File.ReadAllBytes(file);
                    resp.OutputStream.Write(data, 0, data.Length);
                }
                else throw new SharePointException(HttpStatusCode.NotFound, "Not found: " + ctx.Request.Url.AbsolutePath);
            }
            catch (SharePointException ex)
            {
                // The body is the bare message text, where SharePoint's REST API answers an error
                // with an error object holding a code and the message.
                resp.StatusCode = (int)ex.Status;
                if (ex.Status == HttpStatusCode.Unauthorized) resp.AddHeader("WWW-Authenticate", "Basic realm=\"SharePoint stand-in\"");
                byte[] data = Encoding.UTF8.GetBytes(ex.Message);
                resp.OutputStream.Write(data, 0, data.Length);
            }
        }

        static void Write(HttpListenerResponse resp, XElement answer)
        {
            resp.ContentType = "text/xml; charset=utf-8";
            if (answer == null) return;
            byte[] data = Encoding.UTF8.GetBytes(answer.ToString());
            resp.OutputStream.Write(data, 0, data.Length);
        }

        static string ListFile(string title)
        {
            string file = Path.Combine(_Data, "_lists", title + ".xml");
            if (title.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 || !File.Exists(file))
                throw new SharePointException(HttpStatusCode.NotFound, $"List '{title}' does not exist at site with URL '/'.");
            return file;
        }

        /// <summary>
        /// The list with its built-in read-only ID column first.
        /// </summary>
        static XElement ReadList(string title)
        {
            var list = XElement.Load(ListFile(title));
            list.SetAttributeValue("Title", title);
            // Only the ID column is added; a SharePoint list also carries built-in columns such as
            // Title, Created and Modified.
            list.AddFirst(new XElement("Field", new XAttribute("Name", "ID"), new XAttribute("Type", "Counter"), new XAttribute("ReadOnly", true)));
            return list;
        }

        /// <summary>
        /// Adds (POST), changes (PUT) or deletes (DELETE) an item, saves the list and answers the
        /// item as stored. Values must name a field of the list and read as its type.
        /// </summary>
        static XElement ChangeList(string title, string method, int id, XElement values)
        {
            string file = ListFile(title);
            var list = XElement.Load(file);
            var item = list.Elements("Item").FirstOrDefault(i => (int)i.Attribute("ID") == id);
            if (method == "POST")
            {
                // Takes one more than the highest ID now in the list, so deleting the last item
                // frees its ID for the next add, whereas SharePoint never reuses an item ID.
                item = new XElement("Item", new XAttribute("ID", list.Elements("Item").Select(i => (int)i.Attribute("ID")).DefaultIfEmpty(0).Max() + 1));
                list.Add(item);
            }
            else if (item == null) throw new SharePointException(HttpStatusCode.NotFound, "Item does not exist. It may have been deleted by another user.");
            if (method == "DELETE") item.Remove();
            else
                foreach (XAttribute a in values.Attributes())
                {
                    var field = list.Elements("Field").FirstOrDefault(f => (string)f.Attribute("Name") == a.Name.LocalName);
                    if (field == null) throw new SharePointException(HttpStatusCode.BadRequest, $"Column '{a.Name.LocalName}' does not exist. It may have been deleted by another user.");
                    item.SetAttributeValue(a.Name, Normalise(a.Value, (string)field.Attribute("Type")));
                }
            list.Save(file);
            return method == "DELETE" ? null : item;
        }

        static string Normalise(string value, string type)
        {
            var inv = CultureInfo.InvariantCulture;
            try
            {
                if (value == "") return "";
                switch (type)
                {
                    case "Integer": return int.Parse(value, inv).ToString(inv);
                    case "Number": return double.Parse(value, inv).ToString("R", inv);
                    case "Currency": return decimal.Parse(value, inv).ToString(inv);
                    case "DateTime": return DateTime.Parse(value, inv, DateTimeStyles.RoundtripKind).ToString("o", inv);
                    case "Boolean": return bool.Parse(value).ToString();
                    case "Counter": throw new FormatException("the column is read-only");
                    default: return value;
                }
            }
            catch (FormatException e)
            {
                throw new SharePointException(HttpStatusCode.BadRequest, $"Invalid {type} value '{value}': {e.Message}");
            }
        }

        static string Local(string serverRelativeUrl)
        {
            var parts = (serverRelativeUrl ?? "").Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
            if (parts.Any(p => p == ".." || p == "_lists")) throw new SharePointException(HttpStatusCode.Forbidden, "Access denied.");
            return Path.Combine(new[] { _Data }.Concat(parts).ToArray());
        }

        static XElement ReadFolder(string url)
        {
            string dir = Local(url);
            if (!Directory.Exists(dir)) throw new SharePointException(HttpStatusCode.NotFound, "File Not Found.");
            url = "/" + url.Trim('/');
            // Every file and version gets the configured login name as its author, or an empty one
            // without --basic, where SharePoint records the user who saved each one.
            string author = _Login?.Split(':')[0] ?? "";
            var folder = new XElement("Folder", new XAttribute("ServerRelativeUrl", url));
            foreach (string f in Directory.GetFiles(dir).OrderBy(f => f))
            {
                string name = Path.GetFileName(f);
                var versions = Directory.Exists(Path.Combine(dir, "_versions"))
                    ? Directory.GetDirectories(Path.Combine(dir, "_versions")).Where(v => File.Exists(Path.Combine(v, name))).OrderBy(v => v).ToList()
                    : new System.Collections.Generic.List<string>();
                var fi = new FileInfo(f);
                folder.Add(new XElement("File",
                    new XAttribute("Name", name),
                    new XAttribute("ServerRelativeUrl", url + "/" + name),
                    new XAttribute("Length", fi.Length),
                    new XAttribute("TimeCreated", fi.CreationTimeUtc),
                    new XAttribute("TimeLastModified", fi.LastWriteTimeUtc),
                    new XAttribute("Author", author),
                    new XAttribute("UIVersionLabel", (versions.Count + 1) + ".0"),
                    versions.Select(v => new XElement("Version",
                        new XAttribute("ServerRelativeUrl", url + "/_versions/" + Path.GetFileName(v) + "/" + name),
                        new XAttribute("VersionLabel", Path.GetFileName(v)),
                        new XAttribute("Created", File.GetLastWriteTimeUtc(Path.Combine(v, name))),
                        new XAttribute("CreatedBy", author),
                        new XAttribute("Length", new FileInfo(Path.Combine(v, name)).Length)))));
            }
            foreach (string d in Directory.GetDirectories(dir).Where(d => Path.GetFileName(d) != "_versions").OrderBy(d => d))
                folder.Add(new XElement("Folder", new XAttribute("ServerRelativeUrl", url + "/" + Path.GetFileName(d))));
            return folder;
        }
    }
}
