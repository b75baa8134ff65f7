// Stand-in for the AIMS asset-management server as 003 DalbeTraAIMSDataSource calls it: a local HTTP server on
// 127.0.0.1 keeping its assets in an XML file (<assets> holding <asset uaid=".."> trees: assetLocation/attribute,
// cadElements/cadElement, constituents/asset) and its attribute definitions in a CSV file (code, name, group, dataType
// strAttr|numAttr|intAttr, writeMode ReadOnly|Root|Properties, allowed values separated by |). Every call needs HTTP
// Basic authentication matching --login.
//   GET  {root}api/v1/assets/{uaid}[?expandConstituents=true&...]: the asset's element, with its constituents only
//        when expandConstituents=true.
//   GET  {root}api/v1/attributeDefinitions: <attributeDefinitions> of <attributeDefinition code name group dataType
//        writeMode> holding its allowed <value>s.
//   POST {root}api/v1/dalbeTraLoad: a <dalbeTraLoad> document. Each modelledElement/level1UAID names an asset; its
//        other child elements set the asset's Root attributes, its properties/propertyValue[@propertyName] set the
//        attributes of the asset's locations (Properties attributes). Each newAssets/newAsset (parentUaid,
//        modelElementID, class, name, route) adds an asset under its parent. Writes are checked against the
//        definitions (write mode, allowed values); the file is saved and <dalbeTraLoadResult updated created> answered.
// Errors (bad login, unknown asset, refused write) answer an HTTP error with <error><message/></error>.
// Usage: mono AimsServer.exe http://127.0.0.1:8706/ assets.xml definitions.csv --login user:password
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;

namespace AimsServer
{
    /// <summary>
    /// Serves the AIMS calls through HttpStandIn.Serve, with Main storing the root, both file paths
    /// and the expected user:password before handing over to Answer. Answer checks Basic
    /// authentication first, strips the root's path and dispatches on the remaining segments and
    /// the HTTP method. An AimsException from any of these steps becomes its status code plus an
    /// error body, and a 401 also adds a WWW-Authenticate challenge; without --login every call
    /// answers 401. Nothing is cached: every request rereads the XML and CSV files, so edits to
    /// them show at once. Load applies all writes to the freshly read document and saves only after
    /// every row and new asset has passed, so a refused write leaves the file untouched. A new
    /// asset's uaid starts at the asset count plus one and counts up to the first free number: with
    /// uaids 1, 2 and 5 it tries 4 and takes it.
    /// </summary>
    public static class Program
    {
        const string LoadNs = "http://assetdb.example/dalbetra";

        class AimsException : Exception
        {
            public int Status;
            public AimsException(int status, string message) : base(message) { Status = status; }
        }

        class Definition
        {
            public string Code, Name, Group, DataType, WriteMode;
            public string[] Values;
        }

        static string _AssetsFile, _DefinitionsFile, _Login, _Root;

        public static int Main(string[] args)
        {
            if (args.Length < 3)
            {
                Console.Error.WriteLine("Usage: AimsServer.exe http://127.0.0.1:<port>/ assets.xml definitions.csv [--login user:password]");
                return 2;
            }
            _Root = args[0].TrimEnd('/') + "/";
            _AssetsFile = args[1];
            _DefinitionsFile = args[2];
            for (int i = 3; i < args.Length; i++)
                if (args[i] == "--login") _Login = args[++i];

            return HttpStandIn.Serve(_Root, Answer);
        }

        static void Answer(HttpListenerContext ctx)
        {
            XmlDocument answer;
            try
            {
                Authenticate(ctx.Request.Headers["Authorization"]);
                var path = ctx.Request.Url.AbsolutePath.Substring(new Uri(_Root).AbsolutePath.Length).Trim('/')
                    .Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).Select(Uri.UnescapeDataString).ToArray();
                if (path.Length < 3 || path[0] != "api") throw new AimsException(404, "Not found: " + ctx.Request.Url.AbsolutePath);
                if (path[1] != "v1") throw new AimsException(404, "Unsupported API version: " + path[1]);

                if (path[2] == "assets" && path.Length == 4 && ctx.Request.HttpMethod == "GET")
                    answer = GetAsset(path[3], ctx.Request.QueryString["expandConstituents"] == "true");
                else if (path[2] == "attributeDefinitions" && path.Length == 3 && ctx.Request.HttpMethod == "GET")
                    answer = GetDefinitions();
                else if (path[2] == "dalbeTraLoad" && path.Length == 3 && ctx.Request.HttpMethod == "POST")
                {
                    var load = new XmlDocument();
                    load.Load(ctx.Request.InputStream);
                    answer = Load(load);
                }
                else throw new AimsException(404, "Not found: " + ctx.Request.Url.AbsolutePath);
            }
            catch (AimsException ex)
            {
                ctx.Response.StatusCode = ex.Status;
                if (ex.Status == 401) ctx.Response.AddHeader("WWW-Authenticate", "Basic realm=\"AIMS\"");
                answer = new XmlDocument();
                answer.AppendChild(answer.CreateElement("error")).AppendChild(answer.CreateElement("message")).InnerText = ex.Message;
            }
            var bytes = new UTF8Encoding(false).GetBytes(answer.OuterXml);
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            ctx.Response.ContentLength64 = bytes.Length;
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
        }

        static void Authenticate(string header)
        {
            string given = null;
            if (header != null && header.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase))
            {
                try { given = Encoding.UTF8.GetString(Convert.FromBase64String(header.Substring(6).Trim())); }
                catch (FormatException) { }
            }
            if (_Login == null || given != _Login) throw new AimsException(401, "Authentication failed: unknown user or wrong password.");
        }

        static XmlDocument Assets()
        {
            var doc = new XmlDocument();
            doc.Load(_AssetsFile);
            return doc;
        }

        static XmlElement FindAsset(XmlDocument doc, string uaid)
        {
            return doc.GetElementsByTagName("asset").Cast<XmlElement>().FirstOrDefault(a => a.GetAttribute("uaid") == uaid)
                ?? throw new AimsException(404, "Unknown asset: " + uaid);
        }

        static XmlDocument GetAsset(string uaid, bool expandConstituents)
        {
            var answer = new XmlDocument();
            var asset = (XmlElement)answer.ImportNode(FindAsset(Assets(), uaid), true);
            if (!expandConstituents)
                foreach (var c in asset.ChildNodes.OfType<XmlElement>().Where(e => e.Name == "constituents").ToList()) asset.RemoveChild(c);
            answer.AppendChild(asset);
            return answer;
        }

        static List<Definition> Definitions()
        {
            return File.ReadAllLines(_DefinitionsFile).Skip(1).Where(l => l.Trim().Length > 0).Select(l => l.Split(',')).Select(f => new Definition
            {
                Code = f[0].Trim(),
                Name = f.Length > 1 ? f[1].Trim() : "",
                Group = f.Length > 2 ? f[2].Trim() : "",
                DataType = f.Length > 3 && f[3].Trim() != "" ? f[3].Trim() : "strAttr",
                WriteMode = f.Length > 4 && f[4].Trim() != "" ? f[4].Trim() : "ReadOnly",
                Values = f.Length > 5 ? f[5].Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries) : new string[0],
            }).ToList();
        }

        static XmlDocument GetDefinitions()
        {
            var answer = new XmlDocument();
            var root = answer.AppendChild(answer.CreateElement("attributeDefinitions"));
            foreach (var d in Definitions())
            {
                var e = (XmlElement)root.AppendChild(answer.CreateElement("attributeDefinition"));
                e.SetAttribute("code", d.Code);
                e.SetAttribute("name", d.Name);
                e.SetAttribute("group", d.Group);
                e.SetAttribute("dataType", d.DataType);
                e.SetAttribute("writeMode", d.WriteMode);
                foreach (var v in d.Values) e.AppendChild(answer.CreateElement("value")).InnerText = v;
            }
            return answer;
        }

        /// <summary>Returns the definition of a writable attribute, after checking the value is allowed.</summary>
        static Definition Writable(List<Definition> defs, string code, string mode, string value)
        {
            var d = defs.FirstOrDefault(x => x.Code == code && x.WriteMode == mode)
                ?? throw new AimsException(400, "Attribute '" + code + "' cannot be written as a " + mode + " attribute.");
            if (d.Values.Length > 0 && !string.IsNullOrEmpty(value) && !d.Values.Contains(value))
                throw new AimsException(400, "Value '" + value + "' is not allowed for attribute '" + code + "'.");
            return d;
        }

        static XmlDocument Load(XmlDocument load)
        {
            var ns = new XmlNamespaceManager(load.NameTable);
            ns.AddNamespace("d", LoadNs);
            var defs = Definitions();
            var doc = Assets();
            int updated = 0;
            var created = new List<string>();

            foreach (XmlElement row in load.SelectNodes("/d:dalbeTraLoad/d:modelledElements/d:modelledElement", ns))
            {
                var asset = FindAsset(doc, row.SelectSingleNode("d:level1UAID", ns)?.InnerText);
                foreach (var e in row.ChildNodes.OfType<XmlElement>().Where(e => e.LocalName != "level1UAID" && e.LocalName != "properties"))
                {
                    Writable(defs, e.LocalName, "Root", e.InnerText);
                    asset.SetAttribute(e.LocalName, e.InnerText);
                }
                foreach (XmlElement pv in row.SelectNodes("d:properties/d:propertyValue", ns))
                {
                    string code = pv.GetAttribute("propertyName");
                    Writable(defs, code, "Properties", pv.InnerText);
                    var locations = asset.ChildNodes.OfType<XmlElement>().Where(e => e.Name == "assetLocation").ToList();
                    if (locations.Count == 0) locations.Add((XmlElement)asset.PrependChild(doc.CreateElement("assetLocation")));
                    foreach (var loc in locations)
                    {
                        var att = loc.ChildNodes.OfType<XmlElement>().FirstOrDefault(a => a.Name == "attribute" && a.GetAttribute("type") == code)
                            ?? (XmlElement)loc.AppendChild(doc.CreateElement("attribute"));
                        att.SetAttribute("type", code);
                        att.SetAttribute("value", pv.InnerText);
                    }
                }
                updated++;
            }

            foreach (XmlElement na in load.SelectNodes("/d:dalbeTraLoad/d:newAssets/d:newAsset", ns))
            {
                string Arg(string name) => na.SelectSingleNode("d:" + name, ns)?.InnerText;
                if (string.IsNullOrEmpty(Arg("name")) || string.IsNullOrEmpty(Arg("modelElementID")))
                    throw new AimsException(400, "A new asset needs a name and a modelElementID.");
                var existing = new HashSet<string>(doc.GetElementsByTagName("asset").Cast<XmlElement>().Select(a => a.GetAttribute("uaid")));
                int n = existing.Count + 1;
                while (existing.Contains(n.ToString())) n++;
                var asset = doc.CreateElement("asset");
                asset.SetAttribute("uaid", n.ToString());
                foreach (var name in new[] { "name", "class", "route" })
                    if (!string.IsNullOrEmpty(Arg(name))) asset.SetAttribute(name, Arg(name));
                var cad = (XmlElement)asset.AppendChild(doc.CreateElement("cadElements"));
                cad.SetAttribute("count", "1");
                ((XmlElement)cad.AppendChild(doc.CreateElement("cadElement"))).SetAttribute("elementID", Arg("modelElementID"));
                if (string.IsNullOrEmpty(Arg("parentUaid")))
                    doc.DocumentElement.AppendChild(asset);
                else
                {
                    var parent = FindAsset(doc, Arg("parentUaid"));
                    var constituents = parent.ChildNodes.OfType<XmlElement>().FirstOrDefault(e => e.Name == "constituents")
                        ?? (XmlElement)parent.AppendChild(doc.CreateElement("constituents"));
                    constituents.AppendChild(asset);
                }
                created.Add(n.ToString());
            }

            doc.Save(_AssetsFile);
            var answer = new XmlDocument();
            var result = (XmlElement)answer.AppendChild(answer.CreateElement("dalbeTraLoadResult"));
            result.SetAttribute("updated", updated.ToString());
            result.SetAttribute("created", created.Count.ToString());
            foreach (var uaid in created) ((XmlElement)result.AppendChild(answer.CreateElement("created"))).SetAttribute("uaid", uaid);
            return answer;
        }
    }
}
