/*
 * Links a mesh edge to the triangles on either side. The constructor records the first face and
 * its normal. Share adds the neighbouring face and its normal, marks the edge shared, records
 * whether the neighbour lists the ends in the same order, and sets sharpness from the vertex
 * normals. IsTip is worked out lazily from the two face normals against Point.Up, and Share drops
 * the cached value.
 */
using System.Collections.Generic;

namespace Pango.Geometry
{
    public class Edge : Line
    {
        #region Private Fields

        private bool _IsFlip;

        #endregion
        #region Public Fields

        /// <summary>
        /// Holds one face after construction and gains one for each Share call.
        /// </summary>
        public List<Triangle> Faces = new List<Triangle>();

        #endregion
        #region Public Properties

        private bool _IsShared = false;
        private bool? _IsTip = null;
        private bool _IsSharp = true;
        private Point _Normal1;
        private Point _Normal2;

        public bool IsShared => this._IsShared;

        public bool IsOpen => !this._IsShared;

        public bool IsTip
        {
            get
            {
                if (!this._IsTip.HasValue)
                {
                    if (this.IsOpen) this._IsTip = true;
                    else
                    {
                        var n1 = Point.RoundDistance(this._Normal1.Dot(Point.Up));
                        var n2 = Point.RoundDistance(this._Normal2.Dot(Point.Up));
                        // Tip when one rounded upward component is at or above zero and the other
                        // is below it, for example 0.5 and -0.3. When both round to zero, it is a
                        // tip only if the two normals point away from each other.
                        if (n1 >= 0) this._IsTip = n2 < 0 || (n1 == 0 && n2 == 0 && this._Normal1.Dot(this._Normal2) < 0);
                        else if (n2 >= 0) this._IsTip = n1 < 0;
                        else this._IsTip = false;
                    }
                }
                return this._IsTip.Value;
            }
        }

        public bool IsSharp => this._IsSharp;

        public bool IsFlip => this._IsFlip;

        #endregion
        #region Public Constructors

        public Edge(Line l, Triangle Face)
            : base(l.V1, l.V2)
        {
            this._Normal1 = Face.Normal;
            this.Faces.Add(Face);
        }

        #endregion
        #region Public Methods

        public void Share(Line l, Triangle Face)
        {
            this.Faces.Add(Face);
            this._Normal2 = Face.Normal;
            this._IsShared = true;
            // Drops a value that may have been computed with only one face, so the next read uses
            // both normals.
            this._IsTip = null;
            // A flip means both lines start at the same position id, so the two faces run along
            // the edge in the same direction.
            this._IsFlip = this.V1.Position.Id == l.V1.Position.Id;
            // Compares l.V1's normal with this edge's vertex at the same position: V1 when
            // flipped, otherwise V2. Any nonzero angle makes the edge sharp.
            this._IsSharp = (this._IsFlip ? this.V1 : this.V2).Normal.Angle(l.V1.Normal) > 0;
        }

        #endregion
    }
}
