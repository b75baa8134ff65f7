// Stand-in for Navisworks' COM API interop (Autodesk.Navisworks.Api.Interop.ComApi): the
// interfaces and enums the plug-ins call, as plain .NET types. Arrays handed over (path data,
// matrices, vertex coordinates) are 1-based, as COM SAFEARRAYs are.
using System;
using System.Collections;

namespace Autodesk.Navisworks.Api.Interop.ComApi
{
    [Flags]
    public enum nwEVertexProperty { eCOORD = 0, eNORMAL = 1, eCOLOR = 2, eTEX_COORD = 4 }

    /// <summary>Receives the primitives of a fragment from GenerateSimplePrimitives.</summary>
    public interface InwSimplePrimitivesCB
    {
        void Triangle(InwSimpleVertex v1, InwSimpleVertex v2, InwSimpleVertex v3);
        void Line(InwSimpleVertex v1, InwSimpleVertex v2);
        void Point(InwSimpleVertex v1);
        void SnapPoint(InwSimpleVertex v1);
    }

    public interface InwSimpleVertex
    {
        /// <summary>1-based float array: X, Y, Z in the fragment's local coordinates.</summary>
        object coord { get; }
        /// <summary>1-based float array: the normal's X, Y, Z.</summary>
        object normal { get; }
    }

    public interface InwLTransform3f3
    {
        /// <summary>1-based double array of 16 values, translation at 13 to 15.</summary>
        object Matrix { get; }
    }

    public interface InwOaFragment3
    {
        InwOaPath path { get; }
        InwLTransform3f3 GetLocalToWorldMatrix();
        void GenerateSimplePrimitives(nwEVertexProperty vertexProperties, InwSimplePrimitivesCB callback);
    }

    public interface InwFragments3 : IEnumerable
    {
        int Count { get; }
    }

    public interface InwOaPath
    {
        /// <summary>1-based int array: the item's index path from the model down.</summary>
        Array ArrayData { get; }
        InwFragments3 Fragments();
    }
}
