// Stand-in for Navisworks' Application: the active document, the plug-in records, progress and
// the main window. The host (example or test) sets the document and registers plug-in assemblies.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Navisworks.Api.Plugins;

namespace Autodesk.Navisworks.Api
{
    /// <summary>
    /// Static hub for the host. The document is created lazily, and setting it raises
    /// ActiveDocumentChanged even for a null value, after which the next read creates a fresh empty
    /// document. Progress objects are kept on a last-in-first-out stack, and plug-in records come
    /// only from AddPluginAssembly.
    /// </summary>
    public static class Application
    {
        static Document _ActiveDocument;

        public static event EventHandler<EventArgs> ActiveDocumentChanged;

        /// <summary>Stand-in: an empty document is open until the host sets another.</summary>
        public static Document ActiveDocument
        {
            get => _ActiveDocument ?? (_ActiveDocument = new Document());
            set { _ActiveDocument = value; ActiveDocumentChanged?.Invoke(null, EventArgs.Empty); }
        }

        public static Document MainDocument => ActiveDocument;
        public static ApplicationPlugins Plugins { get; } = new ApplicationPlugins();
        public static ApplicationGui Gui { get; } = new ApplicationGui();
        public static ApplicationVersion Version { get; } = new ApplicationVersion();
        public static bool IsAutomated { get; set; }

        static readonly Stack<Progress> _Progress = new Stack<Progress>();
        public static Progress BeginProgress() => BeginProgress("", "");
        public static Progress BeginProgress(string title) => BeginProgress(title, "");
        public static Progress BeginProgress(string title, string message) { var p = new Progress(title, message); _Progress.Push(p); return p; }
        public static void EndProgress() { if (_Progress.Count > 0) _Progress.Pop().Dispose(); }

        public static void AddMessageFilter(IMessageFilter filter) => System.Windows.Forms.Application.AddMessageFilter(filter);
        public static void RemoveMessageFilter(IMessageFilter filter) => System.Windows.Forms.Application.RemoveMessageFilter(filter);
    }

    public class ApplicationGui
    {
        /// <summary>The stand-in has no main window: dialogs get no owner.</summary>
        public IWin32Window MainWindow => null;
    }

    public class ApplicationVersion
    {
        public string RuntimeProductName => "Navisworks stand-in";
        public int RuntimeMajor => 20;
        public int RuntimeMinor => 0;
        public int ApiMajor => 20;
        public int ApiMinor => 0;
    }

    /// <summary>Progress of a long job; a host may set IsCanceled to cancel it.</summary>
    public class Progress : IDisposable
    {
        internal Progress(string title, string message) { Title = title; Message = message; }
        public string Title { get; }
        public string Message { get; private set; }
        public double Fraction { get; private set; }
        public bool IsCanceled { get; set; }
        public bool IsDisposed { get; private set; }
        /// <summary>
        /// The fraction is ignored here, unlike Navisworks, where it sets the share of the parent
        /// operation that the sub-operation covers.
        /// </summary>
        public void BeginSubOperation(double fraction, string message) => Message = message;
        public void BeginSubOperation(double fraction) { }
        public void EndSubOperation() { }
        public void EndSubOperation(bool succeeded) { }
        public bool Update(double fraction) { Fraction = fraction; return !IsCanceled; }
        public void Dispose() => IsDisposed = true;
    }

    public class ApplicationPlugins
    {
        readonly List<PluginRecord> _Records = new List<PluginRecord>();

        public IEnumerable<PluginRecord> PluginRecords => _Records;

        public PluginRecord FindPlugin(string id) => _Records.FirstOrDefault(r => r.Id == id);

        /// <summary>
        /// Registers every [Plugin] class of the assembly (a path or file: URI), as Navisworks does
        /// for its plug-in folders; render plug-ins are loaded at once.
        /// </summary>
        public void AddPluginAssembly(string path)
        {
            if (Uri.TryCreate(path, UriKind.Absolute, out var uri) && uri.IsFile) path = uri.LocalPath;
            var assembly = System.Reflection.Assembly.LoadFrom(path);
            var added = new List<PluginRecord>();
            foreach (var type in assembly.GetTypes())
            {
                var attr = (PluginAttribute)Attribute.GetCustomAttribute(type, typeof(PluginAttribute));
                if (attr == null || type.IsAbstract || FindPlugin(attr.Name + "." + attr.DeveloperId) != null) continue;
                PluginRecord r;
                if (typeof(DockPanePlugin).IsAssignableFrom(type)) r = new DockPanePluginRecord();
                else if (typeof(ToolPlugin).IsAssignableFrom(type)) r = new ToolPluginRecord();
                else if (typeof(RenderPlugin).IsAssignableFrom(type)) r = new RenderPluginRecord();
                else if (typeof(AddInPlugin).IsAssignableFrom(type)) r = new AddInPluginRecord();
                else r = new PluginRecord();
                r.Init(type, attr);
                added.Add(r);
            }
            _Records.AddRange(added);
            foreach (var r in added.OfType<RenderPluginRecord>()) r.LoadPlugin();
        }
    }
}
