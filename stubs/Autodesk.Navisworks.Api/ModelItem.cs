// Stand-in for Navisworks' model tree: Model, ModelItem, ModelGeometry and the item collections.
// A host (the example or a test) builds the tree with the stand-in constructors and Add; geometry
// is plain triangle and line lists that the COM stand-in hands to the plug-ins' callbacks.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Navisworks.Api
{
    public class Model
    {
        public Model(ModelItem rootItem, Units units, string fileName = null)
        {
            RootItem = rootItem;
            Units = units;
            FileName = SourceFileName = fileName;
            rootItem.Model = this;
        }
        public ModelItem RootItem { get; }
        public Units Units { get; }
        public string FileName { get; }
        public string SourceFileName { get; }
        public Transform3D Transform { get; set; } = new Transform3D(new double[] { 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1 });
        public bool HasUpVector => UpVector != null;
        public UnitVector3D UpVector { get; set; } = new UnitVector3D(0, 0, 1);
    }

    [Flags]
    public enum PrimitiveTypes { None = 0, Triangles = 1, Lines = 2, Points = 4, SnapPoints = 8, Text = 16 }

    /// <summary>
    /// Geometry of one item: triangles (9 coordinates each) and lines (6 each) in local
    /// coordinates, placed in the world by Transform (16 values, translation at 12 to 14).
    /// </summary>
    public class ModelGeometry
    {
        public ModelGeometry(double[] triangles, double[] lines = null, double[] transform = null)
        {
            Triangles = triangles ?? new double[0];
            Lines = lines ?? new double[0];
            Transform = transform ?? new double[] { 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1 };
        }
        public ModelItem Item { get; internal set; }
        public double[] Triangles { get; }
        public double[] Lines { get; }
        public double[] Transform { get; }
        public int PrimitiveCount => Triangles.Length / 9 + Lines.Length / 6;
        public PrimitiveTypes PrimitiveTypes => (Triangles.Length > 0 ? PrimitiveTypes.Triangles : 0) | (Lines.Length > 0 ? PrimitiveTypes.Lines : 0);
        public Color OriginalColor { get; set; } = new Color(0.5, 0.5, 0.5);
        public double OriginalTransparency { get; set; }
        public Color ActiveColor { get; set; } = new Color(0.5, 0.5, 0.5);
        public double ActiveTransparency { get; set; }
        public Transform3D OriginalTransform => new Transform3D(Transform);
        public Transform3D ActiveTransform => new Transform3D(Transform);
        /// <summary>The stand-in's geometry is one fragment; triangles make it a solid.</summary>
        public int FragmentCount => 1;
        public bool IsSolid => Triangles.Length > 0;
        public bool IsReadOnly => false;

        public Point3D ToWorld(double x, double y, double z) => new Point3D(
            x * Transform[0] + y * Transform[4] + z * Transform[8] + Transform[12],
            x * Transform[1] + y * Transform[5] + z * Transform[9] + Transform[13],
            x * Transform[2] + y * Transform[6] + z * Transform[10] + Transform[14]);

        public BoundingBox3D BoundingBox
        {
            get
            {
                var box = BoundingBox3D.Empty;
                var all = Triangles.Concat(Lines).ToArray();
                for (int i = 0; i + 2 < all.Length; i += 3)
                {
                    var p = ToWorld(all[i], all[i + 1], all[i + 2]);
                    box = box.Extend(new BoundingBox3D(p, p));
                }
                return box;
            }
        }
    }

    public class Transform3D
    {
        public Transform3D(double[] matrix) { Matrix = matrix.ToArray(); }
        public double[] Matrix { get; }
        public Vector3D Translation => new Vector3D(Matrix[12], Matrix[13], Matrix[14]);
        public override string ToString() => string.Join(",", Matrix);
    }

    public class ModelItem : IDisposable
    {
        readonly List<ModelItem> _Children = new List<ModelItem>();
        ModelGeometry _Geometry;

        public ModelItem(string displayName, string classDisplayName = "Group", ModelGeometry geometry = null)
        {
            DisplayName = displayName;
            ClassDisplayName = ClassName = classDisplayName;
            Geometry = geometry;
            PropertyCategories = new PropertyCategoryCollection();
            Icons.TryGetValue(classDisplayName, out var icon);
            PropertyCategories.AddCategory("Item", "LcOaNode")
                .Add("Name", "LcOaSceneBaseUserName", VariantData.FromDisplayString(displayName))
                .Add("Type", "LcOaSceneBaseClassUserName", VariantData.FromDisplayString(classDisplayName))
                .Add("Icon", "LcOaNodeIcon", VariantData.FromNamedConstant(new NamedConstant(icon, "LcOaNodeIcon", classDisplayName)));
        }

        static readonly System.Collections.Generic.Dictionary<string, int> Icons = new System.Collections.Generic.Dictionary<string, int>
        {
            { "File", 1 }, { "Layer", 2 }, { "Collection", 3 }, { "Group", 4 }, { "Composite Object", 5 }, { "Insert Group", 6 }, { "Insert Geometry", 7 }, { "Geometry", 8 }
        };

        /// <summary>
        /// This stub returns every category unfiltered, whereas Navisworks leaves out the
        /// categories that the user's options hide.
        /// </summary>
        public PropertyCategoryCollection GetUserFilteredPropertyCategories() => PropertyCategories;

        /// <summary>The geometry of the first item with geometry, this one or below.</summary>
        public ModelGeometry FindFirstGeometry() => DescendantsAndSelf.FirstOrDefault(i => i.HasGeometry)?.Geometry;

        /// <summary>Stand-in: adds a child item and returns it.</summary>
        public ModelItem Add(ModelItem child)
        {
            child.Parent = this;
            _Children.Add(child);
            return child;
        }

        public string DisplayName { get; }
        public string ClassDisplayName { get; }
        public string ClassName { get; }
        /// <summary>
        /// Each item gets a new random Guid here, whereas Navisworks gives the id stored with the
        /// item in the model.
        /// </summary>
        public Guid InstanceGuid { get; } = Guid.NewGuid();
        public ModelItem Parent { get; private set; }
        public Model Model { get; internal set; }
        public bool HasModel => Model != null;
        public bool IsDisposed => false;
        public bool IsHidden { get; set; }
        public bool IsCollection => _Children.Count > 0;
        public ModelGeometry Geometry { get => _Geometry; set { _Geometry = value; if (value != null) value.Item = this; } }
        public bool HasGeometry => _Geometry != null;
        public PropertyCategoryCollection PropertyCategories { get; }

        public ModelItemEnumerableCollection Children => new ModelItemEnumerableCollection(_Children);
        public ModelItemEnumerableCollection Self => new ModelItemEnumerableCollection(new[] { this });
        public ModelItemEnumerableCollection Descendants => new ModelItemEnumerableCollection(_Children.SelectMany(c => c.DescendantsAndSelf));
        public ModelItemEnumerableCollection DescendantsAndSelf => new ModelItemEnumerableCollection(new[] { this }.Concat(Descendants));
        public ModelItemEnumerableCollection Ancestors => new ModelItemEnumerableCollection(Parent == null ? new ModelItem[0] : Parent.AncestorsAndSelf.AsEnumerable());
        public ModelItemEnumerableCollection AncestorsAndSelf => new ModelItemEnumerableCollection(new[] { this }.Concat(Ancestors));

        /// <summary>World box of the geometry of this item and its descendants.</summary>
        public BoundingBox3D BoundingBox() => DescendantsAndSelf.Where(i => i.HasGeometry).Aggregate(BoundingBox3D.Empty, (b, i) => b.Extend(i.Geometry.BoundingBox));
        /// <summary>
        /// The ignoreHidden flag is ignored here, so hidden items still count; Navisworks leaves
        /// hidden items out when it is true.
        /// </summary>
        public BoundingBox3D BoundingBox(bool ignoreHidden) => BoundingBox();

        public override string ToString() => DisplayName;

        /// <summary>Stand-in: items are the model's own, there is nothing to free.</summary>
        public void Dispose() { }
    }

    public class ModelItemEnumerableCollection : IEnumerable<ModelItem>
    {
        readonly IEnumerable<ModelItem> _Items;
        public ModelItemEnumerableCollection(IEnumerable<ModelItem> items) { _Items = items; }
        public ModelItem First => _Items.FirstOrDefault();
        public bool IsEmpty => !_Items.Any();
        public ModelItemEnumerableCollection DescendantsAndSelf => new ModelItemEnumerableCollection(_Items.SelectMany(i => i.DescendantsAndSelf).Distinct());
        public IEnumerator<ModelItem> GetEnumerator() => _Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class ModelItemCollection : IList<ModelItem>
    {
        readonly List<ModelItem> _Items = new List<ModelItem>();
        public event EventHandler<EventArgs> Changed;

        public ModelItemCollection() { }
        public ModelItemCollection(IEnumerable<ModelItem> items) { _Items.AddRange(items); }

        public int Count => _Items.Count;
        public bool IsEmpty => _Items.Count == 0;
        public bool IsReadOnly => false;
        public ModelItem this[int index] { get => _Items[index]; set => _Items[index] = value; }
        public ModelItem First => _Items.FirstOrDefault();
        public ModelItemEnumerableCollection DescendantsAndSelf => new ModelItemEnumerableCollection(_Items.SelectMany(i => i.DescendantsAndSelf).Distinct());
        public ModelItemEnumerableCollection Descendants => new ModelItemEnumerableCollection(_Items.SelectMany(i => i.Descendants).Distinct());

        public void Add(ModelItem item) { if (!_Items.Contains(item)) { _Items.Add(item); OnChanged(); } }
        public void AddRange(IEnumerable<ModelItem> items) { foreach (var i in items.ToList()) if (!_Items.Contains(i)) _Items.Add(i); OnChanged(); }
        public void CopyFrom(IEnumerable<ModelItem> items) { var l = items.ToList(); _Items.Clear(); _Items.AddRange(l.Distinct()); OnChanged(); }
        public void Clear() { _Items.Clear(); OnChanged(); }
        public bool Remove(ModelItem item) { var r = _Items.Remove(item); OnChanged(); return r; }
        public void RemoveAt(int index) { _Items.RemoveAt(index); OnChanged(); }
        public void Insert(int index, ModelItem item) { _Items.Insert(index, item); OnChanged(); }
        public int IndexOf(ModelItem item) => _Items.IndexOf(item);
        public bool Contains(ModelItem item) => _Items.Contains(item);
        public void CopyTo(ModelItem[] array, int index) => _Items.CopyTo(array, index);
        public void CopyTo(ModelItemCollection target) => target.CopyFrom(_Items);

        /// <summary>
        /// Replaces the content by the rest of the document: the topmost items that neither are, hold nor
        /// lie below an item of it.
        /// </summary>
        public void Invert(Document document) => CopyFrom(Rest(document, _Items));

        public static List<ModelItem> Rest(Document document, IEnumerable<ModelItem> items)
        {
            var taken = new HashSet<ModelItem>(items.SelectMany(i => i.AncestorsAndSelf.Concat(i.Descendants)));
            return document.Models.RootItemDescendantsAndSelf.Where(i => !taken.Contains(i) && (i.Parent == null || taken.Contains(i.Parent))).ToList();
        }

        public BoundingBox3D BoundingBox() => _Items.Aggregate(BoundingBox3D.Empty, (b, i) => b.Extend(i.BoundingBox()));
        /// <summary>
        /// As with ModelItem, ignoreHidden is ignored here and hidden items still widen the box,
        /// unlike Navisworks.
        /// </summary>
        public BoundingBox3D BoundingBox(bool ignoreHidden) => BoundingBox();

        protected void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
        public IEnumerator<ModelItem> GetEnumerator() => _Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
