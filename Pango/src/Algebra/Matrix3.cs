/*
 * Stores a 3×3 matrix as nine named entries and supports products, inversion and conversion back
 * to Euler angles; Euler.Matrix builds the rotation that Euler() decomposes again.
 */
using System;

namespace Pango.Algebra
{
    public struct Matrix3
    {
        // Column major matrix
        //  |R11 R12 R13|
        //  |R21 R22 R23|
        //  |R31 R32 R33|
        public double R11;
        public double R21;
        public double R31;
        public double R12;
        public double R22;
        public double R32;
        public double R13;
        public double R23;
        public double R33;

        /// <summary>
        /// Ordinary matrix product L·R: each entry is a row of L dotted with a column of R, so
        /// operand order matters.
        /// </summary>
        public static Matrix3 operator *(Matrix3 L, Matrix3 R)
        {
            return new Matrix3
            {
                R11 = L.R11 * R.R11 + L.R12 * R.R21 + L.R13 * R.R31,
                R21 = L.R21 * R.R11 + L.R22 * R.R21 + L.R23 * R.R31,
                R31 = L.R31 * R.R11 + L.R32 * R.R21 + L.R33 * R.R31,

                R12 = L.R11 * R.R12 + L.R12 * R.R22 + L.R13 * R.R32,
                R22 = L.R21 * R.R12 + L.R22 * R.R22 + L.R23 * R.R32,
                R32 = L.R31 * R.R12 + L.R32 * R.R22 + L.R33 * R.R32,

                R13 = L.R11 * R.R13 + L.R12 * R.R23 + L.R13 * R.R33,
                R23 = L.R21 * R.R13 + L.R22 * R.R23 + L.R23 * R.R33,
                R33 = L.R31 * R.R13 + L.R32 * R.R23 + L.R33 * R.R33
            };
        }

        /// <summary>
        /// Divides the adjugate by the determinant, expanded along the first row with cofactors a,
        /// d and i; a singular matrix gives det 0 and infinite or NaN entries.
        /// </summary>
        public Matrix3 Inverse()
        {
            double a = R22 * R33 - R32 * R23;
            double b = R12 * R33 - R32 * R13;
            double c = R12 * R23 - R22 * R13;
            double d = R21 * R33 - R31 * R23;
            double e = R11 * R33 - R31 * R13;
            double f = R11 * R23 - R21 * R13;
            double i = R21 * R32 - R31 * R22;
            double k = R11 * R32 - R31 * R12;
            double l = R11 * R22 - R21 * R12;

            double det = R11 * a - R12 * d + R13 * i;

            return new Matrix3
            {
                R11 = a / det,
                R21 = -d / det,
                R31 = i / det,
                R12 = -b / det,
                R22 = e / det,
                R32 = -k / det,
                R13 = c / det,
                R23 = -f / det,
                R33 = l / det
            };
        }

        /// <summary>
        /// Reverses Euler.Matrix: R13 equals sin Ry, while -R23/R33 and -R12/R11 reduce to tan Rx
        /// and tan Rz when cos Ry is nonzero; Atan keeps Rx and Rz between -π/2 and π/2.
        /// </summary>
        public Euler Euler()
        {
            return new Euler
            {
                Rx = Math.Atan(-R23 / R33),
                Ry = Math.Asin(R13),
                Rz = Math.Atan(-R12 / R11)
            };
        }
    }
}
