/*
 * Helpers for writing glTF geometry. They turn Z-up vectors and matrices into Y-up ones, give
 * vertices and triangles text keys that identify equal ones, and hash text with MD5. BufferBuilder
 * streams indexed primitives into one binary file and records the matching buffer views and
 * accessors. A caller creates a BufferBuilder and calls IndexPrimitive once per primitive. It then
 * reads GetAccessors, GetBufferViews and BufferLength to fill in the glTF JSON, and disposes the
 * builder to close the file. Accessor i always uses buffer view i, and every view refers to buffer
 * 0.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Gltf.Schema;

namespace Gltf
{
    /// <summary>
    /// Turns Navisworks' Z-up coordinates into glTF's Y-up ones: (x, y, z) becomes (x, z, -y).
    /// </summary>
    public static class Utils
    {
        /// <summary>
        /// Example: (1, 2, 3) becomes (1, 3, -2).
        /// </summary>
        public static float[] SwapVectorYZ(float[] v) => new[] { v[0], v[2], -v[1] };

        /// <summary>
        /// The same turn applied to a column-major 4x4 matrix: S·M·Sᵀ, where S is the turn.
        /// </summary>
        public static float[] SwapMatrixYZ(float[] m)
        {
            // Row 1 takes the old z as the new y and row 2 takes minus the old y as the new z, the
            // same turn as SwapVectorYZ.
            var s = new float[,] { { 1, 0, 0, 0 }, { 0, 0, 1, 0 }, { 0, -1, 0, 0 }, { 0, 0, 0, 1 } };
            // Starts zeroed, because the loop below adds into it.
            var r = new float[16];
            for (int row = 0; row < 4; row++)
                for (int col = 0; col < 4; col++)
                    for (int i = 0; i < 4; i++)
                        for (int j = 0; j < 4; j++)
                            r[col * 4 + row] += s[row, i] * m[j * 4 + i] * s[col, j];
            return r;
        }
    }
}

namespace Gltf.Extended
{
    public class Vec3
    {
        public float x, y, z;
        public Vec3(float x, float y, float z) { this.x = x; this.y = y; this.z = z; }
        public float[] ToArray() => new[] { x, y, z };
        /// <summary>
        /// The invariant culture and round-trip "R" format give the same text for equal floats on
        /// any locale, so keys built from it match exactly.
        /// </summary>
        public override string ToString() => string.Format(System.Globalization.CultureInfo.InvariantCulture, "{0:R},{1:R},{2:R}", x, y, z);
    }

    public class Vertex
    {
        public Vec3 position;
        public Vec3 normal;
        /// <summary>
        /// The normal is part of the key, so one position with two normals yields two vertices;
        /// hard edges keep separate normals.
        /// </summary>
        public string Key => normal == null ? position.ToString() : position + "/" + normal;
    }

    public class Triangle
    {
        public Vertex v1, v2, v3;
        public string Key => v1.Key + "|" + v2.Key + "|" + v3.Key;
    }

    /// <summary>Values written under a node's "extras".</summary>
    public class Extras : Dictionary<string, object> { }

    public static class Utils
    {
        /// <summary>MD5 of the text's UTF-8 bytes, as lower-case hex.</summary>
        public static string Hash(string text)
        {
            using (var md5 = MD5.Create())
                return string.Concat(md5.ComputeHash(Encoding.UTF8.GetBytes(text)).Select(b => b.ToString("x2")));
        }
    }

    /// <summary>
    /// Writes primitives into one binary buffer file as they are indexed. Each primitive adds, in
    /// this order, an index accessor, a position accessor and, with normals, a normal accessor,
    /// each with its own buffer view.
    /// </summary>
    public class BufferBuilder : IDisposable
    {
        readonly BinaryWriter _Writer;
        readonly bool _SwapYZ, _Normals;
        readonly List<Accessor> _Accessors = new List<Accessor>();
        readonly List<BufferView> _BufferViews = new List<BufferView>();

        public BufferBuilder(string binPath, bool swapYZ, bool normals)
        {
            // File.Create overwrites any file already at binPath; the writer owns the stream until
            // Dispose.
            _Writer = new BinaryWriter(File.Create(binPath));
            _SwapYZ = swapYZ;
            _Normals = normals;
        }

        /// <summary>
        /// The bytes written so far; every offset below is taken from it.
        /// </summary>
        public int BufferLength => (int)_Writer.BaseStream.Position;

        public Accessor[] GetAccessors() => _Accessors.ToArray();

        public BufferView[] GetBufferViews() => _BufferViews.ToArray();

        /// <summary>
        /// Shared vertices are written once. With a matrix (16 values, translation at 12 to 14)
        /// positions are moved into the world and normals turned with it.
        /// </summary>
        public void IndexPrimitive(List<Triangle> triangles, double[] matrix = null)
        {
            var keys = new Dictionary<string, int>();
            var vertices = new List<Vertex>();
            var indices = new List<int>();
            foreach (var v in triangles.SelectMany(t => new[] { t.v1, t.v2, t.v3 }))
            {
                // Each distinct key gets the next index the first time it is seen. Example:
                // triangles (A,B,C) and (B,D,C) give vertices A,B,C,D and indices 0,1,2,1,3,2.
                if (!keys.TryGetValue(v.Key, out var i)) { keys.Add(v.Key, i = vertices.Count); vertices.Add(v); }
                indices.Add(i);
            }

            var start = BufferLength;
            // Each index is written as a 4-byte uint, so the float data after it stays on a 4-byte
            // boundary.
            foreach (var i in indices) _Writer.Write((uint)i);
            AddAccessor(start, Accessor.ComponentTypeEnum.UNSIGNED_INT, Accessor.TypeEnum.SCALAR, indices.Count, BufferView.TargetEnum.ELEMENT_ARRAY_BUFFER, null);

            WriteVectors(vertices.Select(v => Place(v.position.ToArray(), matrix, true)).ToList());
            // With normals enabled, every vertex must carry a normal.
            if (_Normals) WriteVectors(vertices.Select(v => Place(v.normal.ToArray(), matrix, false)).ToList());
        }

        float[] Place(float[] v, double[] m, bool isPosition)
        {
            if (m != null)
            {
                // w = 1 makes positions take the translation in m[12..14]; normals use w = 0 and
                // ignore it.
                var w = isPosition ? 1 : 0;
                var r = new[]
                {
                    (float)(v[0] * m[0] + v[1] * m[4] + v[2] * m[8] + w * m[12]),
                    (float)(v[0] * m[1] + v[1] * m[5] + v[2] * m[9] + w * m[13]),
                    (float)(v[0] * m[2] + v[1] * m[6] + v[2] * m[10] + w * m[14])
                };
                if (!isPosition)
                {
                    // The matrix can change a normal's length (a 0.001 scale shrinks it), so it is
                    // normalised again; a zero-length result is left as it is.
                    var n = (float)Math.Sqrt(r[0] * r[0] + r[1] * r[1] + r[2] * r[2]);
                    if (n > 0) r = r.Select(c => c / n).ToArray();
                }
                v = r;
            }
            // The axis turn comes after the matrix, so it is applied to world coordinates.
            return _SwapYZ ? Gltf.Utils.SwapVectorYZ(v) : v;
        }

        void WriteVectors(List<float[]> vectors)
        {
            var start = BufferLength;
            foreach (var v in vectors) foreach (var c in v) _Writer.Write(c);
            // Per-component bounds for the accessor; an empty triangle list makes Min throw.
            var min = Enumerable.Range(0, 3).Select(i => vectors.Min(v => v[i])).ToArray();
            var max = Enumerable.Range(0, 3).Select(i => vectors.Max(v => v[i])).ToArray();
            AddAccessor(start, Accessor.ComponentTypeEnum.FLOAT, Accessor.TypeEnum.VEC3, vectors.Count, BufferView.TargetEnum.ARRAY_BUFFER, new[] { min, max });
        }

        void AddAccessor(int start, Accessor.ComponentTypeEnum componentType, Accessor.TypeEnum type, int count, BufferView.TargetEnum target, float[][] bounds)
        {
            // The view spans from start to the current write position.
            _BufferViews.Add(new BufferView { Buffer = 0, ByteOffset = start, ByteLength = BufferLength - start, Target = target });
            // The accessor points at the view just added, so the two lists stay in step.
            _Accessors.Add(new Accessor { BufferView = _BufferViews.Count - 1, ComponentType = componentType, Type = type, Count = count, Min = bounds?[0], Max = bounds?[1] });
        }

        public void Dispose() => _Writer.Dispose();
    }
}
