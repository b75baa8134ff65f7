/*
 * Navisworks tool plugin that, while active, parses the clicked model item into a mesh, keeps it
 * as the current mesh and raises MeshChanged whenever that mesh changes. Static members find the
 * loaded plugin instance through the plugin registry and switch the document's tool between this
 * plugin and SelectRotate, refreshing the overlay each time. A Control click unions the new mesh
 * into the current one, an Alt click keeps only the face under the picked point, and a plain click
 * replaces the mesh while carrying over its audit iteration limit. A limit set before any mesh
 * exists waits in _TmpGeomMax until the first mesh arrives, and the OPT_CLICK_SELECT setting makes
 * clicks also update the document selection.
 */
using System;
using System.Linq;

using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Automation;
using Autodesk.Navisworks.Api.Interop.ComApi;
using Autodesk.Navisworks.Api.Plugins;
using Autodesk.Navisworks.Api.ComApi;
using Autodesk.Navisworks.Api.DocumentParts;
using Color = Autodesk.Navisworks.Api.Color;

using Pango.Geometry;
using Pango.Utils;

namespace Pango.Navisworks
{
    [Plugin("Pango.Navisworks.PangoMeshTool", "ZALRILOR",
        DisplayName = "Pango Picker")]
    [AddInPlugin(AddInLocation.None)]
    public class PangoMeshTool : ToolPlugin
    {
        public const string PLUGIN_NAME = "Pango.Navisworks.PangoMeshTool";
        public const string PLUGIN_ID = PLUGIN_NAME + ".ZALRILOR";
        /// <summary>
        /// Cached plugin instance, filled by Tool on the first successful registry lookup.
        /// </summary>
        private static PangoMeshTool _Tool;
        /// <summary>
        /// Current mesh; null until the first successful parse, and never set back to null
        /// afterwards, since ClearMesh only empties it.
        /// </summary>
        private Mesh _Mesh;
        /// <summary>
        /// Audit limit requested before any mesh exists; it is applied only when the first mesh is
        /// stored.
        /// </summary>
        private int? _TmpGeomMax;
        /// <summary>
        /// Created once per tool instance and exposed through Network, which PangoPointTool reads
        /// for its chainage queries.
        /// </summary>
        private Network _Network = new Network();

        public override bool KeyUp(View view, KeyModifiers modifier, ushort key, double timeOffset)
        {
            switch (key)
            {
                case 27: //Esc
                    // Handled here, so the key press is consumed and does not reach the base
                    // handler.
                    Deactivate();
                    return true;

                default:
                    return base.KeyUp(view, modifier, key, timeOffset);
            }
        }

        public static PangoMeshTool Tool
        {
            get
            {
                // Once a load succeeds, the cached instance is returned and the registry is not
                // searched again.
                if (_Tool != null) return _Tool;
                var pluginRecord = Autodesk.Navisworks.Api.Application.Plugins.FindPlugin(PLUGIN_ID);
                // The record must be an enabled tool plugin; otherwise the getter throws rather
                // than returning null.
                if (pluginRecord != null && pluginRecord is ToolPluginRecord && pluginRecord.IsEnabled)
                {
                    // Loads the plugin on demand so that LoadedPlugin is populated before the
                    // cast.
                    if (pluginRecord.LoadedPlugin == null) pluginRecord.LoadPlugin();
                    _Tool = (PangoMeshTool)pluginRecord.LoadedPlugin;
                    return _Tool;
                }
                throw new ArgumentException("Pango: Plugin tool '" + PLUGIN_ID + "' cannot be found or is deactivated.");
            }
        }

        public static void Toggle()
        {
            if (IsActiveTool())
                Deactivate();
            else
                Activate();
        }

        public static bool IsActiveTool()
        {
            // With no active document no tool can be active, so this returns early instead of
            // reading a null document.
            if (Autodesk.Navisworks.Api.Application.ActiveDocument == null) return false;
            var tool = Autodesk.Navisworks.Api.Application.ActiveDocument.Tool;
            // Both checks are needed: the tool must be Custom, and its custom plugin id must match
            // this plugin's id, because other custom tools share the Custom value.
            return tool.Value == Autodesk.Navisworks.Api.Tool.Custom && tool.CustomToolPluginId == PLUGIN_ID;
        }

        public static void Activate()
        {
            if(!IsActiveTool())
            {
                // Tool throws if the plugin cannot be found or is disabled.
                Autodesk.Navisworks.Api.Application.MainDocument.Tool.SetCustomToolPlugin(Tool);
                PangoRenderer.RefreshOverlay();
            }
        }

        public static void Deactivate()
        {
            if (IsActiveTool())
            {
                Autodesk.Navisworks.Api.Application.MainDocument.Tool.Value = Autodesk.Navisworks.Api.Tool.SelectRotate;
                PangoRenderer.RefreshOverlay();
            }
        }

        public override bool MouseDown(View view, KeyModifiers modifiers, ushort button, int x, int y, double timeOffset)
        {
            try
            {
                // Picks the rendered item under the cursor.
                var result = view.PickItemFromPointEx(x, y, 10, true);
                // A miss (no item, a disposed item or no point) clears the mesh and, with click
                // selection on, the selection, then returns false to leave the click unhandled.
                if (!IsValidResult(result))
                {
                    ClearMesh();
                    if (Pango.Properties.Settings.Default.OPT_CLICK_SELECT) Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.Clear();
                    return false;
                }
                // Alternate action using Alt key
                if ((System.Windows.Input.Keyboard.Modifiers & System.Windows.Input.ModifierKeys.Alt) == System.Windows.Input.ModifierKeys.Alt) modifiers |= KeyModifiers.Alt;
                // The Alt flag is merged in from the WPF keyboard state before this call, so
                // UpdateMesh sees Alt even when the Navisworks modifiers do not carry it.
                UpdateMesh(result.ModelItem, result.Point, modifiers);
                if (Pango.Properties.Settings.Default.OPT_CLICK_SELECT)
                {
                    // Control adds the item to the existing selection; otherwise the selection is
                    // replaced by this item alone.
                    if (modifiers.HasFlag(KeyModifiers.Control)) Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.Add(result.ModelItem);
                    else Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.CopyFrom(result.ModelItem.Self);
                }
                return true;
            }
            catch(Exception ex)
            {
                // Any failure while parsing or updating is shown in a message box over the
                // Navisworks window, and the click still counts as handled.
                System.Windows.Forms.MessageBox.Show(Extensions.NavisWin(), "Geometry cannot be computed.\n" + ex.Message, "Pango Exception", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
            return true;
        }

        public delegate void MeshChangedHandler(object sender, MeshChangedEventArgs e);
        public event MeshChangedHandler MeshChanged;
        protected virtual void RaiseMeshChanged()
        {
            // Subscribers receive the current mesh, which may be empty after ClearMesh.
            MeshChanged?.Invoke(this, new MeshChangedEventArgs(_Mesh));
        }

        public void ClearMesh()
        {
            // Before the first pick there is nothing to clear, so no event is raised.
            if (_Mesh != null)
            {
                _Mesh?.Clear();
                RaiseMeshChanged();
            }
        }

        /// <summary>
        /// Clears first so subscribers see an empty mesh even if the item yields none, then parses
        /// with no modifiers, which replaces the mesh.
        /// </summary>
        public void AnalyseMesh(ModelItem item)
        {
            ClearMesh();
            UpdateMesh(item, null, KeyModifiers.None);
        }

        private bool IsValidResult(PickItemResult result)
        {
            return result != null && result.ModelItem != null && !result.ModelItem.IsDisposed && result.Point != null;
        }

        private void UpdateMesh(ModelItem item, Autodesk.Navisworks.Api.Point3D pt, KeyModifiers modifiers)
        {
            // A null parse result leaves the current mesh untouched and raises no event.
            var mesh = MeshParser.Parse(item);
            if (mesh == null) return;
            if (modifiers.HasFlag(KeyModifiers.Alt))
            {
                // Alt path keeps only the first face that contains the picked point within a
                // 0.0001 tolerance, and changes nothing if no face matches. pt must be non-null
                // here; AnalyseMesh passes no modifiers, so it never reaches this branch.
                var face = mesh.Faces.FirstOrDefault(f => f.Contains(pt.ToPoint(), 0.0001));
                if (face == null) return;
                mesh.Clear();
                mesh.Faces.Add(face);
            }
            if (_Mesh == null)
            {
                // For the first mesh, any limit held in _TmpGeomMax is applied.
                if (_TmpGeomMax.HasValue) mesh.Faces.MaxAuditIterations = _TmpGeomMax.Value;
                _Mesh = mesh;
            }
            else
            {
                // Control merges the new faces into the current mesh, which keeps its existing
                // limit.
                if (modifiers.HasFlag(KeyModifiers.Control)) _Mesh.Union(mesh);
                else
                {
                    // A replacement carries the previous limit over, so a value set through
                    // TmpGeomMax persists across picks.
                    mesh.Faces.MaxAuditIterations = _Mesh.Faces.MaxAuditIterations;
                    _Mesh = mesh;
                }
            }
            RaiseMeshChanged();
        }

        public int TmpGeomMax
        {
            set
            {
                // Before the first pick, _Mesh is null and the limit is kept for the first mesh.
                if (_Mesh == null) { _TmpGeomMax = value; return; }
                // With a mesh present, the limit is applied directly and subscribers are notified;
                // _TmpGeomMax is left as it was and is read only while no mesh exists.
                _Mesh.Faces.MaxAuditIterations = value;
                RaiseMeshChanged();
            }
        }

        public Network Network { get => _Network; }
    }
}
