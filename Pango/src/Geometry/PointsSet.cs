/*
 * Keeps a set of points and caches its extreme points, the diagonal between them and the mean
 * centre. The diagonal depends on both extremes. ClearCache resets every cached value.
 */
using Pango.Utils;
using System.Collections.Generic;
using System.Linq;

namespace Pango.Geometry
{
	public class PointsSet : GeometrySet<Point>
	{
		private Point _LeftBottomMost = null;
		private Point _RightTopMost = null;
		private Line _LeftRightDiagonal = null;
		private Point _Center = null;
		public PointsSet() { }
		public PointsSet(Point p)
		{
			Add(p);
		}
		public PointsSet(Point p1, Point p2)
		{
			Add(p1);
			Add(p2);
		}
		public PointsSet(Line l)
		{
			AddRange(l.Points, true);
		}
		public PointsSet(Line l1, Line l2)
		{
			AddRange(l1.Points, true);
			AddRange(l2.Points, true);
		}
		public PointsSet(IEnumerable<Point> points)
		{
			AddRange(points, true);
		}
		public PointsSet(IEnumerable<Line> lines)
		{
			AddRange(lines.SelectMany(l => l.Points), true);
		}

		public override void ClearCache()
		{
			_LeftBottomMost = null;
			_RightTopMost = null;
			_LeftRightDiagonal = null;
			_Center = null;
		}
		public Point LeftBottomMost
		{
			get
			{
				if (_LeftBottomMost == null)
				{
					// The seed has X at double.MaxValue, so any real point replaces it. An empty
					// set returns this seed point.
					Point lb = new Point(double.MaxValue, 0, 0);
					foreach (var p in this)
						if (p.X < lb.X || (p.X == lb.X && p.Y < lb.Y))
							lb = p;
					_LeftBottomMost = lb;
				}
				return _LeftBottomMost;
			}
		}
		public Point RightTopMost
		{
			get
			{
				if (_RightTopMost == null)
				{
					// Mirrors LeftBottomMost: largest X wins, then largest Y among equal X. An
					// empty set returns the seed.
					Point rt = new Point(double.MinValue, 0, 0);
					foreach (var p in this)
						if (p.X > rt.X || (p.X == rt.X && p.Y > rt.Y))
							rt = p;
					_RightTopMost = rt;
				}
				return _RightTopMost;
			}
		}
		public Line LeftRightDiagonal
		{
			get
			{
				if (_LeftRightDiagonal == null)
					_LeftRightDiagonal = new Line(LeftBottomMost, RightTopMost);
				return _LeftRightDiagonal;
			}
		}
		public Point Center
		{
			get
			{
				if (_Center == null)
					_Center = this.Aggregate((p1, p2) => p1 + p2) / Count;
				return _Center;
			}
		}
	}
}
