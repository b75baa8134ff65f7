// Example host for the Navisworks stand-in: a small document of known geometry and properties.
using System.Collections.Generic;
using Autodesk.Navisworks.Api;

namespace NavisworksHostExample
{
    public static class SampleDocument
    {
        /// <summary>
        /// A model (in the given units) holding a 2×2×2 cube, a 4×2×1 box beside it and a
        /// straight two-line axis 5 units south of them, along X from 0 to 20. Each item has an
        /// "Element" category with Id and Category properties.
        /// </summary>
        public static Document Build(Units units = Units.Meters, string fileName = "Sample.nwd")
        {
            var root = new ModelItem(fileName, "File");
            var structure = root.Add(new ModelItem("Structure", "Layer"));
            Tag(structure.Add(new ModelItem("Cube", "Geometry", new ModelGeometry(Box(0, 0, 0, 2, 2, 2)))), 101, "Columns");
            Tag(structure.Add(new ModelItem("Box", "Geometry", new ModelGeometry(Box(5, 0, 0, 4, 2, 1)))), 102, "Walls");
            Tag(root.Add(new ModelItem("Axis", "Geometry", new ModelGeometry(null, new double[] { 0, -5, 0, 10, -5, 0, 10, -5, 0, 20, -5, 0 }))), 103, "Alignments");
            var document = new Document { FileName = fileName };
            document.Models.Add(new Model(root, units, fileName));
            return document;
        }

        static void Tag(ModelItem item, int id, string category) =>
            item.PropertyCategories.AddCategory("Element").Add("Id", VariantData.FromInt32(id)).Add("Category", VariantData.FromDisplayString(category));

        /// <summary>
        /// The 12 triangles of a box from (x, y, z) of size (dx, dy, dz), wound counter-clockwise
        /// seen from outside; leaving out a face name ("top", "bottom", ...) leaves it open.
        /// </summary>
        public static double[] Box(double x, double y, double z, double dx, double dy, double dz, string openFace = null)
        {
            double[] P(int i, int j, int k) => new[] { x + i * dx, y + j * dy, z + k * dz };
            var faces = new Dictionary<string, double[][]>
            {
                { "bottom", new[] { P(0,0,0), P(0,1,0), P(1,1,0), P(0,0,0), P(1,1,0), P(1,0,0) } },
                { "top",    new[] { P(0,0,1), P(1,0,1), P(1,1,1), P(0,0,1), P(1,1,1), P(0,1,1) } },
                { "front",  new[] { P(0,0,0), P(1,0,0), P(1,0,1), P(0,0,0), P(1,0,1), P(0,0,1) } },
                { "back",   new[] { P(0,1,0), P(0,1,1), P(1,1,1), P(0,1,0), P(1,1,1), P(1,1,0) } },
                { "left",   new[] { P(0,0,0), P(0,0,1), P(0,1,1), P(0,0,0), P(0,1,1), P(0,1,0) } },
                { "right",  new[] { P(1,0,0), P(1,1,0), P(1,1,1), P(1,0,0), P(1,1,1), P(1,0,1) } },
            };
            var result = new List<double>();
            foreach (var face in faces) if (face.Key != openFace) foreach (var p in face.Value) result.AddRange(p);
            return result.ToArray();
        }
    }
}
