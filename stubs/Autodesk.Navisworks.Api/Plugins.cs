// Stand-in for Navisworks' Autodesk.Navisworks.Api.Plugins: the plug-in base classes, their
// attributes and records. Records are made by Application.Plugins.AddPluginAssembly.
using System;
using System.Windows.Forms;

namespace Autodesk.Navisworks.Api.Plugins
{
    [AttributeUsage(AttributeTargets.Class)]
    public class PluginAttribute : Attribute
    {
        public PluginAttribute(string name, string developerId) { Name = name; DeveloperId = developerId; }
        public string Name { get; }
        public string DeveloperId { get; }
        public string DisplayName { get; set; }
        public string ToolTip { get; set; }
        public string ExtendedToolTip { get; set; }
        public string Options { get; set; }
    }

    public enum AddInLocation { None, AddIn, Export, Import, Help, CurrentSelectionContextMenu }

    [AttributeUsage(AttributeTargets.Class)]
    public class AddInPluginAttribute : Attribute
    {
        public AddInPluginAttribute(AddInLocation location) { Location = location; }
        public AddInLocation Location { get; }
        public string Icon { get; set; }
        public string LargeIcon { get; set; }
        public bool LoadForCanExecute { get; set; }
        public bool CallCanExecute { get; set; }
        public bool CanToggle { get; set; }
        public string Shortcut { get; set; }
    }

    [AttributeUsage(AttributeTargets.Class)]
    public class DockPanePluginAttribute : Attribute
    {
        public DockPanePluginAttribute(int preferredWidth, int preferredHeight) { PreferredWidth = preferredWidth; PreferredHeight = preferredHeight; }
        public int PreferredWidth { get; }
        public int PreferredHeight { get; }
        public bool FixedSize { get; set; }
        public bool AutoScroll { get; set; }
        public int MinimumWidth { get; set; }
        public int MinimumHeight { get; set; }
    }

    public class CommandState
    {
        public CommandState() { }
        public CommandState(bool isEnabled) { IsEnabled = isEnabled; }
        public bool IsEnabled { get; set; } = true;
        public bool IsChecked { get; set; }
        public bool IsVisible { get; set; } = true;
    }

    public abstract class Plugin
    {
        public PluginRecord PluginRecord { get; internal set; }
        public string Id => PluginRecord?.Id;
        public string Name => PluginRecord?.Name;
        public string DeveloperId => PluginRecord?.DeveloperId;
        public string DisplayName => PluginRecord?.DisplayName;
        protected internal virtual void OnLoaded() { }
        protected internal virtual void OnUnloading() { }
    }

    public abstract class AddInPlugin : Plugin
    {
        public abstract int Execute(params string[] parameters);
        public virtual CommandState CanExecute() => new CommandState(true);
        public virtual bool TryShowHelp() => false;
    }

    /// <summary>A pane; while Visible the stand-in shows its control in a plain window.</summary>
    public abstract class DockPanePlugin : Plugin
    {
        Form _Window;
        public abstract Control CreateControlPane();
        public virtual void DestroyControlPane(Control pane) { pane?.Dispose(); }
        public Control ControlPane { get; private set; }

        public bool Visible
        {
            get => _Window != null && _Window.Visible;
            set
            {
                if (value && _Window == null)
                {
                    ControlPane = CreateControlPane();
                    // Unlike Navisworks, which docks the pane in its own interface and sizes it
                    // from the DockPanePlugin attribute's PreferredWidth and PreferredHeight, this
                    // stub makes the window on the first show, always 420 by 700, and ignores the
                    // attribute's sizes.
                    _Window = new Form { Text = DisplayName, Width = 420, Height = 700 };
                    ControlPane.Dock = DockStyle.Fill;
                    _Window.Controls.Add(ControlPane);
                    _Window.FormClosing += (s, e) => { e.Cancel = true; _Window.Hide(); };
                }
                if (_Window == null) return;
                if (value) _Window.Show(); else _Window.Hide();
            }
        }
    }

    public abstract class ToolPlugin : Plugin
    {
        public virtual bool MouseDown(View view, KeyModifiers modifiers, ushort button, int x, int y, double timeOffset) => false;
        public virtual bool MouseUp(View view, KeyModifiers modifiers, ushort button, int x, int y, double timeOffset) => false;
        public virtual bool MouseMove(View view, KeyModifiers modifiers, int x, int y, double timeOffset) => false;
        public virtual bool KeyDown(View view, KeyModifiers modifier, ushort key, double timeOffset) => false;
        public virtual bool KeyUp(View view, KeyModifiers modifier, ushort key, double timeOffset) => false;
        public virtual void OverlayRender(View view, Graphics graphics) { }
    }

    public abstract class RenderPlugin : Plugin
    {
        public virtual void OverlayRender(View view, Graphics graphics) { }
        public virtual void Render(View view, Graphics graphics) { }
    }

    public class PluginRecord
    {
        internal Type Type;
        internal void Init(Type type, PluginAttribute a) { Type = type; Name = a.Name; DeveloperId = a.DeveloperId; DisplayName = a.DisplayName ?? a.Name; ToolTip = a.ToolTip; }
        public string Id => Name + "." + DeveloperId;
        public string Name { get; private set; }
        public string DeveloperId { get; private set; }
        public string DisplayName { get; private set; }
        public string ToolTip { get; private set; }
        public bool IsEnabled { get; set; } = true;
        public bool IsLoaded => LoadedPlugin != null;
        public Plugin LoadedPlugin { get; private set; }

        public Plugin LoadPlugin()
        {
            if (LoadedPlugin != null) return LoadedPlugin;
            var p = (Plugin)Activator.CreateInstance(Type, true);
            p.PluginRecord = this;
            LoadedPlugin = p;
            p.OnLoaded();
            return p;
        }
    }

    public class AddInPluginRecord : PluginRecord { }
    public class DockPanePluginRecord : PluginRecord { }
    public class ToolPluginRecord : PluginRecord { }
    public class RenderPluginRecord : PluginRecord { }
}
