// Stand-in for the Asite document platform's XML web API as 006 TelbeVia calls it: a local HTTP server on 127.0.0.1
// serving a folder given to it. Each sub-folder of that folder is a workspace, the folders under it are the
// workspace's folder tree and the files in them are its documents. Ids are the 1-based positions in name order
// (workspaces) or in a depth-first walk of the workspace in name order (folders, documents).
//   POST {root}apilogin (form emailId, password): checks them against --login, answers <UserProfile><Sessionid/>.
//   With the cookie ASessionID=<Sessionid>:
//   GET  {root}api/workspace/workspacelist: <asiteDataList> of <workspaceVO> (Workspace_Id, Workspace_Name, URI).
//   POST {workspace URI}/folders: <asiteDataList> holding the root <folderVO> (Folder_Id, Folder_Name, URI, and
//        <folders> with the sub-folders' folderVO).
//   GET  {folder URI}/documents: <asiteDataList> of the folder's <documentVO> (Document_Id, Document_Title, File_Name,
//        File_Size, Last_Modified, URI).
//   GET  {document URI}/file: the file's bytes.
// A bad login, a missing session or an unknown path answers an HTTP error with <error><message/></error>.
// Usage: mono AsiteServer.exe http://127.0.0.1:8705/ workspacesfolder --login user:password
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Web;
using System.Xml;

namespace AsiteServer
{
    /// <summary>
    /// Serves the Asite calls through HttpStandIn.Serve. Answer lets apilogin through without a
    /// session and requires every other path to carry an ASessionID cookie found in _Sessions,
    /// which Login fills with a new GUID per successful login and nothing ever empties, so sessions
    /// last until the process stops. Api rescans the served folder on every request and derives all
    /// ids from that scan, so adding or renaming a folder or file shifts the ids of those after it.
    /// Walk lists a folder before its sub-folders, and documents number the files of the walked
    /// folders in turn: with b.txt in the workspace root and a.txt in its sub-folder x, b.txt is 1
    /// and a.txt is 2. Without --login every login fails with 401.
    /// </summary>
    public static class Program
    {
        const string SessionCookie = "ASessionID";

        class AsiteException : Exception
        {
            public int Status;
            public AsiteException(int status, string message) : base(message) { Status = status; }
        }

        static string _Folder, _Login, _Root;
        static readonly HashSet<string> _Sessions = new HashSet<string>();

        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("Usage: AsiteServer.exe http://127.0.0.1:<port>/ workspacesfolder [--login user:password]");
                return 2;
            }
            _Root = args[0].TrimEnd('/') + "/";
            _Folder = args[1];
            for (int i = 2; i < args.Length; i++)
                if (args[i] == "--login") _Login = args[++i];

            return HttpStandIn.Serve(_Root, Answer);
        }

        static void Answer(HttpListenerContext ctx)
        {
            byte[] answer;
            try
            {
                var path = ctx.Request.Url.AbsolutePath.Substring(new Uri(_Root).AbsolutePath.Length).Trim('/')
                    .Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).Select(Uri.UnescapeDataString).ToArray();
                if (path.Length == 1 && path[0] == "apilogin" && ctx.Request.HttpMethod == "POST")
                {
                    answer = Login(ctx);
                }
                else
                {
                    var session = ctx.Request.Cookies[SessionCookie]?.Value;
                    if (session == null || !_Sessions.Contains(session)) throw new AsiteException(401, "Invalid or expired session: log in first.");
                    answer = Api(ctx, path);
                }
            }
            catch (AsiteException ex)
            {
                ctx.Response.StatusCode = ex.Status;
                ctx.Response.ContentType = "text/xml; charset=utf-8";
                answer = Xml(w => { w.WriteStartElement("error"); w.WriteElementString("message", ex.Message); w.WriteEndElement(); });
            }
            ctx.Response.ContentLength64 = answer.Length;
            ctx.Response.OutputStream.Write(answer, 0, answer.Length);
        }

        static byte[] Login(HttpListenerContext ctx)
        {
            NameValueCollection form;
            using (var reader = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                form = HttpUtility.ParseQueryString(reader.ReadToEnd());
            if (_Login == null || form["emailId"] + ":" + form["password"] != _Login)
                throw new AsiteException(401, "Login failed: unknown email or wrong password.");
            var session = Guid.NewGuid().ToString("N");
            _Sessions.Add(session);
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            return Xml(w => { w.WriteStartElement("UserProfile"); w.WriteElementString("Sessionid", session); w.WriteEndElement(); });
        }

        static byte[] Api(HttpListenerContext ctx, string[] path)
        {
            if (path.Length < 3 || path[0] != "api" || path[1] != "workspace") throw new AsiteException(404, "Not found: " + string.Join("/", path));
            var workspaces = Directory.GetDirectories(_Folder).OrderBy(d => d, StringComparer.Ordinal).ToList();
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            if (path.Length == 3 && path[2] == "workspacelist")
            {
                return Xml(w =>
                {
                    w.WriteStartElement("asiteDataList");
                    for (int i = 0; i < workspaces.Count; i++)
                    {
                        w.WriteStartElement("workspaceVO");
                        w.WriteElementString("Workspace_Id", (i + 1).ToString());
                        w.WriteElementString("Workspace_Name", Path.GetFileName(workspaces[i]));
                        w.WriteElementString("URI", _Root + "api/workspace/" + (i + 1));
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                });
            }

            if (!int.TryParse(path[2], out int wsId) || wsId < 1 || wsId > workspaces.Count) throw new AsiteException(404, "Unknown workspace: " + path[2]);
            string wsUri = _Root + "api/workspace/" + wsId;
            // Depth-first walk in name order: folder ids and document ids are positions in it.
            var folders = new List<string>();
            Walk(workspaces[wsId - 1], folders);
            var documents = folders.SelectMany(f => Directory.GetFiles(f).OrderBy(n => n, StringComparer.Ordinal)).ToList();

            if (path.Length == 4 && path[3] == "folders" && ctx.Request.HttpMethod == "POST")
            {
                return Xml(w =>
                {
                    w.WriteStartElement("asiteDataList");
                    WriteFolder(w, folders[0], folders, wsUri);
                    w.WriteEndElement();
                });
            }
            if (path.Length == 6 && path[3] == "folder" && path[5] == "documents")
            {
                if (!int.TryParse(path[4], out int fId) || fId < 1 || fId > folders.Count) throw new AsiteException(404, "Unknown folder: " + path[4]);
                return Xml(w =>
                {
                    w.WriteStartElement("asiteDataList");
                    foreach (var file in Directory.GetFiles(folders[fId - 1]).OrderBy(n => n, StringComparer.Ordinal))
                    {
                        var info = new FileInfo(file);
                        w.WriteStartElement("documentVO");
                        w.WriteElementString("Document_Id", (documents.IndexOf(file) + 1).ToString());
                        w.WriteElementString("Document_Title", Path.GetFileNameWithoutExtension(file));
                        w.WriteElementString("File_Name", info.Name);
                        w.WriteElementString("File_Size", info.Length.ToString());
                        w.WriteElementString("Last_Modified", XmlConvert.ToString(info.LastWriteTimeUtc, XmlDateTimeSerializationMode.Utc));
                        w.WriteElementString("URI", wsUri + "/document/" + (documents.IndexOf(file) + 1));
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                });
            }
            if (path.Length == 6 && path[3] == "document" && path[5] == "file")
            {
                if (!int.TryParse(path[4], out int dId) || dId < 1 || dId > documents.Count) throw new AsiteException(404, "Unknown document: " + path[4]);
                ctx.Response.ContentType = "application/octet-stream";
                return File.ReadAllBytes(documents[dId - 1]);
            }
            throw new AsiteException(404, "Not found: " + string.Join("/", path));
        }

        static void Walk(string folder, List<string> folders)
        {
            folders.Add(folder);
            foreach (var sub in Directory.GetDirectories(folder).OrderBy(d => d, StringComparer.Ordinal)) Walk(sub, folders);
        }

        static void WriteFolder(XmlWriter w, string folder, List<string> folders, string wsUri)
        {
            int id = folders.IndexOf(folder) + 1;
            w.WriteStartElement("folderVO");
            w.WriteElementString("Folder_Id", id.ToString());
            w.WriteElementString("Folder_Name", Path.GetFileName(folder));
            w.WriteElementString("URI", wsUri + "/folder/" + id);
            w.WriteStartElement("folders");
            foreach (var sub in Directory.GetDirectories(folder).OrderBy(d => d, StringComparer.Ordinal)) WriteFolder(w, sub, folders, wsUri);
            w.WriteEndElement();
            w.WriteEndElement();
        }

        static byte[] Xml(Action<XmlWriter> write)
        {
            var buffer = new MemoryStream();
            using (var w = XmlWriter.Create(buffer, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
                write(w);
            return buffer.ToArray();
        }
    }
}
