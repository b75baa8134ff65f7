/*
 * Runs xUnit tests against a Navisworks host that lets them build documents and model items in
 * code. The helpers register the plugin assembly, find an item by display name, run an analysis
 * through the shared PangoMeshTool.Tool and catch the mesh from its MeshChanged event, or parse a
 * raw triangle array into a mesh inside a new one-item document. Most tests replace
 * Application.ActiveDocument, which all tests share, so parallel runs are switched off for the
 * whole assembly.
 */
using System.Linq;
using System.Threading.Tasks;
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Plugins;
using NavisworksHostExample;
using Pango.Geometry;
using Pango.Navisworks;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Pango.Tests
{
    using Application = Autodesk.Navisworks.Api.Application;

    public class PangoTests
    {
        /// <summary>
        /// xUnit builds a new instance for every test, so the lookup keeps the plugin assembly from
        /// being added more than once.
        /// </summary>
        public PangoTests()
        {
            if (Application.Plugins.FindPlugin(PangoMeshTool.PLUGIN_ID) == null)
                Application.Plugins.AddPluginAssembly(typeof(PangoMeshTool).Assembly.Location);
        }

        /// <summary>
        /// Searches the whole model tree; First throws when no item has that display name.
        /// </summary>
        static ModelItem Item(Document document, string name) => document.Models.RootItemDescendantsAndSelf.First(i => i.DisplayName == name);

        /// <summary>
        /// Depends on MeshChanged firing before AnalyseMesh returns, otherwise the result is null;
        /// removing the handler afterwards keeps later analyses from writing into this closure.
        /// </summary>
        static Mesh Analyse(ModelItem item)
        {
            Mesh mesh = null;
            PangoMeshTool.MeshChangedHandler handler = (s, e) => mesh = e.Mesh;
            PangoMeshTool.Tool.MeshChanged += handler;
            PangoMeshTool.Tool.AnalyseMesh(item);
            PangoMeshTool.Tool.MeshChanged -= handler;
            return mesh;
        }

        /// <summary>
        /// Each call swaps in a fresh active document holding one metre-based model with a single
        /// geometry item, so items parsed earlier are no longer part of the active document.
        /// </summary>
        static Mesh Parse(double[] triangles)
        {
            var root = new ModelItem("m.nwd");
            var item = root.Add(new ModelItem("Shape", "Geometry", new ModelGeometry(triangles)));
            Application.ActiveDocument = new Document();
            Application.ActiveDocument.Models.Add(new Model(root, Units.Meters));
            return MeshParser.Parse(item);
        }

        [Fact]
        public void MeshToolAnalysesAnItemInMetres()
        {
            Application.ActiveDocument = SampleDocument.Build(Units.Millimeters);
            var mesh = Analyse(Item(Application.ActiveDocument, "Cube"));

            // A 2 mm cube: area scales by the square of 0.001 and volume by its cube.
            Assert.Equal(24e-6, (double)mesh.GetPropertyValue("Area"), 12);
            Assert.Equal(8e-9, (double)mesh.GetPropertyValue("Volume"), 15);
            Assert.Equal(0, mesh.GetPropertyValue("Open Edges Count"));
            Assert.Equal(0.002, (double)mesh.GetPropertyValue("Top RL"), 12);
            var format = new PolygonFormatter { CoordinateFormat = CoordinateFormat.PlanarXY, Format = "0.000", Scale = 1000 * mesh.Scale, CoordinateSeparator = " ", PointsSeparator = ", " };
            Assert.Equal("POLYGON (( 0.000 0.000, 2.000 0.000, 2.000 2.000, 0.000 2.000, 0.000 0.000 ))", mesh.GetPropertyValue("Outline", 1, format));
        }

        [Fact]
        public void OpenAndFlippedFaces()
        {
            var open = Parse(SampleDocument.Box(0, 0, 0, 2, 2, 2, "top"));
            Assert.Equal(4, open.Faces.OpenEdges.Length);

            // One triangle wound the wrong way is turned back by the edge analysis, so the
            // volume stays that of the closed cube.
            var cube = SampleDocument.Box(0, 0, 0, 2, 2, 2);
            // Exchanging doubles 21–23 with 24–26 swaps two xyz triples inside the third group of
            // nine, which reverses that triangle's corner order.
            for (int i = 0; i < 3; i++) { var t = cube[21 + i]; cube[21 + i] = cube[24 + i]; cube[24 + i] = t; }
            var flipped = Parse(cube);
            Assert.Empty(flipped.Faces.OpenEdges);
            Assert.Equal(0, flipped.Faces.FlipEdges.Length);
            Assert.Equal(8, flipped.Faces.Volume, 9);
        }

        [Fact]
        public void FlippedTriangleTurnsItsVolume()
        {
            // The plane x + y + z = 1 misses the origin, so the signed volume is not zero and a
            // change of sign can be seen.
            var t = new Triangle(new Vertex(1, 0, 0, 0, 0, 1), new Vertex(0, 1, 0, 0, 0, 1), new Vertex(0, 0, 1, 0, 0, 1));
            var origin = new Point(0, 0, 0);
            var volume = t.SignedVolume(origin);
            t.Flip();
            Assert.Equal(-volume, t.SignedVolume(origin), 12);
        }

        [Fact]
        public void MergedMeshGetsANewOutline()
        {
            var format = new PolygonFormatter { CoordinateFormat = CoordinateFormat.PlanarXY, Format = "0.000", Scale = 1, CoordinateSeparator = " ", PointsSeparator = ", " };
            var mesh = Parse(SampleDocument.Box(0, 0, 0, 2, 2, 2));
            Assert.Equal("POLYGON (( 0.000 0.000, 2.000 0.000, 2.000 2.000, 0.000 2.000, 0.000 0.000 ))", mesh.GetPropertyValue("Outline", 1, format));
            // The second box starts at y = 2, so the merged outline is expected to run from y = 0
            // to y = 4.
            mesh.Union(Parse(SampleDocument.Box(0, 2, 0, 2, 2, 2)));
            Assert.Equal("POLYGON (( 0.000 0.000, 2.000 0.000, 2.000 4.000, 0.000 4.000, 0.000 0.000 ))", mesh.GetPropertyValue("Outline", 1, format));
        }

        [Fact]
        public void ListenersOfAPointsSetReadTheChangedSet()
        {
            var set = new PointsSet(new Pango.Geometry.Point(1, 0, 0));
            Assert.Equal(1, set.LeftBottomMost.X);
            double seen = 0;
            // The handler reads LeftBottomMost while the event is raised, so the test checks that
            // it already reflects the new point at x = -1 at that moment.
            set.ListChanged += (s, e) => seen = set.LeftBottomMost.X;
            set.Add(new Pango.Geometry.Point(-1, 0, 0));
            Assert.Equal(-1, seen);
        }

        [Fact]
        public void ChainageAlongAnAlignment()
        {
            var document = SampleDocument.Build();
            Application.ActiveDocument = document;
            var axis = MeshParser.Parse(Item(document, "Axis"));
            // Chainages start at 100, so a point 7 along the axis reads 107, and a point past the
            // end reads 125 with Extrapolated set.
            var alignment = new Alignment(axis.Lines, axis.Scale, 0.1) { StartChainageMeters = 100 };

            var box = alignment.Chainage(new Point(7, 1, 0.5));
            Assert.Equal(107, box.Chainage, 9);
            Assert.Equal(6, box.Offset, 9);
            Assert.Equal(OffsetSide.Left, box.Side);
            Assert.Equal(0.5, box.DeltaRL, 9);
            Assert.False(box.Extrapolated);

            var beyond = alignment.Chainage(new Point(25, -6, 0));
            Assert.True(beyond.Extrapolated);
            Assert.Equal(125, beyond.Chainage, 9);
            Assert.Equal(OffsetSide.Right, beyond.Side);

            var range = alignment.ChainageRange(MeshParser.Parse(Item(document, "Box")));
            Assert.Equal(105, range.From.Chainage, 9);
            Assert.Equal(109, range.To.Chainage, 9);
            Assert.Equal(new[] { 100d, 120d }, alignment.Ticks.Select(t => t.Chainage));

            alignment.Invert();
            // Inverting measures from the other end: with the axis spanning 100 to 120, 107
            // becomes 100 + (20 − 7) = 113.
            Assert.Equal(113, alignment.Chainage(new Point(7, 1, 0.5)).Chainage, 9);
        }

        [Fact]
        public void ClosedAlignmentTakesEachLineOnce()
        {
            var p = new[] { new Point(0, 0, 0), new Point(10, 0, 0), new Point(10, 5, 0), new Point(0, 5, 0) };
            var ring = p.Select((q, i) => new Line(q, p[(i + 1) % 4]));
            // The constructor runs on a task so that a hang fails the test after 10 seconds
            // instead of blocking the run.
            Alignment alignment = null;
            // A closed loop used to be walked round for ever.
            Assert.True(Task.Run(() => alignment = new Alignment(ring, 1, 0)).Wait(10000));
            // The sides add up to 10 + 5 + 10 + 5 = 30, so each line is counted once and the walk
            // ends at the point where it began.
            Assert.Equal(30, alignment.Length, 9);
            Assert.Equal(alignment.Start.Id, alignment.End.Id);
        }

        [Fact]
        public void AddinShowsThePaneThatShowsTheMetrics()
        {
            Application.ActiveDocument = SampleDocument.Build();
            // Execute toggles the pane, so this first call shows it and the second call below
            // hides it.
            var addin = (AddInPlugin)Application.Plugins.FindPlugin("Pango.Navisworks.PangoAddin.ZALRILOR").LoadPlugin();
            addin.Execute();
            var pane = (DockPanePlugin)Application.Plugins.FindPlugin(PangoPlugin.PLUGIN_ID).LoadedPlugin;
            Assert.True(pane.Visible);

            PangoMeshTool.Tool.AnalyseMesh(Item(Application.ActiveDocument, "Box"));
            var control = (PangoDockPaneUC)pane.ControlPane;
            // The pane shows its values as text with three decimals, filled from the shared tool's
            // analysis of Box.
            Assert.Equal("28.000", control.AreaTB.Text);
            Assert.Equal("8.000", control.VolumeTB.Text);
            addin.Execute();
            Assert.False(pane.Visible);
        }
    }
}
