/*
 * Keeps a set of lines and answers total length, bounding points, centre and elevation queries
 * about them. Point-based answers come from a PointsSet built from this set's lines on first use.
 * Each result is cached on first read, and ClearCache resets all of them.
 */
using Pango.Utils;
using System.Collections.Generic;
using System.Linq;

namespace Pango.Geometry
{
	public class LinesSet : GeometrySet<Line>
	{
		private PointsSet _Points = null;
		/// <summary>
		/// A value of -1 means "not computed yet"; real lengths and elevation spans are never
		/// negative, so they cannot be mistaken for it.
		/// </summary>
		private double _Length = -1;
		/// <summary>
		/// While the set is empty, TopRL and BottomRL stay null, and DeltaRL returns its -1 marker.
		/// </summary>
		private double? _TopRL = null;
		private Point _HighestPoint = null;
		private double? _BottomRL = null;
		private Point _LowestPoint = null;
		private double _DeltaRL = -1;

		public LinesSet() { }
		public LinesSet(Line l)
		{
			Add(l);
		}
		public LinesSet(Line l1, Line l2)
		{
			Add(l1);
			Add(l2);
		}
		public LinesSet(IEnumerable<Line> lines)
		{
			AddRange(lines, true);
		}
		private PointsSet Points { get { if (_Points == null) _Points = new PointsSet(this); return _Points; } }
		public Point LeftBottomMost { get => Points.LeftBottomMost; }
		public Point RightTopMost { get => Points.RightTopMost; }
		public Line LeftRightDiagonal { get => Points.LeftRightDiagonal; }
		public double Length { get { if (_Length == -1) _Length = this.Sum(l => l.Length); return _Length; } }
		public Point Center { get => Points.Center; }
		public double? TopRL
		{
			get
			{
				if (!Empty && _TopRL == null)
					_TopRL = Points.Max(p => p.Z);
				return _TopRL;
			}
		}
		public Point HighestPoint
		{
			get
			{
				if (!Empty && _HighestPoint == null)
					_HighestPoint = Points.Where(p => p.Z >= TopRL).FirstOrDefault();
				return _HighestPoint;
			}
		}
		public double? BottomRL
		{
			get
			{
				if (!Empty && _BottomRL == null)
					_BottomRL = Points.Min(p => p.Z);
				return _BottomRL;
			}
		}
		public Point LowestPoint
		{
			get
			{
				if (!Empty && _LowestPoint == null)
					_LowestPoint = Points.Where(p => p.Z <= BottomRL).FirstOrDefault();
				return _LowestPoint;
			}
		}
		public double DeltaRL
		{
			get
			{
				if (!Empty && _DeltaRL == -1)
					_DeltaRL = (double)TopRL - (double)BottomRL;
				return _DeltaRL;
			}
		}


		public override void ClearCache()
		{
			_Length = -1;
			_Points = null;
			_TopRL = null;
			_HighestPoint = null;
			_BottomRL = null;
			_LowestPoint = null;
			_DeltaRL = -1;
		}
	}
}
