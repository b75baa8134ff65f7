/*
 * Draws the measurements and diagnostics of the mesh held by PangoMeshTool, together with its
 * alignment network, inside the Navisworks view. A mesh-change event caches the newest mesh and
 * asks for a redraw. A change to any setting whose name starts with MESH_, WIRE_ or OPT_ also asks
 * for one. Render draws edges and normals as 3D lines in model space. OverlayRender projects
 * points to screen pixels and draws markers, outlines and text labels, with values converted by
 * the mesh scale. Both passes draw only when IsRendering allows it, and a shared static label
 * placer is reset each time AdjustLabels flips.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Markup;
using System.ComponentModel;

using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Plugins;

using Pango.Geometry;
using Pango.Utils;
using View = Autodesk.Navisworks.Api.View;
using Pango.UI;
using Pango.Properties;


namespace Pango.Navisworks
{
    /// <summary>
    /// Registers the class as a Navisworks render plugin; AddInLocation.None keeps it out of the
    /// add-in menus, so it draws without a command of its own.
    /// </summary>
    [Plugin(PangoRenderer.PLUGIN_NAME, "STHO", DisplayName = "Pango Render")]
    [AddInPlugin(AddInLocation.None)]
    public class PangoRenderer : RenderPlugin
    {
        /// <summary>
        /// PLUGIN_ID is PLUGIN_NAME joined to the developer id given in the Plugin attribute with a
        /// dot, which is how Navisworks composes plugin ids.
        /// </summary>
        public const string PLUGIN_NAME = "Pango.Navisworks.PangoRenderer";
        public const string PLUGIN_ID = "Pango.Navisworks.PangoRenderer.STHO";

        // Graphic Rendering
        static readonly Color RDR_FACE_NORMAL = Color.FromByteRGB(255, 0, 0);
        /// <summary>
        /// Normals are coloured by slope: red above the horizon, blue below it, magenta exactly
        /// horizontal.
        /// </summary>
        static readonly Color RDR_FACE_NORMAL_DOWN = Color.FromByteRGB(0, 0, 255);
        static readonly Color RDR_FACE_NORMAL_FLAT = Color.FromByteRGB(255, 0, 255);
        static readonly Color RDR_FACE_SPLINTER = Color.FromByteRGB(255, 0, 255);
        static readonly Color RDR_VERTICE = Color.FromByteRGB(0, 255, 255);
        static readonly Color RDR_VERTICE_NORMAL = Color.FromByteRGB(255, 150, 0);
        static readonly Color RDR_EDGE = Color.FromByteRGB(0, 240, 255);
        static readonly Color RDR_EDGE_OPEN = Color.FromByteRGB(255, 0, 0);
        static readonly Color RDR_EDGE_FLIP = Color.FromByteRGB(250, 180, 30);
        static readonly Color RDR_EDGE_OUTLINE = Color.FromByteRGB(0, 255, 0);
        static readonly Color RDR_EDGE_OUTLINE_SKIP = Color.FromByteRGB(255, 100, 255);
        static readonly Color RDR_AREA = Color.FromByteRGB(0, 240, 255);
        static readonly Color RDR_VOLUME = Color.FromByteRGB(255, 255, 0);
        static readonly Color RDR_DIMENSIONS = Color.FromByteRGB(255, 255, 255);
        static readonly Color RDR_ALIGNMENT = Color.FromByteRGB(255, 255, 0);
        /// <summary>
        /// Tick colours are looked up by tick.Order % 7, so these seven keys, 0 to 6, cover every
        /// order value that is not negative.
        /// </summary>
        static readonly Dictionary<int, Color> RDR_ALIGNMENT_TICK = new Dictionary<int, Color>()
        {
            {0, Color.FromByteRGB(255, 255, 255) },
            {1, Color.FromByteRGB(255, 255, 0) },
            {2, Color.FromByteRGB(255, 180, 0) },
            {3, Color.FromByteRGB(255, 10, 0) },
            {4, Color.FromByteRGB(255, 10, 180) },
            {5, Color.FromByteRGB(255, 10, 255) },
            {6, Color.FromByteRGB(255, 180, 255) },
        };
        /// <summary>
        /// The white readout is used for the from/to chainage points; the grey one for the
        /// closest/furthest offset points.
        /// </summary>
        static readonly Color RDR_CHAINAGE_READOUT = Color.FromByteRGB(255, 255, 255);
        static readonly Color RDR_CHAINAGE_READOUT_LIGHT = Color.FromByteRGB(190, 190, 190);
        static readonly Color RDR_LBL_BACKGROUND = Color.FromByteRGB(10, 10, 10);

        /// <summary>
        /// Three decimals with thousands separators; the leading space separates the number from
        /// the label text.
        /// </summary>
        const string FORMAT_M3 = " #,##0.000";
        /// <summary>
        /// Scientific notation, used for splinter values, which can be too small to show with fixed
        /// decimals.
        /// </summary>
        const string FORMAT_ME3 = " 0.000E0";
        /// <summary>
        /// Divides normal lengths in RenderVertex, and also serves as the default horizontal label
        /// offset passed to RenderLabel.
        /// </summary>
        const int RENDER_NORMAL_FRAC = 10;

        /// <summary>
        /// The font is rebuilt through LabelFontHeight whenever OPT_FONT_WEIGHT changes, so the
        /// setting is used as a point size.
        /// </summary>
        static TextFontInfo _LabelFont = new TextFontInfo("Consolas", Properties.Settings.Default.OPT_FONT_WEIGHT, 1, false, false);
        /// <summary>
        /// -1 means not measured yet; FontMetricsNeeded checks for this value so the first label
        /// draw measures the font with a live Graphics.
        /// </summary>
        static double _LabelFontTextHeight = -1;
        static double _LabelFontLineHeight = -1;
        /// <summary>
        /// One placer is shared by every label drawn while AdjustLabels is true, and it is reset
        /// whenever that flag changes.
        /// </summary>
        static RenderLabelPlacer _Placer = new RenderLabelPlacer() { Threshold = 30 };
        static bool _AdjustLabels = false;
        /// <summary>
        /// Tick thinning in OverlayAlignment: neighbouring ticks closer than this many pixels
        /// multiply the step by _StepScaleFactor, and ticks more than ten times as far apart divide
        /// it.
        /// </summary>
        static int _MinScreenDist = 20;
        static int _StepScaleFactor = 10;

        protected override void OnLoaded()
        {
            base.OnLoaded();
            // Subscribes to the tool's mesh updates, so the renderer never builds a mesh itself
            // and only shows what the tool publishes.
            PangoMeshTool.Tool.MeshChanged += MeshChanged;

            RenderOptions.PropertyChanged += RenderOptionsChanged;
        }


        /// <summary>
        /// Holds the most recent mesh from the tool; it stays null until the first MeshChanged, and
        /// both render passes check for that.
        /// </summary>
        Mesh _CachedMesh = null;
        private void MeshChanged(object o, MeshChangedEventArgs e)
        {
            _CachedMesh = e.Mesh;
            // Changes to the cached mesh do not show until Navisworks redraws, so a redraw is
            // requested at once.
            RefreshOverlay();
        }

        private void RenderOptionsChanged(object sender, PropertyChangedEventArgs e)
        {
            // Only option groups that affect drawing trigger a redraw; other settings are ignored
            // here.
            if (e.PropertyName.StartsWith("MESH_") || e.PropertyName.StartsWith("WIRE_") || e.PropertyName.StartsWith("OPT_"))
            {
                // The font is rebuilt before the redraw so the new weight already applies to the
                // next frame's labels.
                if (e.PropertyName == "OPT_FONT_WEIGHT") LabelFontHeight = RenderOptions.OPT_FONT_WEIGHT;
                RefreshOverlay();
            }
        }
        static Pango.Properties.Settings RenderOptions { get { return Pango.Properties.Settings.Default; } }

        public bool IsRendering()
        {
            // AlwaysRender draws regardless of the active tool; RenderWhileActive draws only while
            // PangoMeshTool is active.
            return RenderOptions.OPT_RENDER_MODE == RenderMode.AlwaysRender ||
                (RenderOptions.OPT_RENDER_MODE == RenderMode.RenderWhileActive && PangoMeshTool.IsActiveTool());
        }

        /// <summary>
        /// Runs in the 2D overlay pass: every world point is projected to screen pixels first, so
        /// markers and labels keep a fixed pixel size at any zoom.
        /// </summary>
        public override void OverlayRender(View view, Graphics graphics)
        {
            try
            {
                if (!IsRendering()) return;

                if (_CachedMesh != null)
                {
                    // Scale converts model units to metres in every label: lengths by scale, areas
                    // by scale², volumes by scale³. For example, with scale 0.001 an area of
                    // 2,000,000 is shown as 2 m2.
                    double scale = _CachedMesh.Scale;

                    if (!_CachedMesh.Faces.Empty)
                    {
                        if (RenderOptions.MESH_VERTICES_COMPUTE && RenderOptions.MESH_VERTICES_RENDER)
                        {
                            // Vertex labels are numbered from 1 in the order Faces.Vertices yields
                            // them.
                            int i = 1;
                            graphics.Color(RDR_VERTICE, 1);
                            foreach (Point p in _CachedMesh.Faces.Vertices)
                            {
                                OverlayPoint(view, graphics, p, 2, new RenderLabel[] { new RenderLabel(i.ToString(), null, null, false, RENDER_NORMAL_FRAC) });
                                i++;
                            }
                        }

                        if (RenderOptions.MESH_FACE_NORMALS)
                        {
                            foreach (Triangle t in _CachedMesh.Faces)
                            {
                                if (t.Normal.AngleUp < Math.PI / 2) graphics.Color(RDR_FACE_NORMAL, 1);
                                else if (t.Normal.AngleUp > Math.PI / 2) graphics.Color(RDR_FACE_NORMAL_DOWN, 1);
                                else graphics.Color(RDR_FACE_NORMAL_FLAT, 1);
                            }
                        }

                        if (RenderOptions.MESH_EDGES_COMPUTE)
                        {
                            // Splinter triangles are drawn with placed labels. AdjustLabels is
                            // switched on only around this block, which also resets the placer
                            // before and after.
                            if (RenderOptions.MESH_EDGESPLINTER_COMPUTE && RenderOptions.MESH_EDGESPLINTER_RENDER)
                            {
                                graphics.Color(RDR_FACE_SPLINTER, 1);
                                AdjustLabels = true;
                                foreach (Triangle t in _CachedMesh.Faces.Splinters)
                                {
                                    foreach (Line l in t.Lines)
                                    {
                                        // Edges below accuracy are drawn five pixels wide and get
                                        // a readout; the other edges of the splinter triangle stay
                                        // one pixel wide.
                                        graphics.LineWidth(l.IsBelowAccuracy ? 5 : 1);
                                        OverlayLine(view, graphics, l, r: 0.5);
                                        if (l.IsBelowAccuracy)
                                        {
                                            List<RenderLabel> labels = new List<RenderLabel>();
                                            // Each readout lists the short edge, the triangle's
                                            // longest edge and its area, so a thin sliver can be
                                            // told apart from a small triangle.
                                            labels.Add(new RenderLabel("Splinter", l.Length * scale, "m", false, RENDER_NORMAL_FRAC));
                                            labels.Add(new RenderLabel("Long Edge", t.Lines.Max(e => e.Length) * scale, "m", false, RENDER_NORMAL_FRAC));
                                            labels.Add(new RenderLabel("Area", t.Area * scale * scale, "m2", false, RENDER_NORMAL_FRAC));
                                            OverlayPoint(view, graphics, l.Middle, 3, labels, FORMAT_ME3);
                                        }
                                    }
                                }
                                AdjustLabels = false;
                            }
                        }


                        // Projection edges are drawn thin white with the outline in thick green
                        // over them; a cluster with no projection edges draws neither.
                        if (RenderOptions.MESH_EDGECONTOUR_COMPUTE && RenderOptions.MESH_EDGECONTOUR_RENDER)
                        {
                            foreach (TrianglesSet set in _CachedMesh.Clusters)
                            {
                                graphics.LineWidth(1);
                                graphics.Color(Color.FromByteRGB(255, 255, 255), 1);
                                if (!set.ProjectionEdges.IsNullOrEmpty())
                                {
                                    foreach (Line l in set.ProjectionEdges)
                                    {
                                        OverlayLine(view, graphics, l, r: 0.5);
                                    }

                                    graphics.LineWidth(3);
                                    graphics.Color(RDR_EDGE_OUTLINE, 1);
                                    foreach (Line l in set.OutlineEdges)
                                    {
                                        OverlayLine(view, graphics, l, r: 0.5);
                                    }
                                }
                            }
                        }

                        if (RenderOptions.MESH_EDGECONTOUR_OPTI_COMPUTE)
                        {
                            foreach (TrianglesSet set in _CachedMesh.Clusters)
                            {
                                if (RenderOptions.MESH_EDGECONTOUR_OPTI_RENDER)
                                {
                                    graphics.LineWidth(2);
                                    graphics.Color(RDR_EDGE_OUTLINE, 1);
                                    foreach (Line l in set.OptimizedOutlineEdges) OverlayLine(view, graphics, l, r: 0.5);
                                }
                                // Skipped outline edges are labelled at their second vertex with
                                // the raw unscaled length, to four significant digits.
                                if (RenderOptions.MESH_EDGECONTOUR_SKIPPED_RENDER)
                                {
                                    graphics.LineWidth(1);
                                    graphics.Color(RDR_EDGE_OUTLINE_SKIP, 1);
                                    foreach (Line l in set.OutlineSkipped)
                                    {
                                        OverlayLine(view, graphics, l, r: 0.5);
                                        OverlayPoint(view, graphics, l.V2.Position, 2, new RenderLabelList(l.Length.ToString("G4"), null, null, false, RENDER_NORMAL_FRAC));
                                    }
                                }
                            }
                        }

                        
                        // Resetting the placer here makes the area, volume and dimension labels
                        // start their placement fresh, apart from earlier blocks.
                        _Placer.Reset();
                        AdjustLabels = true;

                        // Area and centroid share one label stack at the surface centroid, and
                        // nothing is drawn when both of their render options are off.
                        if (RenderOptions.MESH_AREA_COMPUTE)
                        {
                            List<RenderLabel> labels = new List<RenderLabel>();
                            if (RenderOptions.MESH_AREA_RENDER)
                            {
                                labels.Add(new RenderLabel("Area:", _CachedMesh.Faces.Area * scale * scale, "m2", false, RENDER_NORMAL_FRAC));
                            }
                            if (RenderOptions.MESH_CENTROID_COMPUTE && RenderOptions.MESH_CENTROID_RENDER)
                            {
                                labels.Add(new RenderLabel("CoS X:", _CachedMesh.Faces.SurfaceCoG.X * scale, "m", false, RENDER_NORMAL_FRAC));
                                labels.Add(new RenderLabel("Y:", _CachedMesh.Faces.SurfaceCoG.Y * scale, "m", false, RENDER_NORMAL_FRAC));
                                labels.Add(new RenderLabel("Z:", _CachedMesh.Faces.SurfaceCoG.Z * scale, "m", false, RENDER_NORMAL_FRAC));
                            }
                            if (labels.Count > 0)
                            {
                                graphics.Color(RDR_AREA, 1);
                                OverlayPoint(view, graphics, _CachedMesh.Faces.SurfaceCoG, 3, labels, FORMAT_M3);
                            }
                        }
                        if (RenderOptions.MESH_AREAUP_COMPUTE && RenderOptions.MESH_AREAUP_RENDER)
                        {
                            // Up-facing faces are filled at half opacity, then the colour returns
                            // to opaque for the marker and its label.
                            graphics.Color(RDR_AREA, 0.5);
                            foreach (Triangle t in _CachedMesh.Faces.UpFaces) OverlayFace(view, graphics, t);
                            var labelsUp = new List<RenderLabel>() { new RenderLabel("Area Up:", _CachedMesh.Faces.AreaUp * scale * scale, "m2", false, RENDER_NORMAL_FRAC) };
                            graphics.Color(RDR_AREA, 1);
                            OverlayPoint(view, graphics, _CachedMesh.Faces.UpFaces.SurfaceCoG, 3, labelsUp, FORMAT_M3);
                        }
                        if (RenderOptions.MESH_AREAPLAN_COMPUTE && RenderOptions.MESH_AREAPLAN_RENDER)
                        {
                            graphics.Color(RDR_AREA, 0.5);
                            foreach (Triangle t in _CachedMesh.Faces.PlanarFaces) OverlayFace(view, graphics, t);
                            var labelsPlan = new List<RenderLabel>() { new RenderLabel("Area Plan:", _CachedMesh.Faces.AreaPlanar * scale * scale, "m2", false, RENDER_NORMAL_FRAC) };
                            graphics.Color(RDR_AREA, 1);
                            OverlayPoint(view, graphics, _CachedMesh.Faces.PlanarFaces.SurfaceCoG, 3, labelsPlan, FORMAT_M3);
                        }

                        // Volume and solid centre of gravity follow the same pattern as the area
                        // block but are placed at SolidCoG, with volume scaled by scale³.
                        if (RenderOptions.MESH_VOLUME_COMPUTE)
                        {
                            var labels = new List<RenderLabel>();
                            if (RenderOptions.MESH_VOLUME_RENDER)
                            {
                                labels.Add(new RenderLabel("Volume:", _CachedMesh.Faces.Volume * scale * scale * scale, "m3", false, RENDER_NORMAL_FRAC));
                            }
                            if (RenderOptions.MESH_COG_COMPUTE && RenderOptions.MESH_COG_RENDER)
                            {
                                labels.Add(new RenderLabel("CoG X:", _CachedMesh.Faces.SolidCoG.X * scale, "m", false, RENDER_NORMAL_FRAC));
                                labels.Add(new RenderLabel("Y:", _CachedMesh.Faces.SolidCoG.Y * scale, "m", false, RENDER_NORMAL_FRAC));
                                labels.Add(new RenderLabel("Z:", _CachedMesh.Faces.SolidCoG.Z * scale, "m", false, RENDER_NORMAL_FRAC));
                            }
                            if (labels.Count > 0)
                            {
                                graphics.Color(RDR_VOLUME, 1);
                                OverlayPoint(view, graphics, _CachedMesh.Faces.SolidCoG, 3, labels, FORMAT_M3);
                            }
                        }

                        if (RenderOptions.MESH_EDGEDIM_COMPUTE && RenderOptions.MESH_EDGEDIM_RENDER)
                        {
                            graphics.Color(RDR_DIMENSIONS, 1);
                            graphics.LineWidth(3);
                            // Each main dimension edge is labelled at its midpoint with its length
                            // in metres.
                            foreach (Edge e in _CachedMesh.Faces.MainDimensionsEdges) OverlayLine(view, graphics, e, new RenderLabel[] { new RenderLabel(null, e.Length * scale, "m", false, RENDER_NORMAL_FRAC) }, r: 0.5, format: FORMAT_M3);
                        }

                        // Switching placement off leaves the later RL and chainage blocks free to
                        // set their own placement.
                        AdjustLabels = false;
                    }

                    // Reduced levels depend on the mesh being non-empty rather than on Faces, so
                    // they can draw when the face checks above were skipped.
                    if (!_CachedMesh.Empty)
                    {
                        if (RenderOptions.MESH_RL_COMPUTE && RenderOptions.MESH_RL_RENDER)
                        {
                            graphics.Color(RDR_DIMENSIONS, 1);

                            OverlayPoint(view, graphics, _CachedMesh.LowestPoint, 3, new RenderLabelList("Bottom RL:", _CachedMesh.BottomRL * scale, "m", false, RENDER_NORMAL_FRAC), FORMAT_M3);
                            OverlayPoint(view, graphics, _CachedMesh.HighestPoint, 3, new RenderLabelList("Top RL:", _CachedMesh.TopRL * scale, "m", false, RENDER_NORMAL_FRAC), FORMAT_M3);

                            // p shares the highest point's X and Y and the lowest point's Z,
                            // forming a right-angle corner: a horizontal leg from the lowest point
                            // to p and a vertical leg from p up to the highest point.
                            var p = new Point(_CachedMesh.HighestPoint.X, _CachedMesh.HighestPoint.Y, _CachedMesh.LowestPoint.Z);
                            OverlayPoint(view, graphics, p, 2, null);

                            // Turns on a stippled pattern for the two legs; the 0xFfff call after
                            // them sets the pattern back so later lines draw solid.
                            graphics.LineStipple(1, 0xF0F0);
                            // The horizontal leg is skipped when both points coincide, and the
                            // vertical leg only draws when the level difference is positive.
                            if (p.DistanceSquared(_CachedMesh.LowestPoint) > 0)
                                OverlayLine(view, graphics, new Line(_CachedMesh.LowestPoint, p));

                            if (_CachedMesh.DeltaRL.Value > 0)
                                OverlayLine(view, graphics, new Line(p, _CachedMesh.HighestPoint), new RenderLabelList("ΔRL:", _CachedMesh.DeltaRL * scale, "m", false, RENDER_NORMAL_FRAC), format: FORMAT_M3);
                            graphics.LineStipple(1, 0xFfff);
                        }

                    }

                }


                // Alignments set to Always are drawn whether or not a mesh exists; chainage
                // readouts also need a non-empty mesh.
                if (PangoMeshTool.Tool.Network != null && PangoMeshTool.Tool.Network.Count > 0)
                {
                    var alwayslines = PangoMeshTool.Tool.Network.Where(a => a.Overlay == AlignmentOverlay.Always);
                    foreach (var l in alwayslines) OverlayAlignment(view, graphics, l);

                    if (_CachedMesh != null && !_CachedMesh.Empty)
                    {
                        var crs = PangoMeshTool.Tool.Network.ChainageRanges(_CachedMesh);

                        if (crs != null && crs.Count() > 0)
                        {
                            // Keeps the first range and any range whose alignment overlays Always.
                            // A Closest alignment is drawn only when it owns the first range.
                            crs = crs.Where((c, i) => i == 0 || c.From.Alignment.Overlay == AlignmentOverlay.Always).ToArray();

                            foreach (var cr in crs)
                            {
                                var line = cr.From.Alignment;

                                // Always alignments were already drawn above, so only the Closest
                                // case is drawn here to avoid drawing it twice.
                                if (line.Overlay == AlignmentOverlay.Closest) OverlayAlignment(view, graphics, line);
                                // Placement is on only for the chainage readouts and switched off
                                // again for each range, which resets the placer every time.
                                AdjustLabels = true;
                                if (line.ShowFromTo) OverlayChainagePoints(view, graphics, new ChainagePoint[] { cr.From, cr.To }, RDR_CHAINAGE_READOUT);
                                if (line.ShowClosestFurthest) OverlayChainagePoints(view, graphics, new ChainagePoint[] { cr.OffsetMinPt, cr.OffsetMaxPt }, RDR_CHAINAGE_READOUT_LIGHT);
                                AdjustLabels = false;
                            }
                        }
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// Runs in the 3D pass: lines are given in model coordinates, so edge and normal glyphs
        /// move with the model instead of holding a pixel size.
        /// </summary>
        public override void Render(View view, Graphics graphics)
        {
            try
            {
                if (!IsRendering()) return;
                // Unlike the overlay pass, this pass needs faces as well as a mesh.
                if (_CachedMesh == null || _CachedMesh.Faces.Empty) return;

                double scale = _CachedMesh.Scale;

                Settings s = Settings.Default;

                if (s.MESH_EDGES_COMPUTE)
                {
                    if (s.MESH_EDGES_RENDER)
                    {
                        foreach (Edge e in _CachedMesh.Faces.Edges)
                        {
                            // Sharp edges are always drawn four pixels wide. Smooth edges are
                            // drawn one pixel wide only when edge shading is enabled.
                            if (e.IsSharp || s.MESH_EDGESHADING_RENDER)
                            {
                                graphics.Color(RDR_EDGE, 1);
                                graphics.LineWidth(e.IsSharp ? 4 : 1);

                                RenderLine(graphics, e.V1, e.V2);
                            }
                        }
                    }
                    // Open and flipped edges are drawn wide and stippled so they stand out over
                    // the edge wireframe; width and pattern are restored after both.
                    graphics.LineWidth(5);
                    graphics.LineStipple(1, 0xF0F0);

                    if (s.MESH_EDGEOPEN_COMPUTE && s.MESH_EDGEOPEN_RENDER)
                    {
                        graphics.Color(RDR_EDGE_OPEN, 1);
                        foreach (Line l in _CachedMesh.Faces.OpenEdges) RenderLine(graphics, l.V1, l.V2);
                    }

                    if (s.MESH_EDGEFLIP_COMPUTE && s.MESH_EDGEFLIP_RENDER)
                    {
                        graphics.Color(RDR_EDGE_FLIP, 1);
                        foreach (Line l in _CachedMesh.Faces.FlipEdges) RenderLine(graphics, l.V1, l.V2);
                    }
                    graphics.LineStipple(1, 0xFfff);
                    graphics.LineWidth(1);
                }

                //Vertices
                if (s.MESH_VERTICES_COMPUTE && s.MESH_VERTICES_RENDER)
                {
                    graphics.LineWidth(1);

                    graphics.Color(RDR_VERTICE_NORMAL, 1);
                    // Triangle centroids use half the scale, so their normal lines come out twice
                    // as long as vertex normals.
                    foreach (Triangle t in _CachedMesh.Faces) RenderVertex(graphics, t.CoG, scale / 2);
                    // Vertices are collected per face, so a vertex shared by several triangles is
                    // drawn once for each of them.
                    foreach (Vertex v in _CachedMesh.Faces.SelectMany(f => f.Vertices)) RenderVertex(graphics, v, scale);
                }

                if (s.MESH_FACE_NORMALS)
                {
                    graphics.LineWidth(2);
                    graphics.Color(RDR_FACE_NORMAL, 1);
                    foreach (Triangle t in _CachedMesh.Faces)
                    {
                        if (t.Normal.AngleUp < Math.PI / 2) graphics.Color(RDR_FACE_NORMAL, 1);
                        else if (t.Normal.AngleUp > Math.PI / 2) graphics.Color(RDR_FACE_NORMAL_DOWN, 1);
                        else graphics.Color(RDR_FACE_NORMAL_FLAT, 1);

                        // Each face normal is drawn from the triangle centroid, coloured by the
                        // same up, down and flat test as in the overlay pass.
                        RenderVertex(graphics, new Vertex(t.CoG.Position, t.Normal), scale / 2);
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// Reads and sets the label font's point size; the font itself is replaced only when the
        /// value actually changes.
        /// </summary>
        public static int LabelFontHeight
        {
            get { return _LabelFont.PointSize; }
            set
            {
                if (!LabelFontHeight.Equals(value)) _LabelFont = new TextFontInfo("Consolas", value, 1, false, false);
            }
        }
        /// <summary>
        /// True until ComputeFontMetrics has filled both cached values, which then stay in place
        /// for later frames.
        /// </summary>
        static bool FontMetricsNeeded => _LabelFontLineHeight == -1 || _LabelFontTextHeight == -1;
        static void ComputeFontMetrics(Graphics graphics)
        {
            // Text height is the top of the extents of one line of text.
            _LabelFontTextHeight = graphics.Text2DExtents(_LabelFont, "A").Bounds.Max.Y;
            // Line height is what a second line adds to those extents. For example, 24 for two
            // lines minus 11 for one gives 13.
            _LabelFontLineHeight = graphics.Text2DExtents(_LabelFont, "A\nA").Bounds.Max.Y - _LabelFontTextHeight;
        }

        /// <summary>
        /// Every change of this flag resets the placer, so each block that turns placement on
        /// starts with no earlier label positions.
        /// </summary>
        static bool AdjustLabels
        {
            get { return _AdjustLabels; }
            set
            {
                if (!_AdjustLabels.Equals(value))
                {
                    _AdjustLabels = value;
                    _Placer.Reset();
                }
            }
        }

        /// <summary>
        /// Returns the projection, or null when the point is off screen, in which case neither
        /// marker nor labels are drawn. OverlayAlignment uses the result to measure spacing between
        /// ticks.
        /// </summary>
        public static ProjectionResult OverlayPoint(View view, Graphics graphics, Point p, double radius, IEnumerable<RenderLabel> labels, string format = null)
        {
            var pt = view.ProjectPoint(p.ToPoint3D(), true, true);

            if (!IsInView(view, pt)) return null;
            var pt2 = pt.ToPoint2D();
            graphics.Circle(pt2, radius, false);

            if (labels != null && labels.Count() > 0) OverlayLabels(view, graphics, pt2, labels, format);

            return pt;
        }

        /// <summary>
        /// The whole line is dropped when either end falls outside the view; it is not clipped to
        /// the view edge.
        /// </summary>
        public static void OverlayLine(View view, Graphics graphics, Line l, IEnumerable<RenderLabel> labels = null, double r = 0.5, string format = null)
        {
            var p1 = view.ProjectPoint(l.V1.Position.ToPoint3D(), true, true);
            if (!IsInView(view, p1)) return;

            var p2 = view.ProjectPoint(l.V2.Position.ToPoint3D(), true, true);
            if (!IsInView(view, p2)) return;

            graphics.Line(p1.ToPoint2D(), p2.ToPoint2D());

            if (labels != null && labels.Count() > 0)
            {
                // When the first end lies left of the second, the labels are marked to draw to the
                // left of their anchor.
                if (p1.X < p2.X) labels.ToList().ForEach(x => x.DrawLeft = true);

                // The anchor is r times the first end plus (1 − r) times the second. For example,
                // with ends at X 100 and 300, r = 0.5 gives 200 and r = 1 gives 100, on the first
                // end.
                OverlayLabels(view, graphics, new Point2D(p1.X * r + p2.X * (1 - r), p1.Y * r + p2.Y * (1 - r)), labels, format);
            }
        }

        /// <summary>
        /// A face is filled only when all three corners project inside the view; otherwise nothing
        /// is drawn.
        /// </summary>
        public static void OverlayFace(View view, Graphics graphics, Triangle f)
        {
            var p1 = view.ProjectPoint(f.V1.Position.ToPoint3D(), true, true);
            if (!IsInView(view, p1)) return;

            var p2 = view.ProjectPoint(f.V2.Position.ToPoint3D(), true, true);
            if (!IsInView(view, p2)) return;

            var p3 = view.ProjectPoint(f.V3.Position.ToPoint3D(), true, true);
            if (!IsInView(view, p3)) return;

            graphics.Triangle(p1.ToPoint2D(), p2.ToPoint2D(), p3.ToPoint2D(), true);
        }
        static bool IsInView(View view, ProjectionResult p)
        {
            // The bounds are strict, so a point exactly on the view's border counts as outside.
            return p != null && p.X > 0 && p.Y > 0 && p.X < view.Width && p.Y < view.Height;
        }

        /// <summary>
        /// Offsets (w, h) move the text block from the anchor in pixels. The labels are combined
        /// into one multi-line string, which is measured once and used both for offsets and for the
        /// background box.
        /// </summary>
        public static void OverlayLabels(View view, Graphics graphics, Point2D pt, IEnumerable<RenderLabel> labels, string format = null)
        {
            if (FontMetricsNeeded) ComputeFontMetrics(graphics);

            // The largest offset among the labels sets the horizontal gap between anchor and text.
            var max = labels.Max(x => x.HorizontalOffset);
            int w = max;
            // Integer division: a font height of 9 gives h = -4, which roughly centres the first
            // line on the anchor.
            int h = -LabelFontHeight / 2;

            var txt = labels.Combine(format);
            var exts = graphics.Text2DExtents(_LabelFont, txt).Bounds;


            // Left drawing sets w so that the right edge of the text, at w plus its width, falls
            // max pixels right of the anchor.
            if (labels.First().DrawLeft) w = (int)(-1 * exts.Max.X) + max ;
            else if (AdjustLabels)
            {
                var placed = _Placer.Place((int)pt.X, (int)pt.Y);
                // The placer result chooses a side. With placed[0] = 0 the text starts max pixels
                // to the right; with placed[0] = 1, w = −max − width, so the text ends max pixels
                // to the left.
                w = (int)((1 - 2 * placed[0]) * max - placed[0] * exts.Max.X);
                // placed[1] moves the block down by multiples of the full text height, so stacked
                // labels near each other are shifted apart.
                h = (int)(-LabelFontHeight / 2 + placed[1] * exts.Max.Y);
            }

            if (Pango.Properties.Settings.Default.OPT_LABEL_BACKGROUND)
            {
                var b = 5;

                graphics.Color(RDR_LBL_BACKGROUND, 1);
                // Fills a dark box around the text, padded by b pixels on every side, then
                // switches to white so the text stays readable on it.
                graphics.Rectangle(new Point2D(pt.X + w - b, pt.Y + h - exts.Max.Y + LabelFontHeight - b), new Point2D(pt.X + w + exts.Max.X + b, pt.Y + h + LabelFontHeight + b), true);
                graphics.Color(Color.White, 1);
            }

            graphics.Text2D(_LabelFont, txt, pt, w, h);
        }

        public static void OverlayChainagePoint(View view, Graphics graphics, ChainagePoint cp, Color color)
        {
            graphics.Color(color, 1);

            // Marks both the offset point and its projection onto the alignment, then joins them
            // with a stippled line that carries the readout at r = 1, on the point itself.
            OverlayPoint(view, graphics, cp.Projection, 3, null);
            OverlayPoint(view, graphics, cp.Point, 3, null);

            // A leading ~ marks every readout value of a point whose chainage lies beyond the
            // alignment's ends.
            var extrapolated = cp.Extrapolated ? "~" : "";
            graphics.LineStipple(1, 0xF0F0);

            var w = 20;
            // Chainage is divided by 1000 to show kilometres: 12345 at scale 1 reads 12.345 km.
            // Offset and delta RL stay in metres.
            OverlayLine(view, graphics, new Line(cp.Point, cp.Projection), new RenderLabelList()
            {
                new RenderLabel(extrapolated + "Chainage: ", cp.Chainage * cp.Alignment.Scale / 1000, "km", false, w),
                new RenderLabel(extrapolated + "Offset " + cp.Side.Char() + ": ", cp.Offset * cp.Alignment.Scale, "m", false, w),
                new RenderLabel(extrapolated + "Delta RL: ", cp.DeltaRL * cp.Alignment.Scale, "m", false, w),
            }, r: 1, format: "#,##0.000");

            if (cp.Extrapolated)
            {
                graphics.Color(RDR_ALIGNMENT, 1);
                // For an extrapolated point, a line is drawn from its projection back to the
                // nearer end of the alignment: the start if the chainage is before StartChainage,
                // otherwise the end.
                var line = new Line(cp.Projection, cp.Chainage < cp.Alignment.StartChainage ? cp.Alignment.Start : cp.Alignment.End);
                OverlayLine(view, graphics, line, r: 0.5);
            }
            graphics.LineStipple(1, 0xFfff);
        }
        public static void OverlayChainagePoints(View view, Graphics graphics, IEnumerable<ChainagePoint> cps, Color color)
        {
            foreach (var cp in cps) OverlayChainagePoint(view, graphics, cp, color);
        }

        public static void OverlayAlignment(View view, Graphics graphics, Alignment a)
        {
            graphics.Color(RDR_ALIGNMENT, 1);
            graphics.LineWidth(2);
            if (a.ShowAlignment)
            {
                var lines = a.Lines;
                // Each segment is projected on its own, so a segment with an end off screen
                // disappears while the rest of the alignment still draws.
                for (int i = 0, n = lines.Count(); i < n; i++) OverlayLine(view, graphics, lines[i], r: 0.5);
            }

            graphics.LineWidth(2);

            if (a.ShowLabels)
            {
                ProjectionResult prev = null;

                int step = 1;
                // Ticks are thinned by step. When two drawn ticks are closer than _MinScreenDist
                // pixels, step grows tenfold and the index jumps back to a rounded chainage; when
                // they are more than ten times that far apart, it shrinks tenfold.
                for (int i = 0; i < a.Ticks.Count(); i += step)
                {
                    var tick = a.Ticks[i];
                    // The colour cycles through the seven tick colours by tick order.
                    graphics.Color(RDR_ALIGNMENT_TICK[tick.Order % 7], 1);
                    var loc = OverlayPoint(view, graphics, tick.Point, 1, new RenderLabelList(string.Format("{0:0}", tick.Chainage * a.Scale), null, null, a.TickLabelsLeft, a.TickLabelsHOffset));

                    // Spacing can only be measured when both this tick and the one before it
                    // landed on screen.
                    if (!((prev == null) || (loc == null)))
                    {
                        var d = prev.PixelDistance(loc);

                        if (d < _MinScreenDist)
                        {
                            step *= _StepScaleFactor;
                            // The chainage is rounded down to a multiple of step × TicksSpacing.
                            // For example, step 10, spacing 20 and chainage 470 give 470 − 470 %
                            // 200 = 400, so the next ticks drawn are 400 plus step multiples and
                            // line up with coarser chainages.
                            i = a.ChainageTick(tick.Chainage - tick.Chainage % (step * a.TicksSpacing));
                        }
                        else if (d > _StepScaleFactor * _MinScreenDist)
                        {
                            // Math.Max keeps the step at 1 or more, so the loop always moves
                            // forward.
                            step = Math.Max(1, step / _StepScaleFactor);
                        }
                    }
                    // Kept even when null, so after an off-screen tick no spacing is compared
                    // until two visible ticks follow each other.
                    prev = loc;
                }



                graphics.Color(RDR_ALIGNMENT, 1);
                int r = 5;

                // Start and end markers are drawn larger and labelled with chainage to one
                // decimal, only when tick labels are enabled.
                OverlayPoint(view, graphics, a.Start, r, new RenderLabelList(string.Format("Start: {0:0.0}", a.StartChainage * a.Scale), null, null, false, RENDER_NORMAL_FRAC));
                OverlayPoint(view, graphics, a.End, r, new RenderLabelList(string.Format("End: {0:0.0}", a.EndChainage * a.Scale), null, null, false, RENDER_NORMAL_FRAC));


            }
        }

        /// <summary>
        /// Asks the active document's view for a delayed redraw of everything; this is how mesh and
        /// setting changes reach both render passes.
        /// </summary>
        public static void RefreshOverlay()
        {
            Document doc = Autodesk.Navisworks.Api.Application.ActiveDocument;
            doc.ActiveView.RequestDelayedRedraw(ViewRedrawRequests.All);
        }


        public static void RenderPoint(Graphics graphics, Point p) => graphics.Point(p.ToPoint3D());
        public static void RenderVertex(Graphics graphics, Vertex v, double scale)
        {
            var p = v.Position.ToPoint3D();
            // Draws the normal as a line from the vertex position. A unit normal is 1 /
            // RENDER_NORMAL_FRAC / scale long, so 0.1 model units at scale 1 and 0.2 at scale 0.5.
            graphics.Line(p, (v.Position + v.Normal / RENDER_NORMAL_FRAC / scale).ToPoint3D());
        }
        public static void RenderLine(Graphics graphics, Vertex from, Vertex to) => graphics.Line(from.ToPoint3D(), to.ToPoint3D());
        public static void RenderFace(Graphics graphics, Triangle t) => graphics.Triangle(t.V1.ToPoint3D(), t.V2.ToPoint3D(), t.V3.ToPoint3D(), true);
    }

}
