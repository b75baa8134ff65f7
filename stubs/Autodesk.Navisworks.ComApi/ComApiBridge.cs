// Stand-in for Navisworks' ComApiBridge (Autodesk.Navisworks.Api.ComApi): turns a model item
// into a COM path whose one fragment hands the item's triangles and lines to a
// InwSimplePrimitivesCB, in local coordinates with the local-to-world matrix beside them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Navisworks.Api.Interop.ComApi;

namespace Autodesk.Navisworks.Api.ComApi
{
    public static class ComApiBridge
    {
        public static InwOaPath ToInwOaPath(ModelItem item) => new OaPath(item);

        /// <summary>The COM state of the active document.</summary>
        public static InwOpState10 State { get; } = new OpState();

        public static ModelItem ToModelItem(InwOaPath path) => ((OaPath)path).Item;

        public static InwOpSelection ToInwOpSelection(ModelItemCollection items)
        {
            var selection = new OpSelection();
            foreach (var i in items) selection.Paths().Add(new OaPath(i));
            return selection;
        }

        public static ModelItemCollection ToModelItemCollection(InwOpSelection selection) => new ModelItemCollection(selection.Paths().Select(ToModelItem));

        /// <summary>A 1-based array of the values, as COM hands arrays over.</summary>
        internal static Array Base1<T>(params T[] values)
        {
            var a = Array.CreateInstance(typeof(T), new[] { values.Length }, new[] { 1 });
            for (int i = 0; i < values.Length; i++) a.SetValue(values[i], i + 1);
            return a;
        }
    }

    class OaPath : InwOaPath3
    {
        readonly ModelItem _Item;
        public OaPath(ModelItem item) { _Item = item; }
        public ModelItem Item => _Item;
        public Array ArrayData => ComApiBridge.Base1(Application.ActiveDocument.Models.CreateIndexPath(_Item));
        /// <summary>
        /// An item with geometry gets exactly one fragment here, and an item without any gets none;
        /// in Navisworks one path can have several fragments.
        /// </summary>
        public InwFragments3 Fragments() => new Fragments(_Item.HasGeometry ? new InwOaFragment3[] { new Fragment(this, _Item.Geometry) } : new InwOaFragment3[0]);
    }

    class Fragments : InwFragments3
    {
        readonly IList<InwOaFragment3> _Items;
        public Fragments(IList<InwOaFragment3> items) { _Items = items; }
        public int Count => _Items.Count;
        public IEnumerator GetEnumerator() => _Items.GetEnumerator();
    }

    class Transform : InwLTransform3f3
    {
        public object Matrix { get; set; }
    }

    class SimpleVertex : InwSimpleVertex
    {
        public object coord { get; set; }
        public object normal { get; set; }
    }

    class Fragment : InwOaFragment3
    {
        readonly ModelGeometry _Geometry;
        public Fragment(InwOaPath path, ModelGeometry geometry) { this.path = path; _Geometry = geometry; }
        public InwOaPath path { get; }
        public InwLTransform3f3 GetLocalToWorldMatrix() => new Transform { Matrix = ComApiBridge.Base1(_Geometry.Transform.ToArray()) };

        /// <summary>
        /// The vertex property flags are ignored here: every vertex gets a position and a face
        /// normal, whatever is asked.
        /// </summary>
        public void GenerateSimplePrimitives(nwEVertexProperty vertexProperties, InwSimplePrimitivesCB callback)
        {
            var t = _Geometry.Triangles;
            for (int i = 0; i + 8 < t.Length; i += 9)
            {
                // The face normal: (v2 - v1) x (v3 - v1), made unit length.
                double ax = t[i + 3] - t[i], ay = t[i + 4] - t[i + 1], az = t[i + 5] - t[i + 2];
                double bx = t[i + 6] - t[i], by = t[i + 7] - t[i + 1], bz = t[i + 8] - t[i + 2];
                double nx = ay * bz - az * by, ny = az * bx - ax * bz, nz = ax * by - ay * bx;
                double n = Math.Sqrt(nx * nx + ny * ny + nz * nz);
                if (n > 0) { nx /= n; ny /= n; nz /= n; }
                callback.Triangle(Vertex(t, i, nx, ny, nz), Vertex(t, i + 3, nx, ny, nz), Vertex(t, i + 6, nx, ny, nz));
            }
            var l = _Geometry.Lines;
            for (int i = 0; i + 5 < l.Length; i += 6) callback.Line(Vertex(l, i, 0, 0, 0), Vertex(l, i + 3, 0, 0, 0));
        }

        static InwSimpleVertex Vertex(double[] c, int i, double nx, double ny, double nz) => new SimpleVertex
        {
            coord = ComApiBridge.Base1((float)c[i], (float)c[i + 1], (float)c[i + 2]),
            normal = ComApiBridge.Base1((float)nx, (float)ny, (float)nz)
        };
    }
}
