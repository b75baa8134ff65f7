/*
 * Holds three rotation angles in radians, about the X, Y and Z axes, and builds the matching 3×3
 * rotation matrix from them.
 */
using System;

namespace Pango.Algebra
{
    public struct Euler
    {
        public double Rx;
        public double Ry;
        public double Rz;

        /// <summary>
        /// Returns the product Rx·Ry·Rz of the three single-axis rotations; for example, all angles
        /// set to zero give the identity matrix.
        /// </summary>
        public Matrix3 Matrix()
        {
            double cx = Math.Cos(Rx);
            double sx = Math.Sin(Rx);
            double cy = Math.Cos(Ry);
            double sy = Math.Sin(Ry);
            double cz = Math.Cos(Rz);
            double sz = Math.Sin(Rz);

            return new Matrix3
            {
                R11 = cy * cz,
                R21 = (cx * sz) + (cz * sx * sy),
                R31 = (sx * sz) - (cx * cz * sy),
                R12 = -cy * sz,
                R22 = (cx * cz) - (sx * sy * sz),
                R32 = (cz * sx) + (cx * sy * sz),
                R13 = sy,
                R23 = -cy * sx,
                R33 = cx * cy
            };
        }
    }
}
