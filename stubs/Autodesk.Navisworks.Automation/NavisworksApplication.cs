// Stand-in for Navisworks' Automation API (Autodesk.Navisworks.Api.Automation). There is no
// Navisworks process to start: the stand-in application runs in this process, on the stand-in
// Application and its active document.
using System;
using Autodesk.Navisworks.Api.Plugins;

namespace Autodesk.Navisworks.Api.Automation
{
    public class NavisworksApplication : IDisposable
    {
        public bool Visible { get; set; }

        public void AddPluginAssembly(string path) => Application.Plugins.AddPluginAssembly(path);

        /// <summary>Loads the add-in plug-in and returns what its Execute returns.</summary>
        public int ExecuteAddInPlugin(string pluginId, params string[] parameters)
        {
            var record = Application.Plugins.FindPlugin(pluginId) as AddInPluginRecord
                ?? throw new ArgumentException("Plug-in not found: " + pluginId);
            return ((AddInPlugin)record.LoadPlugin()).Execute(parameters);
        }

        public void OpenFile(string fileName, params string[] more) => Application.ActiveDocument.OpenFile(fileName);

        public void Dispose() { }
    }
}
