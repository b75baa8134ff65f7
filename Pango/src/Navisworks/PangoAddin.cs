/*
 * An add-in command that shows or hides the Pango dock pane plugin and keeps its own checked state
 * in step with that pane. Execute looks up the pane's plugin record, loads the pane if needed and
 * flips its Visible flag. CanExecute reports the command as checked whenever the loaded pane is
 * visible. Both methods catch any exception, show it in a message box and then report failure.
 * TryShowHelp opens the user manual.
 */
using System;
using System.Windows.Forms;
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Plugins;

namespace Pango.Navisworks
{
    /// <summary>
    /// Navisworks builds the plugin id from this name plus the developer id, which gives the value
    /// in PLUGIN_ID.
    /// </summary>
    [PluginAttribute("Pango.Navisworks.PangoAddin", // Must match fullname of AddInPlugin type.
        "ZALRILOR",
        DisplayName = "Pango",
        ExtendedToolTip = "Do cool things with meshes.",
        ToolTip = "Mesh analysis tools.")]
    [AddInPlugin(AddInLocation.AddIn //  Possible values: AddIn, Export, Import, Tools.
        , LoadForCanExecute = true
        , Icon = @"..\Resources\Pango_016.ico"
        , LargeIcon = @"..\Resources\Pango_032.ico"
        )]
    class PangoAddin : AddInPlugin

    {
        public const string PLUGIN_NAME = "Pango.Navisworks.PangoAddin";

        //      VISIBLE IN SETTINGS > OPTIONS > INTERFACE > KEYBOARD (YOUR COMMAND MUST HAVE DisplayName)
        public const string PLUGIN_ID = "Pango.Navisworks.PangoAddin.ZALRILOR";

        public override int Execute(params string[] parameters)
        {
            try
            {
                //////////////////////////////
                //      SHOW UI
                //////////////////////////////
                PluginRecord Plugin = Autodesk.Navisworks.Api.Application.Plugins.FindPlugin("Pango.Navisworks.PangoPlugin.ZALRILOR");

                // Only an enabled dock pane record is acted on; in every other case the command
                // still returns the success code without changing anything.
                if (Plugin is DockPanePluginRecord && Plugin != null && Plugin.IsEnabled)
                {
                    // Loading the plugin first fills in LoadedPlugin so the cast below has an
                    // instance to work on.
                    if (Plugin.LoadedPlugin == null)
                        Plugin.LoadPlugin();
     
                    // If the loaded plugin is not a PangoPlugin, the cast throws and the catch
                    // block reports the error.
                    var panel = (PangoPlugin)Plugin.LoadedPlugin;
                    if (panel != null)
                        panel.Visible = !panel.Visible;
                }
                return -1; //          ON SUCCESS
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occurred when loading addin: " + "Pango.Navisworks.PangoAddin" + ":\r\n" +
                                ex.Message, "Addin error",
                        MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return -2; //  ON FAIL 
            }

        }

        public override CommandState CanExecute()
        {
            try
            {
                //////////////////////////////
                //      ENABLE/DISABLE UI 
                //////////////////////////////

                PluginRecord Plugin = Autodesk.Navisworks.Api.Application.Plugins.FindPlugin("Pango.Navisworks.PangoPlugin.ZALRILOR");

                bool visible;
                // Unlike Execute, this never loads the pane, so a pane that has not been loaded
                // yet shows as unchecked.
                if (Plugin is DockPanePluginRecord && Plugin != null && Plugin.IsEnabled && Plugin.LoadedPlugin != null)
                    visible = ((DockPanePlugin)Plugin.LoadedPlugin).Visible;
                else
                    visible = false;

                return new CommandState()
                {
                    IsEnabled = true, // Enable when no document is active.
                    IsChecked = visible   // Checked when UI is VISIBLE
                };
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occurred when loading addin: " + "Pango.Navisworks.PangoAddin" + ":\r\n" +
                                ex.Message, "Addin error", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                // After an error the command is both disabled and unchecked.
                return new CommandState()
                {
                    IsEnabled = false,
                    IsChecked = false
                };
            }
        }
        
        public override bool TryShowHelp() // Handles "help" button
        {
            try
            {
                // A null parent window is passed to the help call. Any exception returns false,
                // telling the host that no help was shown.
                System.Windows.Forms.Help.ShowHelp(null, "https://docs.example/Help/Pango/1.0/Pango%20User%20Manual.html");

                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
