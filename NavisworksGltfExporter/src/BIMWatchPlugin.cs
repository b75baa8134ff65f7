/*
 * Runs the add-in's command that exports the active Navisworks document to a glTF file. It asks
 * for the target path with a save dialog, which opens on a folder under the user's Documents. It
 * then exports the current selection, or the whole document when nothing is selected, through
 * Exporter. The outcome is shown in a message box. A user cancel during the export returns 0,
 * while closing the dialog or any failure returns -1.
 */
using System;
using System.IO;
using System.Windows.Forms;
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Plugins;
using Application = Autodesk.Navisworks.Api.Application;

namespace NavisworksGltfExporter
{
    /// <summary>
    /// The plugin name and developer id given here are the same strings held by PLUGIN_NAME and
    /// DEV_ID below.
    /// </summary>
    [PluginAttribute("BimWatcher.BimWatcherPlugin",
                 "ZALRILOR",
                 DisplayName = "Share",
                 ToolTip = "Share model & data with your team on BimWatch",
                 ExtendedToolTip = "Publish the model and the data to the cloud as an interactive 3D report, and provide a link to share with other team members.")]
    [AddInPluginAttribute(AddInLocation.AddIn, Icon = "..\\Resources\\BimWatcher_16.ico", LargeIcon = "..\\Resources\\BimWatcher_32.ico", LoadForCanExecute = true)]
    public class BIMWatchPlugin : AddInPlugin
    {
        public const string APP_NAME = "BimWatcher";
        public const string PLUGIN_NAME = "BimWatcher.BimWatcherPlugin";
        public const string DEV_ID = "ZALRILOR";
        public const string PLUGIN_ID = "BimWatcher.ZALRILOR";

        public override int Execute(params string[] parameters)
        {
            try
            {
                var options = new ExportOptions
                {
                    SwapYZ = false,
                    IncludeNormals = true,
                    IncludeMaterials = true,
                };
                // The Personal special folder is the user's Documents folder, so the default
                // target is Documents\BIMWatch\Export.
                var exportDirectory = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "BIMWatch\\Export\\");
                // The folder is created before the dialog so that the dialog can open inside it.
                if (!Directory.Exists(exportDirectory)) Directory.CreateDirectory(exportDirectory);
                // The default name keeps the document's suggested name with its extension
                // replaced, e.g. "Tower.nwd" becomes "...\BIMWatch\Export\Tower.gltf".
                options.FilePath = Path.Combine(exportDirectory, Path.GetFileNameWithoutExtension(Application.ActiveDocument.SuggestedFileName) + ".gltf");
                using (var SaveFileDialog = new SaveFileDialog())
                {
                    SaveFileDialog.AddExtension = true;
                    SaveFileDialog.DefaultExt = ".gltf";
                    // SavingDirectory is derived from FilePath, so this is the export folder set
                    // just above.
                    SaveFileDialog.InitialDirectory = options.SavingDirectory;
                    SaveFileDialog.FileName = options.FilePath;
                    SaveFileDialog.Filter = "Gltf Models (*.gltf)|*.gltf";
                    // Closing the dialog returns -1 without any message, the same code that a
                    // failed export returns.
                    if (SaveFileDialog.ShowDialog() != DialogResult.OK) return -1;
                    options.FilePath = SaveFileDialog.FileName;
                }

                System.Collections.Generic.IEnumerable<ModelItem> items = null;
                // Leaving items null makes Exporter walk every model instead of the selection.
                if (!Application.ActiveDocument.CurrentSelection.IsEmpty) items = Application.ActiveDocument.CurrentSelection.SelectedItems;

                var exporter = new Exporter();
                // The hash string that Export returns is discarded here.
                exporter.Export(options, items, true);
                MessageBox.Show("Model Saved.", "BimWatcher Exporter", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return 0;
            }
            catch (ExportCanceledException)
            {
                // ExportCanceledException comes from Exporter when the user cancels its progress
                // bar.
                MessageBox.Show("Operation Canceled.", "BimWatcher Exporter", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return 0; // Not an error.
            }
            catch (Exception e)
            {
                MessageBox.Show("The export failed: " + e.Message, "BimWatcher Exporter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return -1;
            }
        }
    }
}
