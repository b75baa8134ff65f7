// Stand-in for Navisworks' Document and its parts (models, current selection, tool, viewpoint,
// the active view). Nothing is drawn: the view answers with its size and picks nothing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Navisworks.Api.DocumentParts;
using Autodesk.Navisworks.Api.Plugins;

namespace Autodesk.Navisworks.Api
{
    public class Document
    {
        public Document()
        {
            Models = new DocumentModels(this);
            CurrentSelection = new DocumentCurrentSelection();
            Tool = new DocumentTool();
            CurrentViewpoint = new DocumentCurrentViewpoint();
            CurrentSearch = new DocumentCurrentSearch();
            ActiveView = new View();
            Views = new DocumentViews(ActiveView);
        }

        public DocumentSelectionSets SelectionSets { get; } = new DocumentSelectionSets();
        public DocumentSavedViewpoints SavedViewpoints { get; } = new DocumentSavedViewpoints();
        public DocumentViews Views { get; }
        /// <summary>Stand-in: the host sets the Timeliner assembly's DocumentTimeliner here.</summary>
        public IDocumentTimeliner Timeliner { get; set; }
        public object State { get; } = new Autodesk.Navisworks.Api.Interop.LcOpState();
        public Color BackgroundColor { get; private set; } = Color.Black;

        public void SetPlainBackground(Color color) => BackgroundColor = color;

        /// <summary>Nothing is rendered: the image is the plain background.</summary>
        public System.Drawing.Bitmap GenerateImage(ImageGenerationStyle style, int width, int height, bool antiAlias)
        {
            var image = new System.Drawing.Bitmap(width, height);
            using (var g = System.Drawing.Graphics.FromImage(image))
                g.Clear(System.Drawing.Color.FromArgb((int)(BackgroundColor.R * 255), (int)(BackgroundColor.G * 255), (int)(BackgroundColor.B * 255)));
            return image;
        }

        /// <summary>There is no Navisworks file reader: no file opens.</summary>
        public bool TryOpenFile(string fileName) => false;
        /// <summary>
        /// Always false in this stub, where Navisworks appends the file's models to the open
        /// document.
        /// </summary>
        public bool TryAppendFile(string fileName) => false;

        /// <summary>There is no Navisworks file writer.</summary>
        public void SaveFile(string fileName, DocumentFileVersion version) => throw new NotSupportedException("The Navisworks stand-in cannot write Navisworks files.");

        public DocumentModels Models { get; }
        public DocumentCurrentSelection CurrentSelection { get; }
        public DocumentTool Tool { get; }
        public DocumentCurrentViewpoint CurrentViewpoint { get; }
        public DocumentCurrentSearch CurrentSearch { get; }
        public View ActiveView { get; }
        public string FileName { get; set; } = "";
        public string Title => string.IsNullOrEmpty(FileName) ? "Untitled" : System.IO.Path.GetFileName(FileName);
        public string SuggestedFileName => string.IsNullOrEmpty(FileName) ? "Untitled.nwd" : System.IO.Path.GetFileName(FileName);
        /// <summary>The document's display units: those of the first model, metres when empty.</summary>
        public Units Units => Models.Count > 0 ? Models.First().Units : Units.Meters;
        public bool IsClear => Models.Count == 0;

        public void Clear() { Models.Clear(); CurrentSelection.Clear(); FileName = ""; }

        /// <summary>Stand-in: there is no file reader; opening only records the name.</summary>
        public void OpenFile(string fileName) { Clear(); FileName = fileName; }
    }

    public class DocumentModels : IEnumerable<Model>
    {
        readonly List<Model> _Models = new List<Model>();
        readonly Document _Document;
        internal DocumentModels(Document document) { _Document = document; }

        public event EventHandler<EventArgs> CollectionChanged;
        public int Count => _Models.Count;
        public Model this[int index] => _Models[index];
        public IEnumerable<ModelItem> RootItems => _Models.Select(m => m.RootItem);
        public ModelItemEnumerableCollection RootItemDescendantsAndSelf => new ModelItemEnumerableCollection(RootItems.SelectMany(r => r.DescendantsAndSelf));

        /// <summary>Stand-in: appends a model to the document.</summary>
        public void Add(Model model) { _Models.Add(model); CollectionChanged?.Invoke(this, EventArgs.Empty); }
        internal void Clear() { _Models.Clear(); CollectionChanged?.Invoke(this, EventArgs.Empty); }

        public ModelItemCollection CreateCollectionFromRootItems() => new ModelItemCollection(RootItems);

        public void ResetAllHidden() { foreach (var i in RootItemDescendantsAndSelf) i.IsHidden = false; }
        public void SetHidden(IEnumerable<ModelItem> items, bool hidden) { foreach (var i in items) i.IsHidden = hidden; }

        /// <summary>Colour and transparency overrides land on the geometry's active values.</summary>
        public void OverridePermanentColor(IEnumerable<ModelItem> items, Color color) { foreach (var g in Geometries(items)) g.ActiveColor = color; }
        public void OverridePermanentTransparency(IEnumerable<ModelItem> items, double transparency) { foreach (var g in Geometries(items)) g.ActiveTransparency = transparency; }
        public void ResetPermanentMaterials(IEnumerable<ModelItem> items) { foreach (var g in Geometries(items)) { g.ActiveColor = g.OriginalColor; g.ActiveTransparency = g.OriginalTransparency; } }
        public void ResetAllPermanentMaterials() => ResetPermanentMaterials(RootItemDescendantsAndSelf);
        static IEnumerable<ModelGeometry> Geometries(IEnumerable<ModelItem> items) => items.SelectMany(i => i.DescendantsAndSelf).Where(i => i.HasGeometry).Select(i => i.Geometry).Distinct().ToList();

        /// <summary>Model index, then the child index at each level down to the item.</summary>
        public int[] CreateIndexPath(ModelItem item)
        {
            var chain = item.AncestorsAndSelf.Reverse().ToList();
            var path = new List<int> { _Models.FindIndex(m => m.RootItem == chain[0]) };
            for (int i = 1; i < chain.Count; i++) path.Add(chain[i - 1].Children.ToList().IndexOf(chain[i]));
            return path.ToArray();
        }

        public IEnumerator<Model> GetEnumerator() => _Models.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public enum Tool { None, Select, SelectBox, SelectRotate, NavigateOrbit, Custom }

    [Flags]
    public enum KeyModifiers { None = 0, Shift = 1, Control = 2, Alt = 4 }

    [Flags]
    public enum ViewRedrawRequests { None = 0, Render = 1, OverlayRender = 2, All = 3 }

    public enum ViewpointProjection { Perspective, Orthographic }

    public enum ViewpointRenderStyle { Wireframe, Hidden, Flat, Shaded, FullRender }

    public class EulerAngleResult
    {
        public EulerAngleResult(double x, double y, double z) { X = x; Y = y; Z = z; }
        public double X { get; }
        public double Y { get; }
        public double Z { get; }
    }

    public class Rotation3D
    {
        public Rotation3D() { }
        public Rotation3D(double x, double y, double z) { _Euler = new EulerAngleResult(x, y, z); }
        readonly EulerAngleResult _Euler = new EulerAngleResult(0, 0, 0);
        public EulerAngleResult ToEulerAngles() => _Euler;
    }

    public class Viewpoint
    {
        public Point3D Position { get; set; } = new Point3D(0, 0, 10);
        public Rotation3D Rotation { get; set; } = new Rotation3D();
        public bool HasFocalDistance => FocalDistance > 0;
        public double FocalDistance { get; set; } = 10;
        public double VerticalExtentAtFocalDistance { get; set; } = 10;
        public double AspectRatio { get; set; } = 1;
        public ViewpointProjection Projection { get; set; } = ViewpointProjection.Perspective;
        public ViewpointRenderStyle RenderStyle { get; set; } = ViewpointRenderStyle.Shaded;
        /// <summary>Field of view: the vertical angle in radians (perspective), the view height (orthographic).</summary>
        public double HeightField { get; set; } = Math.PI / 3;
        public double HorizontalExtentAtFocalDistance => VerticalExtentAtFocalDistance * AspectRatio;
        /// <summary>Where the camera looks and its up direction (no rotation is derived from them).</summary>
        public Vector3D Direction { get; private set; } = new UnitVector3D(0, 0, -1);
        public Vector3D Up { get; private set; } = new UnitVector3D(0, 1, 0);
        public void PointAt(Point3D p) => AlignDirection(new Vector3D(p.X - Position.X, p.Y - Position.Y, p.Z - Position.Z));
        public void AlignDirection(Vector3D direction) => Direction = direction.Normalize();
        public void AlignUp(Vector3D up) => Up = up.Normalize();
        public Viewpoint CreateCopy() => (Viewpoint)MemberwiseClone();
    }

    public class PickItemResult
    {
        public PickItemResult(ModelItem item, Point3D point) { ModelItem = item; Point = point; }
        public ModelItem ModelItem { get; }
        public Point3D Point { get; }
    }

    public class ProjectionResult
    {
        public ProjectionResult(double x, double y) { X = x; Y = y; }
        public double X { get; }
        public double Y { get; }
    }

    /// <summary>The 3D view. The stand-in renders nothing, so no point is picked or projected.</summary>
    public class View
    {
        /// <summary>
        /// The size is a fixed 800 by 600 that callers may set, whereas in Navisworks it is the
        /// size of the view's window.
        /// </summary>
        public int Width { get; set; } = 800;
        public int Height { get; set; } = 600;
        public PickItemResult PickItemFromPoint(int x, int y) => null;
        public PickItemResult PickItemFromPoint(int x, int y, int pickWidth, bool asRendered) => null;
        public ProjectionResult ProjectPoint(Point3D point, bool clip, bool asRendered) => null;
        /// <summary>
        /// Empty here, whereas Navisworks asks for the view to be redrawn later.
        /// </summary>
        public void RequestDelayedRedraw(ViewRedrawRequests requests) { }
        public void FocusOnCurrentSelection() { }
    }

    public class TextFontInfo
    {
        public TextFontInfo(string faceName, int pointSize, int weight, bool italic, bool underline) { FaceName = faceName; PointSize = pointSize; }
        public string FaceName { get; }
        public int PointSize { get; }
    }

    public class TextExtentsResult
    {
        public TextExtentsResult(BoundingBox2D bounds) { Bounds = bounds; }
        public BoundingBox2D Bounds { get; }
    }

    /// <summary>Drawing calls of render plug-ins: the stand-in draws nothing.</summary>
    public class Graphics
    {
        public void Color(Color color, double alpha) { }
        public void LineWidth(int width) { }
        public void LineStipple(int factor, ushort pattern) { }
        public void Line(Point2D p1, Point2D p2) { }
        public void Line(Point3D p1, Point3D p2) { }
        public void Point(Point3D p) { }
        public void Circle(Point2D centre, double radius, bool filled) { }
        public void Triangle(Point2D p1, Point2D p2, Point2D p3, bool filled) { }
        public void Triangle(Point3D p1, Point3D p2, Point3D p3, bool filled) { }
        public void Rectangle(Point2D min, Point2D max, bool filled) { }
        public void Text2D(TextFontInfo font, string text, Point2D position, int offsetX, int offsetY) { }

        /// <summary>Box of the text, about 0.6 point-size wide per character and one point-size high per line.</summary>
        public TextExtentsResult Text2DExtents(TextFontInfo font, string text)
        {
            var lines = (text ?? "").Split('\n');
            return new TextExtentsResult(new BoundingBox2D(new Point2D(0, 0), new Point2D(lines.Max(l => l.Length) * font.PointSize * 0.6, lines.Length * font.PointSize)));
        }
    }
}

namespace Autodesk.Navisworks.Api.DocumentParts
{
    public class DocumentCurrentSelection
    {
        public DocumentCurrentSelection() { SelectedItems.Changed += (s, e) => Changed?.Invoke(this, EventArgs.Empty); }
        public event EventHandler<EventArgs> Changed;
        public ModelItemCollection SelectedItems { get; } = new ModelItemCollection();
        public bool IsEmpty => SelectedItems.IsEmpty;
        public void Clear() => SelectedItems.Clear();
        public void Add(ModelItem item) => SelectedItems.Add(item);
        public void AddRange(IEnumerable<ModelItem> items) => SelectedItems.AddRange(items);
        public void CopyFrom(IEnumerable<ModelItem> items) => SelectedItems.CopyFrom(items);
        public void SelectAll() => SelectedItems.CopyFrom(Application.ActiveDocument.Models.RootItems);
    }

    public class DocumentTool
    {
        Tool _Value = Tool.Select;
        public event EventHandler<EventArgs> Changed;
        public Tool Value { get => _Value; set { _Value = value; if (value != Tool.Custom) CustomToolPluginId = null; Changed?.Invoke(this, EventArgs.Empty); } }
        public string CustomToolPluginId { get; private set; }
        public ToolPlugin CustomToolPlugin { get; private set; }

        public void SetCustomToolPlugin(ToolPlugin plugin)
        {
            CustomToolPlugin = plugin;
            CustomToolPluginId = plugin?.Id;
            _Value = Tool.Custom;
            Changed?.Invoke(this, EventArgs.Empty);
        }
    }

    public class DocumentCurrentViewpoint
    {
        public event EventHandler<EventArgs> Changed;
        public Viewpoint Value { get; private set; } = new Viewpoint();
        public Viewpoint CreateCopy() => Value.CreateCopy();
        public void CopyFrom(Viewpoint viewpoint) { Value = viewpoint.CreateCopy(); Changed?.Invoke(this, EventArgs.Empty); }
    }

    public class DocumentCurrentSearch
    {
        public Search Value { get; private set; }
        /// <summary>
        /// This stub keeps the given Search object itself, so later edits to it show here;
        /// Navisworks copies the search into the document instead.
        /// </summary>
        public void CopyFrom(Search search) => Value = search;
    }
}
