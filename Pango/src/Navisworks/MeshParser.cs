using System.Collections.Generic;
using System.Linq;
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.ComApi;
using Autodesk.Navisworks.Api.Interop.ComApi;
using Pango.Geometry;
using Pango.Utils;

namespace Pango.Navisworks
{
    using Application = Autodesk.Navisworks.Api.Application;
    /// <summary>
    /// Receives the primitives of one fragment at a time from GenerateSimplePrimitives and collects
    /// them into one mesh; a new instance is made per parse so collected state never leaks between
    /// items.
    /// </summary>
    public class MeshParser : InwSimplePrimitivesCB
    {
        private Mesh _Mesh;

        /// <summary>
        /// Local-to-world matrix of the fragment being walked; the Line and Triangle callbacks use
        /// it to put vertices into world space.
        /// </summary>
        private double[] _CurrentFragmentMatrix;
        
        // There seems to be a bug with GenerateSimplePrimitives:
        // If you select a fragment by tapping O when it contains a Line primitive and a Triangle primitive,
        // you will get the Line first and the Triangle afterwards. However, If you companion-cube 
        // the fragment containing this geometry, the Triangle fragment will come first and the Line 
        // second. 
        // To fix, I've introduced these two booleans to continue filling up the mesh when new 
        // primitives show up.
        private bool _hasLine = false;
        /// <summary>
        /// Reset before each fragment so each counter grows by at most one per fragment, whatever
        /// order its lines and triangles arrive in.
        /// </summary>
        private bool _hasTriangle = false;

        private MeshParser()
        {
        }

        public static Mesh FromCurrentSelection()
        {
            ModelItemCollection selection = Application.ActiveDocument.CurrentSelection.SelectedItems;

            return Parse(selection.DescendantsAndSelf.Where(x => x.HasGeometry).ToList());
        }

        public static Mesh Parse(ModelItem item)
        {
            return Parse(item.DescendantsAndSelf.Where(x => x.HasGeometry).ToList());
        }

        /// <summary>
        /// Returns null for a null or empty list, or when no item yields a mesh. The first mesh is
        /// copied into the result and later ones are unioned in; every parsed mesh is also kept as
        /// a submesh.
        /// </summary>
        public static Mesh Parse(List<ModelItem> items)
        {
            if (items == null || items.Count == 0) return null;

            List<Mesh> subMeshes = new List<Mesh>();
            Mesh result = null;
            for (int i = 0; i < items.Count; i++)
            {
                var newMesh = new MeshParser()._Parse(items[i]);
                if (newMesh == null) continue;
                if (result == null) result = new Mesh(newMesh);
                else result.Union(newMesh);
                
                // Add the parsed mesh to the submeshes of the overall result.
                result.SubMeshes.Add(newMesh);
            }
            return result;
        }

        public static Mesh ParsePath(InwOaPath path)
        {
            return new MeshParser()._Parse(path);
        }

        private Mesh _Parse(ModelItem item)
        {
            return _Parse(ComApiBridge.ToInwOaPath(item));
        }

        /// <summary>
        /// Every matching fragment of the path goes into the one mesh, which stays null when no
        /// fragment matches.
        /// </summary>
        private Mesh _Parse(InwOaPath path)
        {
            // Scale from the first model's units to metres, stored with the mesh.
            double geomScaleFactor = Units.Meters.CurrentScaleFactor();

            string pathId = path.ArrayData.ConcatenateBase1();
            
            // A hierarchical nav link might give more than one fragment. 
            // Ex: nav:2-3-1-1 -> L0.0, nav:2-3-1-1 -> L0.1, nav:2-3-1-1 -> L0.2 ...
            // All these should be in the same mesh.
            foreach (InwOaFragment3 fragment in path.Fragments())
            {
                // Ensure we're dealing with the correct fragment.
                if (fragment.path.ArrayData.ConcatenateBase1() != pathId)
                    continue;

                // Clear both flags before generating so the counts below reflect only this
                // fragment.
                _hasLine = false;
                _hasTriangle = false;
                
                // Must be set before GenerateSimplePrimitives, since the callbacks read it during
                // that call.
                _CurrentFragmentMatrix = fragment.GetLocalToWorldMatrix().Matrix.ToArray0<double>();

                if (_Mesh == null) _Mesh = new Mesh(geomScaleFactor, pathId);

                fragment.GenerateSimplePrimitives(nwEVertexProperty.eNORMAL, this);

                if (_hasLine)
                    _Mesh.LineFragments += 1;

                if (_hasTriangle)
                    _Mesh.FaceFragments += 1;
            }
            
            return _Mesh;
        }

        #region INwSimplePrimitivesCB

        public void Point(InwSimpleVertex v1)
        {
        }

        public void SnapPoint(InwSimpleVertex v1)
        {
        }
        
        public void Line(InwSimpleVertex v1, InwSimpleVertex v2)
        {
            _hasLine = true;
            _Mesh.Lines.Add(new Line(
                v1.ToVertex(_CurrentFragmentMatrix),
                v2.ToVertex(_CurrentFragmentMatrix)));
        }
        
        /// <summary>
        /// Tags each triangle with FaceFragments as it stands before this fragment's count is
        /// raised, so triangles of the first face fragment get 0, the second 1, and so on.
        /// </summary>
        public void Triangle(InwSimpleVertex v1, InwSimpleVertex v2, InwSimpleVertex v3)
        {
            _hasTriangle = true;
            _Mesh.Faces.Add(new Triangle(
                v1.ToVertex(_CurrentFragmentMatrix),
                v2.ToVertex(_CurrentFragmentMatrix),
                v3.ToVertex(_CurrentFragmentMatrix),
                _Mesh.FaceFragments));
        }

        #endregion

    }
}
