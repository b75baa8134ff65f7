using System.Windows.Forms;
using Autodesk.Navisworks.Api.Plugins;

namespace Pango.Navisworks
{
    /// <summary>
    /// The Pango dock pane that PangoAddin toggles; Navisworks builds the control when the pane is
    /// first shown.
    /// </summary>
    [Plugin("Pango.Navisworks.PangoPlugin", "ZALRILOR", DisplayName = "Pango", ToolTip = "Mesh analysis tools.")]
    [DockPanePlugin(420, 700, FixedSize = false, AutoScroll = true)]
    public class PangoPlugin : DockPanePlugin
    {
        public const string PLUGIN_NAME = "Pango.Navisworks.PangoPlugin";
        public const string PLUGIN_ID = PLUGIN_NAME + ".ZALRILOR";

        public override Control CreateControlPane() => new PangoDockPaneUC { Dock = DockStyle.Fill };

        public override void DestroyControlPane(Control pane)
        {
            // The render and option settings changed in the pane are kept for the next session.
            Pango.Properties.Settings.Default.Save();
            base.DestroyControlPane(pane);
        }
    }
}
