/*
 * Extension and helper methods that convert Navisworks API values into Pango geometry types and
 * back, and look up model units and scale factors. ToVertex relies on ToArray0 to turn the 1-based
 * COM arrays into 0-based ones before applying a fragment matrix. The unit helpers read units
 * either from the first model of the active document or from the model that owns an item.
 */
using System;
using System.Linq;
using Autodesk.Navisworks.Api;

// Point3D - Navisworks
using Autodesk.Navisworks.Api.Interop.ComApi;
using Pango.Algebra;
using Pango.Geometry;

// Point - Pango

namespace Pango.Navisworks
{
    using Application = Autodesk.Navisworks.Api.Application;
    public static class Extensions
    {
        public static System.Windows.Forms.IWin32Window NavisWin()
        {
            return Application.Gui.MainWindow ?? null;
        }

        public static Point2D ToPoint2D(this ProjectionResult prj) => new Point2D(prj.X, prj.Y);
        
        /// <summary>
        /// Element i of the result is element i + 1 of the source, so a COM array indexed 1..3
        /// becomes v[0..2]; the source must have lower bound 1, or GetValue(a.Length) goes out of
        /// range.
        /// </summary>
        public static T[] ToArray0<T>(this object o)
        {
            // Copies a 1-based COM array into a 0-based array of the given type.
            var a = (Array) o;
            var v = new T[a.Length];

            for (int i = 1; i <= a.Length; i++)
            {
                v[i - 1] = (T) a.GetValue(i);
            }

            return v;
        }

        /// <summary>
        /// The position goes through Transform and the normal through Rotate, both with the same
        /// matrix; MeshParser supplies the current fragment's local-to-world matrix here.
        /// </summary>
        public static Vertex ToVertex(this InwSimpleVertex v, double[] matrix)
        {
            float[] position = v.coord.ToArray0<float>();
            float[] normal = v.normal.ToArray0<float>();
            return new Vertex(position.Transform(matrix), normal.Rotate(matrix));
        }

        public static Point3D ToPoint3D(this Vertex v) => v.Position.ToPoint3D();

        public static Point3D ToPoint3D(this Point p) => new Point3D(p.X, p.Y, p.Z);

        public static Point ToPoint(this Point3D p) => new Point(p.X, p.Y, p.Z);

        /// <summary>
        /// Each 0–255 channel is divided by 255, so 128 becomes about 0.502; alpha is dropped.
        /// </summary>
        public static Color ToNavisColor(this System.Drawing.Color c) => new Color(c.R / 255.0, c.G / 255.0,c.B / 255.0);

        public static Euler ToEuler(this EulerAngleResult result) => new Euler()
        {
            Rx = result.X,
            Ry = result.Y,
            Rz = result.Z
        };

        public static bool IsValid(this PickItemResult result)
        {
            return result != null && result.Point != null && result.ModelItem != null && !result.ModelItem.IsDisposed;
        }

        /// <summary>
        /// Climbs Parent links until an item with HasModel is found, returning the item's own model
        /// if it has one; it relies on some ancestor owning a model.
        /// </summary>
        public static Model ParentModel(this ModelItem item)
        {
            var current = item;
            while (!current.HasModel)
            {
                current = current.Parent;
            }

            return current.Model;
        }

        /// <summary>
        /// First() throws when the active document has no models.
        /// </summary>
        public static Units CurrentUnits() =>
            Application.ActiveDocument.Models.First().Units;

        /// <summary>
        /// Converts from the first model's units to the given units; MeshParser calls
        /// Units.Meters.CurrentScaleFactor().
        /// </summary>
        public static double CurrentScaleFactor(this Units units) =>
            UnitConversion.ScaleFactor(CurrentUnits(), units);

        /// <summary>
        /// Uses the units of the item's own model rather than the first model.
        /// </summary>
        public static double ScaleFactor(this ModelItem item, Units toUnits = Units.Meters) =>
            UnitConversion.ScaleFactor(item.ParentModel().Units, toUnits);
        
        // Calculates the distance in pixels between two projected points.
        public static double PixelDistance(this ProjectionResult p1, ProjectionResult p2)
        {
            // Plain Euclidean distance, so projected points (0,0) and (3,4) are 5 pixels apart.
            double dx = p1.X - p2.X;
            double dy = p1.Y - p2.Y;

            return Math.Sqrt(Math.Pow(dx,2) + Math.Pow(dy,2));
        }
    }
}
