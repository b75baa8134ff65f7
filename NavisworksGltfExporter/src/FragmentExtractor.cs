/*
 * Extracts triangle geometry from Navisworks items through the COM interop API. Each fragment's
 * local-to-world matrix is scaled to metres and shifted by the origin offset. Triangles are then
 * collected through the InwSimplePrimitivesCB callbacks into the fragment held in _Frag. When an
 * item's fragments span several paths, the first path's fragments become a shared reference mesh,
 * and each other path becomes an InstanceReference carrying its own matrix; both are cached for
 * later items. Instance and InstanceReference carry results to Exporter, and Geometry converts
 * vertices and matrices to glTF form.
 */
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.ComApi;
using Autodesk.Navisworks.Api.Interop.ComApi;
using Gltf.Extended;
using Pango.Utils;
using System;
using System.Collections.Generic;
using System.Linq;

namespace NavisworksGltfExporter
{
    public class Fragment
    {
        /// <summary>
        /// Holds 16 doubles after scaling and the origin shift, with elements 12 to 14 treated as
        /// translation.
        /// </summary>
        public double[] Matrix { get; set; }
        public double[] BaseMatrix { get; set; }
        public double[] DiffMatrix
        {
            get => new double[] {
                Matrix[1]-BaseMatrix[1], Matrix[2] - BaseMatrix[2], Matrix[3] - BaseMatrix[3], Matrix[4] - BaseMatrix[4],
                Matrix[5]-BaseMatrix[5], Matrix[6]-BaseMatrix[6], Matrix[7] - BaseMatrix[7], Matrix[8] - BaseMatrix[8],
                Matrix[9]-BaseMatrix[9], Matrix[10]-BaseMatrix[10], Matrix[11]-BaseMatrix[11], Matrix[12] - BaseMatrix[12],
                Matrix[13]-BaseMatrix[13], Matrix[14]-BaseMatrix[14], Matrix[15]-BaseMatrix[15], Matrix[16] - BaseMatrix[16]
            };
        }
        public List<Triangle> Triangles = new List<Triangle>();

        public override string ToString() => string.Format("[{0}] {1}", Triangles.Count, DiffMatrix.ConcatenateBase0());
    }

    class FragmentExtractor : InwSimplePrimitivesCB
    {
        public bool IncludeNormals { get; } = true;
        public float ScaleFactor { get; }
        /// <summary>
        /// eNORMAL asks Navisworks to supply vertex normals; the constructor clears it when normals
        /// are not wanted.
        /// </summary>
        nwEVertexProperty VertexProperties { get; } = nwEVertexProperty.eNORMAL;
        double[] _TranslationToOrigin;
        /// <summary>
        /// Returns a copy so that callers cannot change the offset that TranslateToOrigin
        /// subtracts.
        /// </summary>
        public double[] TranslationToOrigin { get => _TranslationToOrigin?.ToArray(); }
        /// <summary>
        /// _Frag is the fragment the Triangle callback fills; it is only meaningful during
        /// GenerateMeshFragment.
        /// </summary>
        Fragment _Frag;
        /// <summary>
        /// Maps every path key of a registered instance group to its reference, and persists across
        /// GetMesh calls.
        /// </summary>
        Dictionary<string, InstanceReference> GlobalInstanceReferences = new Dictionary<string, InstanceReference>();
        /// <summary>
        /// Maps a reference path to its fragments; each path is stored once.
        /// </summary>
        Dictionary<string, List<Fragment>> Meshes = new Dictionary<string, List<Fragment>>();

        public FragmentExtractor(bool includeNormals, float scaleFactor, double[] translationToOrigin)
        {
            IncludeNormals = includeNormals;
            if (!includeNormals) VertexProperties = default(nwEVertexProperty);
            ScaleFactor = scaleFactor;
            _TranslationToOrigin = translationToOrigin;
        }

        public Instance GetMesh(ModelItem item)
        {
            var path = ComApiBridge.ToInwOaPath(item);
            // The key is the COM path array joined from index 1, since COM arrays here are
            // 1-based.
            string targetInstanceKey = ((Array)path.ArrayData).ConcatenateBase1();

            // The method returns null when the item yields no triangles.
            if (!IsInstanciable(item)) return ExtractSingleMesh(path, targetInstanceKey);
            else
            {
                if (GlobalInstanceReferences.ContainsKey(targetInstanceKey)) return GetMesh(targetInstanceKey);
                else return ExtractInstances(path, targetInstanceKey);
            }
        }

        /// <summary>
        /// Keeps only the fragments whose own path equals the target, so fragments of other paths
        /// are ignored. The reference is built without a matrix, so HasMultipleInstances is false
        /// and the matrices are baked into the buffer.
        /// </summary>
        Instance ExtractSingleMesh(InwOaPath Path, string TargetInstanceKey)
        {
            var meshFragments = new List<Fragment>();
            foreach (InwOaFragment3 fragment in Path.Fragments())
            {
                var instanceKey = ((Array)fragment.path.ArrayData).ConcatenateBase1();
                if (instanceKey == TargetInstanceKey)
                {
                    var matrix = ((Array)fragment.GetLocalToWorldMatrix().Matrix).ToTypedArray<double>();
                    ApplyTransformations(matrix);
                    var mesh = GenerateMeshFragment(fragment, matrix);
                    if (mesh != null) meshFragments.Add(mesh);
                }
            }
            return meshFragments.Count > 0 ? new Instance(new InstanceReference(TargetInstanceKey, TargetInstanceKey), meshFragments) : null;
        }

        /// <summary>
        /// The first fragment's path becomes the reference, and only fragments on that path
        /// contribute triangles. Every other path records the matrix of its first fragment only.
        /// For paths A, A, B, B, the mesh comes from A's two fragments, and B points at A with B's
        /// first matrix.
        /// </summary>
        Instance ExtractInstances(InwOaPath Path, string TargetInstanceKey)
        {
            Dictionary<string, InstanceReference> references = new Dictionary<string, InstanceReference>();
            InstanceReference currentRef = null;
            List<Fragment> mesh = new List<Fragment>();

            foreach (InwOaFragment3 fragment in Path.Fragments())
            {
                var instanceKey = ((Array)fragment.path.ArrayData).ConcatenateBase1();
                var matrix = ((Array)fragment.GetLocalToWorldMatrix().Matrix).ToTypedArray<double>();
                ApplyTransformations(matrix);
                if (currentRef == null)
                {
                    currentRef = new InstanceReference(instanceKey, instanceKey, matrix);
                    references.Add(instanceKey, currentRef);
                }

                if (instanceKey == currentRef.Path)
                {
                    var fragMesh = GenerateMeshFragment(fragment, matrix);
                    if (fragMesh != null) mesh.Add(fragMesh);
                }
                else if (!references.ContainsKey(instanceKey))
                {
                    references.Add(instanceKey, new InstanceReference(instanceKey, currentRef.Path, matrix));
                }
            }

            // With no triangles, nothing is cached and null is returned.
            if (mesh.Count == 0) return null;

            Meshes.Add(currentRef.Path, mesh);
            // A lone path is returned directly and is not added to GlobalInstanceReferences.
            if (references.Count <= 1) return new Instance(currentRef, mesh);

            foreach (var pair in references) GlobalInstanceReferences.Add(pair.Key, pair.Value);
            // The target item's own reference is looked up, and it may be a non-first path
            // pointing at another path's mesh.
            return GetMesh(TargetInstanceKey);
        }

        /// <summary>
        /// GenerateSimplePrimitives calls Triangle on this object for each triangle, which adds it
        /// to _Frag.
        /// </summary>
        Fragment GenerateMeshFragment(InwOaFragment3 fragment, double[] matrix)
        {
            _Frag = new Fragment() { Matrix = matrix };
            fragment.GenerateSimplePrimitives(VertexProperties, this);
            if (_Frag.Triangles.Count == 0) return null;
            return _Frag;
        }

        /// <summary>
        /// Scaling must come first because the origin offset is already in metres. A 5000 mm
        /// translation becomes 5, and subtracting 5 then leaves 0.
        /// </summary>
        void ApplyTransformations(double[] matrix)
        {
            Scale(matrix);
            TranslateToOrigin(matrix);
        }

        void TranslateToOrigin(double[] matrix)
        {
            matrix[12] -= _TranslationToOrigin[0];
            matrix[13] -= _TranslationToOrigin[1];
            matrix[14] -= _TranslationToOrigin[2];
        }

        void Scale(double[] matrix)
        {
            // The 3x3 block and translation elements are scaled, while elements 3, 7, 11 and 15
            // are left unchanged.
            if (ScaleFactor == 1) return;
            matrix[0] *= ScaleFactor;
            matrix[1] *= ScaleFactor;
            matrix[2] *= ScaleFactor;
            matrix[4] *= ScaleFactor;
            matrix[5] *= ScaleFactor;
            matrix[6] *= ScaleFactor;
            matrix[8] *= ScaleFactor;
            matrix[9] *= ScaleFactor;
            matrix[10] *= ScaleFactor;
            matrix[12] *= ScaleFactor;
            matrix[13] *= ScaleFactor;
            matrix[14] *= ScaleFactor;
        }

        /// <summary>
        /// Compares each fragment with the first one. A different path returns true, the same path
        /// with a different raw matrix returns false, and all identical returns true. The matrices
        /// are compared before any scaling or shifting.
        /// </summary>
        bool IsInstanciable(ModelItem item)
        {
            var path = ComApiBridge.ToInwOaPath(item);
            string firstInstanceKey = null;
            string firstMatrixKey = null;
            foreach (InwOaFragment3 fragment in path.Fragments())
            {
                var instanceKey = ((Array)fragment.path.ArrayData).ConcatenateBase1();
                var matrixKey = ((Array)fragment.GetLocalToWorldMatrix().Matrix).ConcatenateBase1();
                if (string.IsNullOrEmpty(firstInstanceKey))
                {
                    firstInstanceKey = instanceKey;
                    firstMatrixKey = matrixKey;
                }
                if (instanceKey != firstInstanceKey) return true;
                if (firstMatrixKey != matrixKey) return false;
            }
            return true;
        }

        /// <summary>
        /// Requires InstanceKey to be registered; a missing key throws KeyNotFoundException from
        /// the dictionary.
        /// </summary>
        Instance GetMesh(string InstanceKey)
        {
            InstanceReference reference = GlobalInstanceReferences[InstanceKey];
            List<Fragment> mesh = Meshes[reference.RefMeshPath];
            return new Instance(reference, mesh);
        }

        public void Triangle(InwSimpleVertex v1, InwSimpleVertex v2, InwSimpleVertex v3)
        {
            _Frag.Triangles.Add(Geometry.GltfTriangle(v1, v2, v3, IncludeNormals));
        }

        /// <summary>
        /// Points, snap points and lines are ignored, so only triangles are exported.
        /// </summary>
        public void Point(InwSimpleVertex v1) { }

        public void SnapPoint(InwSimpleVertex v1) { }

        public void Line(InwSimpleVertex v1, InwSimpleVertex v2) { }
    }

    public static class Geometry
    {
        public static Triangle GltfTriangle(InwSimpleVertex v1, InwSimpleVertex v2, InwSimpleVertex v3, bool withNormals)
        {
            return new Triangle() { v1 = v1.GltfVertex(withNormals), v2 = v2.GltfVertex(withNormals), v3 = v3.GltfVertex(withNormals) };
        }

        public static Vertex GltfVertex(this InwSimpleVertex v1, bool withNormals)
        {
            if (withNormals)
            {
                return new Vertex()
                {
                    position = ((Array)v1.coord).GltfVec3(),
                    normal = ((Array)v1.normal).GltfVec3()
                };
            }
            else
            {
                return new Vertex() { position = ((Array)v1.coord).GltfVec3() };
            }
        }

        /// <summary>
        /// Reads elements 1 to 3 because the COM vertex arrays are 1-based.
        /// </summary>
        public static Vec3 GltfVec3(this Array Coords) => new Vec3((float)Coords.GetValue(1), (float)Coords.GetValue(2), (float)Coords.GetValue(3));

        /// <summary>
        /// Copies the 16 values to float in the same order and swaps Y and Z only when asked.
        /// </summary>
        public static float[] GltfMatrix(this double[] a, bool SwapYZ)
        {
            var m = new float[] { (float)a[0], (float)a[1], (float)a[2], (float)a[3], (float)a[4], (float)a[5], (float)a[6], (float)a[7],
                (float)a[8], (float)a[9], (float)a[10], (float)a[11], (float)a[12], (float)a[13], (float)a[14], (float)a[15] };
            return SwapYZ ? Gltf.Utils.SwapMatrixYZ(m) : m;
        }
    }

    public class Instance
    {
        public Instance(InstanceReference Ref, List<Fragment> Mesh)
        {
            Reference = Ref;
            this.Mesh = Mesh;
        }
        public InstanceReference Reference { get; }
        public List<Fragment> Mesh { get; }

        public override string ToString() => string.Format("{0}, {1} Fragment(s), {2}", Reference.Path, Mesh.Count, Reference.Matrix.ConcatenateBase1());

        public string MeshHashes()
        {
            // Returns null when there are no fragments.
            if (Mesh == null || Mesh.Count == 0) return null;
            // The geometry hash joins the triangle keys with '|' within each fragment and '\n'
            // between fragments. The position hash does the same with the fragment matrices, and
            // the two are joined by '@', which Exporter splits on.
            var geometryHash = Utils.Hash(string.Join("\n", Mesh.Select(f => string.Join("|", f.Triangles.Select(t => t.Key)))));
            var positionHash = Utils.Hash(string.Join("\n", Mesh.Select(f => string.Join("|", f.Matrix))));
            return geometryHash + "@" + positionHash;
        }
    }

    public class InstanceReference
    {
        public InstanceReference(string path, string refMeshPath, double[] matrix)
        {
            Path = path;
            Matrix = matrix;
            RefMeshPath = refMeshPath;
            HasMultipleInstances = true;
        }

        /// <summary>
        /// This form leaves Matrix null and marks the reference as single-instance.
        /// </summary>
        public InstanceReference(string path, string refMeshPath)
        {
            Path = path;
            RefMeshPath = refMeshPath;
            HasMultipleInstances = false;
        }

        public bool HasMultipleInstances { get; } = true;

        public string Path { get; }

        public double[] Matrix { get; }
        public string RefMeshPath { get; }

        public override string ToString() => Path + " [" + RefMeshPath + "], " + Matrix.ConcatenateBase1();
    }
}
