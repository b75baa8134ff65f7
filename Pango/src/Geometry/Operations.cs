using Pango.Utils;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Pango.Geometry
{
	// math operations on 3D vectors and matrices
	public static class Operations
	{

		// Apply the 4x4 transformation matrix to the 3D vector, with w = 1
		public static double[] Transform(this float[] vec, double[] matrix)
		{
			// Row-vector convention: translation is read from elements 12 to 14, so the matrix is
			// laid out with the translation in its last row.
			return new double[]
			{
			vec[0] * matrix[0] + vec[1] * matrix[4] + vec[2] * matrix[8] + matrix[12],
			vec[0] * matrix[1] + vec[1] * matrix[5] + vec[2] * matrix[9] + matrix[13],
			vec[0] * matrix[2] + vec[1] * matrix[6] + vec[2] * matrix[10] + matrix[14]
			};
		}

		// Apply the 3D translation vector
		public static double[] Translate(this float[] vec, double[] t)
		{
			return new double[]
				{
					vec[0] + t[0],
					vec[1] + t[1],
					vec[2] + t[2]
				};
		}

		// Apply the 4x4 rotation matrix to the 3D vector, with w = 0
		public static double[] Rotate(this float[] vec, double[] matrix)
		{
			// Same layout as Transform, but translation is ignored, which suits directions rather
			// than positions.
			return new double[]
			{
			vec[0] * matrix[0] + vec[1] * matrix[4] + vec[2]*matrix[8],
			vec[0] * matrix[1] + vec[1] * matrix[5] + vec[2]*matrix[9],
			vec[0] * matrix[2] + vec[1] * matrix[6] + vec[2]*matrix[10]
			};
		}

		// Apply the marix scale
		public static double[] Scale(this double[] matrix, double scaleFactor)
		{
			// Changes the array in place and also returns it; callers holding the same array see
			// the scaled values.
			if (scaleFactor != 1)
			{
				matrix[0] *= scaleFactor;
				matrix[1] *= scaleFactor;
				matrix[2] *= scaleFactor;
				matrix[4] *= scaleFactor;
				matrix[5] *= scaleFactor;
				matrix[6] *= scaleFactor;
				matrix[8] *= scaleFactor;
				matrix[9] *= scaleFactor;
				matrix[10] *= scaleFactor;
				// The position is also scaled
				matrix[12] *= scaleFactor;
				matrix[13] *= scaleFactor;
				matrix[14] *= scaleFactor;
			}
			return matrix;
		}

		// Data chart exports
		public static string DataChart2D(this IEnumerable<Line> lines) =>
			string.Join("\n", lines.Select(l => $"{l.V1.Position.Id}\n{l.V2.Position.Id}"));
		// Calculation utilities

		public static double[] DegreeAngles(double[] list, int precision = 3) =>
			list.Select(d => Math.Round((d / System.Math.PI) * 180, precision)).ToArray();	
	}
}
