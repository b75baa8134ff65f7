// Stand-in for SharePoint's client object model (Microsoft.SharePoint.Client.dll): the site (Web), its lists with
// their fields and items, and its folders and files with their versions, as 005 (list items) and 012 TallaNex
// (document library files) use them. Every request goes, when the context's ExecuteQuery runs, to the local
// stand-in server (stubs/SharePointServer); values come back typed by their field's FieldType.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace Microsoft.SharePoint.Client
{
    public class ClientContext : ClientRuntimeContext
    {
        public ClientContext(string webFullUrl) : base(webFullUrl)
        {
            Web = new Web(this);
        }

        public Web Web { get; }

        /// <summary>
        /// The site's path on the server, e.g. "/sites/proj" for "http://host/sites/proj".
        /// </summary>
        internal string SitePath => new Uri(Url).AbsolutePath.TrimEnd('/');
    }

    public class Web : ClientObject
    {
        internal Web(ClientContext context) : base(context)
        {
            Lists = new ListCollection(context);
        }

        public ListCollection Lists { get; }

        public Folder GetFolderByServerRelativeUrl(string serverRelativeUrl) => new Folder((ClientContext)Context, serverRelativeUrl);
    }

    public class ListCollection : ClientObjectCollection<List>
    {
        internal ListCollection(ClientRuntimeContext context) : base(context) { }

        public List GetByTitle(string title) => new List(Context, title);

        protected internal override void Retrieve()
        {
            _Items.Clear();
            _Items.AddRange(Context.RequestXml("GET", "/_api/lists").Elements("List").Select(l => new List(Context, (string)l.Attribute("Title"))));
        }
    }

    public class List : ClientObject
    {
        internal List(ClientRuntimeContext context, string title) : base(context)
        {
            Title = title;
            Fields = new FieldCollection(this);
        }

        public string Title { get; }
        public FieldCollection Fields { get; }

        internal string Path => "/_api/lists/" + Uri.EscapeDataString(Title);

        /// <summary>
        /// The stand-in answers every query with all the items of the list.
        /// </summary>
        public ListItemCollection GetItems(CamlQuery query) => new ListItemCollection(this);
        public ListItem GetItemById(int id) => new ListItem(this, id);
        /// <summary>
        /// The creation information is ignored here; in SharePoint its FolderUrl, LeafName and
        /// UnderlyingObjectType settings choose where and what kind of item is created.
        /// </summary>
        public ListItem AddItem(ListItemCreationInformation parameters) => new ListItem(this, 0);

        internal XElement Read() => Context.RequestXml("GET", Path);

        internal Dictionary<string, FieldType> ReadTypes(XElement list)
            => list.Elements("Field").ToDictionary(f => (string)f.Attribute("Name"), f => (FieldType)Enum.Parse(typeof(FieldType), (string)f.Attribute("Type")));
    }

    public class CamlQuery
    {
        public string ViewXml { get; set; }
        public static CamlQuery CreateAllItemsQuery() => new CamlQuery { ViewXml = "<View Scope=\"RecursiveAll\"></View>" };
    }

    public class ListItemCreationInformation { }

    public class Field : ClientObject
    {
        internal Field(ClientRuntimeContext context, XElement field) : base(context)
        {
            InternalName = (string)field.Attribute("Name");
            Title = (string)field.Attribute("Title") ?? InternalName;
            FieldTypeKind = (FieldType)Enum.Parse(typeof(FieldType), (string)field.Attribute("Type"));
            ReadOnlyField = (bool?)field.Attribute("ReadOnly") ?? false;
            Hidden = (bool?)field.Attribute("Hidden") ?? false;
        }

        public string InternalName { get; }
        public string Title { get; }
        public FieldType FieldTypeKind { get; }
        public bool ReadOnlyField { get; }
        public bool Hidden { get; }
    }

    public class FieldCollection : ClientObjectCollection<Field>
    {
        private readonly List _List;
        internal FieldCollection(List list) : base(list.Context) { _List = list; }

        protected internal override void Retrieve()
        {
            _Items.Clear();
            _Items.AddRange(_List.Read().Elements("Field").Select(f => new Field(Context, f)));
        }
    }

    public class ListItemCollection : ClientObjectCollection<ListItem>
    {
        private readonly List _List;
        internal ListItemCollection(List list) : base(list.Context) { _List = list; }

        protected internal override void Retrieve()
        {
            _Items.Clear();
            XElement list = _List.Read();
            var types = _List.ReadTypes(list);
            foreach (XElement item in list.Elements("Item"))
            {
                var li = new ListItem(_List, 0);
                li.Fill(item, types);
                _Items.Add(li);
            }
        }
    }

    public class ListItem : ClientObject
    {
        private readonly List _List;
        private readonly Dictionary<string, object> _Changes = new Dictionary<string, object>();

        internal ListItem(List list, int id) : base(list.Context)
        {
            _List = list;
            Id = id;
        }

        public int Id { get; private set; }
        public Dictionary<string, object> FieldValues { get; } = new Dictionary<string, object>();

        public object this[string fieldName]
        {
            get => FieldValues.TryGetValue(fieldName, out var v) ? v : null;
            set { FieldValues[fieldName] = value; _Changes[fieldName] = value; }
        }

        /// <summary>
        /// Sends the values set since the last update: a new item gets its ID from the server, and
        /// the item takes back the values as the server stored them.
        /// </summary>
        public void Update()
        {
            var changes = new XElement("Item", _Changes.Select(c => new XAttribute(c.Key, ToText(c.Value))));
            _Changes.Clear();
            Context.AddQuery(() =>
            {
                XElement answer = Context.RequestXml(Id == 0 ? "POST" : "PUT", _List.Path + "/items" + (Id == 0 ? "" : "/" + Id), changes);
                Fill(answer, _List.ReadTypes(_List.Read()));
            });
        }

        public void DeleteObject() => Context.AddQuery(() => Context.Request("DELETE", _List.Path + "/items/" + Id));

        protected internal override void Retrieve()
        {
            XElement list = _List.Read();
            XElement item = list.Elements("Item").FirstOrDefault(i => (int)i.Attribute("ID") == Id)
                ?? throw new ServerException("Item does not exist. It may have been deleted by another user.");
            Fill(item, _List.ReadTypes(list));
        }

        internal void Fill(XElement item, Dictionary<string, FieldType> types)
        {
            FieldValues.Clear();
            foreach (XAttribute a in item.Attributes())
                FieldValues[a.Name.LocalName] = FromText(a.Value, types.TryGetValue(a.Name.LocalName, out var t) ? t : FieldType.Text);
            Id = (int)FieldValues["ID"];
        }

        private static string ToText(object value)
        {
            if (value == null) return "";
            if (value is DateTime d) return d.ToString("o", CultureInfo.InvariantCulture);
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        private static object FromText(string text, FieldType type)
        {
            if (text == "") return null;
            var inv = CultureInfo.InvariantCulture;
            switch (type)
            {
                case FieldType.Integer:
                case FieldType.Counter: return int.Parse(text, inv);
                case FieldType.Number: return double.Parse(text, inv);
                case FieldType.Currency: return decimal.Parse(text, inv);
                case FieldType.DateTime: return DateTime.Parse(text, inv, DateTimeStyles.RoundtripKind);
                case FieldType.Boolean: return bool.Parse(text);
                // Lookup, User and URL columns, like every type not listed above, come back as
                // plain strings here, whereas SharePoint gives FieldLookupValue, FieldUserValue
                // and FieldUrlValue objects, and a string array for a MultiChoice column.
                default: return text;
            }
        }
    }

    public class User : ClientObject
    {
        internal User(ClientRuntimeContext context, string userPrincipalName) : base(context)
        {
            UserPrincipalName = userPrincipalName;
        }

        /// <summary>
        /// Only UserPrincipalName is set here; SharePoint's User also carries Title, LoginName and
        /// Email, among others.
        /// </summary>
        public string UserPrincipalName { get; }
    }

    public class Folder : ClientObject
    {
        internal Folder(ClientContext context, string serverRelativeUrl) : base(context)
        {
            ServerRelativeUrl = serverRelativeUrl.TrimEnd('/');
            Name = ServerRelativeUrl.Split('/').Last();
            Files = new FileCollection(this);
            Folders = new FolderCollection(this);
        }

        public string Name { get; }
        public string ServerRelativeUrl { get; }
        public FileCollection Files { get; }
        public FolderCollection Folders { get; }

        internal XElement Read() => Context.RequestXml("GET", "/_api/folder?url=" + Uri.EscapeDataString(ServerRelativeUrl));
    }

    public class FolderCollection : ClientObjectCollection<Folder>
    {
        private readonly Folder _Parent;
        internal FolderCollection(Folder parent) : base(parent.Context) { _Parent = parent; }

        protected internal override void Retrieve()
        {
            _Items.Clear();
            _Items.AddRange(_Parent.Read().Elements("Folder").Select(f => new Folder((ClientContext)Context, (string)f.Attribute("ServerRelativeUrl"))));
        }
    }

    public class FileCollection : ClientObjectCollection<File>
    {
        private readonly Folder _Parent;
        internal FileCollection(Folder parent) : base(parent.Context) { _Parent = parent; }

        protected internal override void Retrieve()
        {
            _Items.Clear();
            _Items.AddRange(_Parent.Read().Elements("File").Select(f => new File((ClientContext)Context, f)));
        }
    }

    public class File : ClientObject
    {
        internal File(ClientContext context, XElement file) : base(context)
        {
            Name = (string)file.Attribute("Name");
            ServerRelativeUrl = (string)file.Attribute("ServerRelativeUrl");
            Length = (long)file.Attribute("Length");
            TimeCreated = (DateTime)file.Attribute("TimeCreated");
            TimeLastModified = (DateTime)file.Attribute("TimeLastModified");
            Author = new User(context, (string)file.Attribute("Author"));
            UIVersionLabel = (string)file.Attribute("UIVersionLabel");
            Versions = new FileVersionCollection(context, file.Elements("Version").Select(v => new FileVersion(context, v)));
        }

        public string Name { get; }
        public string ServerRelativeUrl { get; }
        public long Length { get; }
        public DateTime TimeCreated { get; }
        public DateTime TimeLastModified { get; }
        public User Author { get; }
        public string UIVersionLabel { get; }
        public FileVersionCollection Versions { get; }

        public ClientResult<Stream> OpenBinaryStream() => Download(Context, ServerRelativeUrl);

        internal static ClientResult<Stream> Download(ClientRuntimeContext context, string serverRelativeUrl)
        {
            var result = new ClientResult<Stream>();
            context.AddQuery(() => result.Value = new MemoryStream(context.Request("GET", "/_api/file?url=" + Uri.EscapeDataString(serverRelativeUrl))));
            return result;
        }
    }

    public class FileVersionCollection : ClientObjectCollection<FileVersion>
    {
        internal FileVersionCollection(ClientRuntimeContext context, IEnumerable<FileVersion> versions) : base(context)
        {
            _Items.AddRange(versions);
        }
    }

    public class FileVersion : ClientObject
    {
        private readonly string _ServerRelativeUrl;

        internal FileVersion(ClientContext context, XElement version) : base(context)
        {
            _ServerRelativeUrl = (string)version.Attribute("ServerRelativeUrl");
            // Like SharePoint's, the version's URL is relative to the site.
            Url = _ServerRelativeUrl.Substring(context.SitePath.Length).TrimStart('/');
            VersionLabel = (string)version.Attribute("VersionLabel");
            Created = (DateTime)version.Attribute("Created");
            CreatedBy = new User(context, (string)version.Attribute("CreatedBy"));
            Length = (long)version.Attribute("Length");
        }

        public string Url { get; }
        public string VersionLabel { get; }
        public DateTime Created { get; }
        public User CreatedBy { get; }
        public long Length { get; }

        public ClientResult<Stream> OpenBinaryStream() => File.Download(Context, _ServerRelativeUrl);
    }
}
