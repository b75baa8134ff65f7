/*
 * Navisworks tool plugin that lets callers await a picked 3D point and, while it is active, shows
 * the cursor's chainage against the network held by PangoMeshTool. GetPoint cancels any earlier
 * request, stores a new TaskCompletionSource and activates the tool. The next valid click
 * deactivates the tool and completes the task with the picked point, while Esc or Deactivate
 * cancels it. A Pango.UI.View mirrors the Navisworks camera and screen size, refreshed on
 * viewpoint changes and view resizes, so mouse moves become cursor positions. MouseMove stores the
 * resulting chainage, and OverlayRender draws it as labelled lines.
 */
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.DocumentParts;
using Autodesk.Navisworks.Api.Plugins;
using Pango.Geometry;
using Pango.UI;
using Pango.Utils;
using System;
using System.Threading.Tasks;
using System.Windows.Forms;
using View = Autodesk.Navisworks.Api.View;

namespace Pango.Navisworks
{
    [Plugin("Pango.Navisworks.PangoPointTool", "ZALRILOR",
        DisplayName = "Pango Point Picker")]
    [AddInPlugin(AddInLocation.None)]
    public class PangoPointTool : ToolPlugin
    {
        public const string PLUGIN_NAME = "Pango.Navisworks.PangoPointTool";
        public const string PLUGIN_ID = PLUGIN_NAME + ".ZALRILOR";
        private static PangoPointTool _Tool;
        /// <summary>
        /// Pending point request shared by all callers; at most one is live, because GetPoint
        /// cancels the previous one first.
        /// </summary>
        private static TaskCompletionSource<Point> _PointPicker;
        /// <summary>
        /// Camera and screen model used to turn picked points or screen coordinates into cursor
        /// positions.
        /// </summary>
        private Pango.UI.View _View = new Pango.UI.View();
        /// <summary>
        /// Last chainage computed on mouse move; null hides the overlay.
        /// </summary>
        private ChainagePoint _CursorChainage;

        protected override void OnLoaded()
        {
            base.OnLoaded();
            // Subscribes to viewpoint changes of the document that is active when the plugin
            // loads.
            Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.Changed += Viewpoint_Changed;
        }

        private void Viewpoint_Changed(object sender, EventArgs e) => TryUpdateViewInfo();

        private void TryUpdateViewInfo()
        {
            // Every exception is swallowed, leaving _View with its previous values, so a viewpoint
            // event or mouse move never fails on view data.
            try
            {
                var viewpoint = Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.Value;
                _View.SetPosition(viewpoint.Position.ToPoint(), viewpoint.Rotation.ToEulerAngles().ToEuler());
                var activeView = Autodesk.Navisworks.Api.Application.ActiveDocument.ActiveView;
                // Focal length in pixels is the focal distance scaled by view height over the
                // vertical extent at that distance; e.g. distance 10, height 800 and extent 20
                // give 400. It is set only when the viewpoint has a focal distance.
                if (viewpoint.HasFocalDistance) _View.SetScreen(viewpoint.FocalDistance * activeView.Height / viewpoint.VerticalExtentAtFocalDistance, activeView.Height, activeView.Width);
            }
            catch
            {
            }
        }

        public override bool KeyUp(View view, KeyModifiers modifier, ushort key, double timeOffset)
        {
            switch (key)
            {
                case 27: //Esc
                    Deactivate();
                    return true;

                default:
                    return base.KeyUp(view, modifier, key, timeOffset);
            }
        }

        public static PangoPointTool Tool
        {
            get
            {
                if (_Tool != null) return _Tool;
                var pluginRecord = Autodesk.Navisworks.Api.Application.Plugins.FindPlugin(PLUGIN_ID);
                if (pluginRecord != null && pluginRecord is ToolPluginRecord && pluginRecord.IsEnabled)
                {
                    if (pluginRecord.LoadedPlugin == null) pluginRecord.LoadPlugin();
                    _Tool = (PangoPointTool)pluginRecord.LoadedPlugin;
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
            var tool = Autodesk.Navisworks.Api.Application.ActiveDocument.Tool;
            return tool.Value == Autodesk.Navisworks.Api.Tool.Custom && tool.CustomToolPluginId == PLUGIN_ID;
        }

        /// <summary>
        /// Tool throws if the plugin cannot be found or is disabled.
        /// </summary>
        public static void Activate() => Autodesk.Navisworks.Api.Application.MainDocument.Tool.SetCustomToolPlugin(Tool);

        public static void Deactivate()
        {
            // Unlike PangoMeshTool.Deactivate, this always resets the tool and also cancels any
            // pending GetPoint, so Esc ends a waiting caller with a cancellation.
            Autodesk.Navisworks.Api.Application.MainDocument.Tool.Value = Autodesk.Navisworks.Api.Tool.SelectRotate;
            CancelGetPoint();
        }

        public override bool MouseDown(View view, KeyModifiers modifiers, ushort button, int x, int y, double timeOffset)
        {
            try
            {
                var result = view.PickItemFromPointEx(x, y, 10, true);
                // A click on empty space is left unhandled, and the request stays pending.
                if (!result.IsValid()) return false;
                // The request is taken and cleared before Deactivate, because Deactivate cancels
                // _PointPicker; completing it afterwards gives the awaiting caller the point
                // instead of a cancellation.
                var picker = _PointPicker;
                _PointPicker = null;
                Deactivate();
                // With no pending request, the click only deactivates the tool.
                picker?.TrySetResult(result.Point.ToPoint());
            }
            catch (Exception ex)
            {
                MessageBox.Show(Extensions.NavisWin(), "Geometry cannot be selected.\n" + ex.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            return true;
        }

        public static async Task<Point> GetPoint()
        {
            // An earlier unfinished request ends as cancelled before the new one starts.
            CancelGetPoint();
            _PointPicker = new TaskCompletionSource<Point>();
            Activate();
            // Completes when a click supplies a point, or throws TaskCanceledException if the
            // request is cancelled.
            return await _PointPicker.Task;
        }

        /// <summary>
        /// TrySetCanceled does nothing if the task has already completed, and the field is not
        /// cleared here.
        /// </summary>
        public static void CancelGetPoint() => _PointPicker?.TrySetCanceled();

        public override bool MouseMove(View view, KeyModifiers modifiers, int x, int y, double timeOffset)
        {
            try
            {
                // Refreshes the camera data when the Navisworks view has been resized since the
                // last update.
                if (_View.ScreenWidth != view.Width || _View.ScreenHeight != view.Height) TryUpdateViewInfo();
                // Chainage is computed only when the mesh tool's network is non-empty; if
                // PangoMeshTool.Tool throws, the catch clears the chainage.
                if (PangoMeshTool.Tool.Network.Count > 0)
                {
                    var result = view.PickItemFromPointEx(x, y, 10, true);
                    // A hit on geometry sets the cursor from the 3D point, otherwise from screen
                    // coordinates; a null result keeps the previous chainage.
                    var cursorPos = result.IsValid() ? _View.SetCursor(result.Point.ToPoint()) : _View.SetCursor(x, y);
                    if (cursorPos != null) _CursorChainage = PangoMeshTool.Tool.Network.Chainage(cursorPos);
                }
            }
            catch
            {
                // Any failure hides the overlay until a later move succeeds.
                _CursorChainage = null;
            }
            // Passes the move on to the base handler so normal navigation continues.
            return base.MouseMove(view, modifiers, x, y, timeOffset);
        }

        public override void OverlayRender(View view, Graphics graphics)
        {
            try
            {
                if (_CursorChainage == null) return;
                // White when _View reports an explicit cursor position, grey otherwise.
                graphics.Color(_View.IsCursorPositionExplicit ? Color.White : Color.FromByteRGB(180, 180, 180), 1.0);
                PangoRenderer.OverlayPoint(view, graphics, _CursorChainage.Projection, 3, null);
                // A leading ~ marks the chainage, offset and delta RL as extrapolated.
                var ex = _CursorChainage.Extrapolated ? "~" : "";
                graphics.LineStipple(1, 0xF0F0);
                var labelSize = 20;
                // A stippled line joins the cursor point and its projection, labelled with
                // chainage, offset and delta RL, a blank spacer, then northing (Y), easting (X)
                // and elevation (Z), formatted with thousands separators and three decimals.
                PangoRenderer.OverlayLine(view, graphics, new Line(_CursorChainage.Point, _CursorChainage.Projection), new RenderLabelList
                {
                    new RenderLabel(ex + "Chainage: ", _CursorChainage.Chainage, "m", false, labelSize),
                    new RenderLabel(ex + "Offset: ", _CursorChainage.Offset, "m", false, labelSize),
                    new RenderLabel(ex + "Delta RL: ", _CursorChainage.DeltaRL, "m", false, labelSize),
                    new RenderLabel("", null, null, false, labelSize),
                    new RenderLabel("Northing: ", _CursorChainage.Point.Y, "m", false, labelSize),
                    new RenderLabel("Easting: ", _CursorChainage.Point.X, "m", false, labelSize),
                    new RenderLabel("Elevation: ", _CursorChainage.Point.Z, "m", false, labelSize)
                }, format: "#,##0.000");
                if (_CursorChainage.Extrapolated)
                {
                    graphics.Color(Color.FromByteRGB(255, 255, 0), 1.0);
                    // When extrapolated, a yellow line links the projection to the alignment's
                    // Start if the chainage is below StartChainage, else to its End.
                    PangoRenderer.OverlayLine(view, graphics, new Line(_CursorChainage.Projection, _CursorChainage.Chainage < _CursorChainage.Alignment.StartChainage ? _CursorChainage.Alignment.Start : _CursorChainage.Alignment.End), r: 0.5);
                }
                graphics.LineStipple(1, 0xFFFF);
            }
            catch
            {
            }
        }
    }
}
