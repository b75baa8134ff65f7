/*
 * Derives and caches geometry for a set of triangles: vertices keyed by position id, an index of
 * edges built from the triangle lines, connected clusters, a flat outline, main dimensions,
 * elevation extremes, area, volume and centres of gravity. Each derived value is computed on first
 * access and kept in a field that ClearCache resets. Edge analysis builds the index, flips faces
 * whose flip edges outnumber their other edges, then rebuilds the index. The outline is traced in
 * the XY plane around the surface centre of gravity, and Outline and Outlines turn it into WKT
 * text, optionally dropping points within a sag tolerance.
 */
using Autodesk.Navisworks.Api;
using Pango.UI;
using Pango.Utils;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Pango.Geometry
{
    public class TrianglesSet : GeometrySet<Triangle>
    {
        /// <summary>
        /// Passed unchanged to every TrianglesSet this class creates: clusters, up faces and planar
        /// faces.
        /// </summary>
        readonly double _Scale;
        /// <summary>
        /// Wall-clock limit for the outline walk in __ComputeOutline; once reached, the outline
        /// becomes the XY bounding rectangle.
        /// </summary>
        const int OUTLINE_MAX_SECONDS = 180;
        const double OUTLINE_MIN_AREA = 0.025;

        TrianglesSet[] _Clusters;

        /// <summary>
        /// Used by MainDimensionsEdges: two sharp edges count as one dimension when they are
        /// parallel or opposite within 0.1 rad and their lengths differ by at most 0.05; no more
        /// than DIM_MAX are kept.
        /// </summary>
        public const double TOLERANCE_DIM_ANGLE = 0.1;
        public const double TOLERANCE_DIM_LENGTH = 0.05;
        public const int DIM_MAX = 12;

        public TrianglesSet(double Scale) { _Scale = Scale; }
        public TrianglesSet(IEnumerable<Triangle> items, double Scale) { _Scale = Scale; AddRange(items, false); }

        /// <summary>
        /// Returns each cached value to its "not computed" marker: null for references, -1 for the
        /// numeric caches, and double.MaxValue for the kept-sag minimum, so the next getter call
        /// recomputes it.
        /// </summary>
        public override void ClearCache()
        {
            _SurfaceCoG = null;
            _SolidCoG = null;
            _VerticesCenter = null;

            _EdgesIndex = null;
            _OpenEdges = null;
            _SharpEdges = null;
            _FlipEdges = null;
            _TipEdges = null;
            _Splinters = null;

            _OutlineEdges = null;
            _OutlinePoints = null;
            _IsOutlineClosed = null;
            _Outline = null;
            _ProjectionEdges = null;
            // These lists are cleared rather than nulled because their getters call ToArray on
            // them without a null check.
            _OptimizedOutlineEdges.Clear();
            _OutlineSkipped.Clear();
            // Sentinels chosen so the first real comparison in Outline replaces them.
            _OutlineKeptMin = double.MaxValue;
            _OutlineSkippedMax = -1;

            _Area = -1;
            _Volume = -1;
            _UpFaces = null;
            _AreaPlanar = -1;
            _Vertices = null;

            _TopRL = null;
            _BottomRL = null;
            _DeltaRL = -1;

            _Clusters = null;

            _MainDimensionsEdges = null;
        }

        /// <summary>
        /// Keeps one Point per Position.Id, the first one met, and returns a fresh array on each
        /// call.
        /// </summary>
        Dictionary<string, Point> _Vertices = null; public Point[] Vertices { get { if (_Vertices == null) ComputeVertices(); return _Vertices?.Select(v => v.Value).ToArray(); } }

        void ComputeVertices()
        {
            _Vertices = new Dictionary<string, Point>();
            foreach (Triangle t in this)
                foreach (Vertex v in t.Vertices)
                    if (!_Vertices.ContainsKey(v.Position.Id))
                        _Vertices.Add(v.Position.Id, v.Position);
        }

        Dictionary<string, Edge> _EdgesIndex = null;
        /// <summary>
        /// Edges keyed by Line.Key; a line shared by two triangles maps to a single Edge that
        /// records both faces.
        /// </summary>
        Dictionary<string, Edge> EdgesIndex { get { if (_EdgesIndex == null) _EdgesIndex = AnalyseEdges(); return _EdgesIndex; } }

        public Edge[] Edges => EdgesIndex?.Select(e => e.Value).ToArray();

        /// <summary>
        /// Builds the index, wraps every triangle in a Face judged against that first index, flips
        /// the faces that need it, and rebuilds the index only if at least one face was flipped.
        /// </summary>
        Dictionary<string, Edge> AnalyseEdges()
        {
            Dictionary<string, Edge> results = GetEdges();
            List<Face> toFlip = this.Select(t => new Face(t, results)).Where(t => t.ShouldFlip).ToList();
            if (toFlip.Count > 0)
            {
                for (int i = 0; i < toFlip.Count; i++)
                {
                    Triangle t = toFlip[i].Triangle;
                    // Skips triangles that an earlier Flip call already turned while spreading
                    // across their connected patch.
                    if (!t.IsFlipped && toFlip[i].ShouldFlip)
                        Flip(t, results);
                }
                // Rebuilt after flipping so the returned index is based on the new orientations.
                results = GetEdges();
            }
            return results;
        }

        /// <summary>
        /// Pairs a triangle with its indexed edges; lines below accuracy are not in the index, so
        /// Edges can hold fewer than three.
        /// </summary>
        class Face
        {
            public Triangle Triangle;
            public Edge[] Edges;

            public Face(Triangle t, Dictionary<string, Edge> edges)
            {
                Triangle = t;
                Edges = t.Lines.Where(l => edges.ContainsKey(l.Key))
                    .Select(l => edges[l.Key]).ToArray();
            }

            public int FlippedEdges => Edges.Count(e => e.IsFlip);
            public int OpenEdges => Edges.Count(e => e.IsOpen);
            /// <summary>
            /// True when flip edges outnumber the remaining non-open, non-flip edges. With 2 flip
            /// edges and 0 open, 2 &gt; 1 gives true; with 1 flip and 1 open, 1 &gt; 1 gives false.
            /// </summary>
            public bool ShouldFlip => FlippedEdges > (3 - OpenEdges - FlippedEdges);
        }

        /// <summary>
        /// Clears _EdgesIndex, then creates an Edge for the first triangle that has a given line
        /// key and calls Share for every later triangle with the same key.
        /// </summary>
        Dictionary<string, Edge> GetEdges()
        {
            ResetAnalysis();
            Dictionary<string, Edge> results = new Dictionary<string, Edge>();
            foreach (Triangle t in this)
            {
                // Lines below accuracy are left out, so degenerate sides never create or join
                // edges.
                List<Line> elements = t.Lines.Where(x => !x.IsBelowAccuracy).ToList();
                foreach (Line line in elements)
                {
                    if (!results.ContainsKey(line.Key))
                        results.Add(line.Key, new Edge(line, t));
                    else results[line.Key].Share(line, t);
                }
            }
            return results;
        }

        /// <summary>
        /// Walks outward from t across shared, non-flip edges and collects each reached triangle
        /// once in marked. It then flips them all together, so the patch reached from t turns as
        /// one unit.
        /// </summary>
        void Flip(Triangle t, Dictionary<string, Edge> edges)
        {
            Dictionary<string, Triangle> marked = new Dictionary<string, Triangle> { { t.Key, t } };
            List<Line> toAdd = t.Lines.ToList();
            // toAdd grows inside the loop, so it is walked by index to visit the lines that are
            // added along the way.
            for (int i = 0; i < toAdd.Count; i++)
            {
                Line el = toAdd[i];
                if (edges.TryGetValue(el.Key, out Edge cur))
                    if (cur.IsShared && !cur.IsFlip)
                    {
                        foreach (Triangle tr in cur.Faces)
                            if (!t.IsFlipped && !marked.ContainsKey(tr.Key))
                            {
                                toAdd.AddRange(tr.Lines);
                                marked.Add(tr.Key, tr);
                            }
                    }
            }
            foreach (KeyValuePair<string, Triangle> toDo in marked)
                toDo.Value.Flip();
        }

        void ResetAnalysis()
        {
            _EdgesIndex = null;
        }

        /// <summary>
        /// Each getter caches an array on first use and returns a copy, so callers cannot change
        /// the cache.
        /// </summary>
        Line[] _OpenEdges = null; public Line[] OpenEdges { get { if (_OpenEdges == null) _OpenEdges = Edges.Where(e => e.IsOpen).ToArray(); return _OpenEdges.ToArray(); } }
        Line[] _TipEdges = null; public Line[] TipEdges { get { if (_TipEdges == null) _TipEdges = Edges.Where(e => e.IsTip).ToArray(); return _TipEdges.ToArray(); } }
        Line[] _FlipEdges = null; public Line[] FlipEdges { get { if (_FlipEdges == null) _FlipEdges = Edges.Where(e => e.IsFlip).ToArray(); return _FlipEdges?.ToArray(); } }
        Line[] _SharpEdges = null; public Line[] SharpEdges { get { if (_SharpEdges == null) _SharpEdges = Edges.Where(e => e.IsSharp).ToArray(); return _SharpEdges.ToArray(); } }

        /// <summary>
        /// Traced only for a non-empty set; otherwise null is returned.
        /// </summary>
        Line[] _OutlineEdges = null; public Line[] OutlineEdges { get { if (_OutlineEdges == null && Count > 0) __ComputeOutline(); return _OutlineEdges?.ToArray(); } }

        /// <summary>
        /// Takes the start point of each outline edge and adds the final end point only for an open
        /// outline, so a closed loop of n edges gives n points with the first not repeated.
        /// </summary>
        Point[] _OutlinePoints = null; public Point[] OutlinePoints { get { if (_OutlinePoints == null && !OutlineEdges.IsNullOrEmpty()) { List<Point> pts = OutlineEdges.Select(e => e.V1.Position).ToList(); if (!IsOutlineClosed) pts.Add(OutlineEdges.Last().V2.Position); _OutlinePoints = pts.ToArray(); } return _OutlinePoints?.ToArray(); } }

        bool? _IsOutlineClosed = null; public bool IsOutlineClosed
        {
            get
            {
                if (OutlineEdges.IsNullOrEmpty()) return false;
                // The outline is closed when the first edge starts at the same position id where
                // the last edge ends.
                if (!_IsOutlineClosed.HasValue) _IsOutlineClosed = OutlineEdges[0].V1.Position.Id == OutlineEdges.Last().V2.Position.Id;
                return _IsOutlineClosed.Value;
            }
        }

        bool _IsOutlineBelowArea = false; public bool IsOutlineBelowArea => _IsOutlineBelowArea;
        /// <summary>
        /// Set by __ComputeOutline when it fell back to the bounding rectangle.
        /// </summary>
        bool _IsOutlineTimeout = false; public bool IsOutlineTimeout => _IsOutlineTimeout;

        /// <summary>
        /// Tip edges, or all edges when there are no tips, flattened and placed at the height of
        /// the surface centre of gravity; filled as a side effect of __ComputeOutline.
        /// </summary>
        public Line[] _ProjectionEdges = null; public Line[] ProjectionEdges { get { if (_ProjectionEdges == null) __ComputeOutline(); return _ProjectionEdges.ToArray(); } }
        PolygonFormatter _OutlineOpt = null;
        string _Outline = null;
        /// <summary>
        /// These four fields hold the results of the latest sag simplification done in Outline.
        /// </summary>
        List<Line> _OptimizedOutlineEdges = new List<Line>();
        List<Line> _OutlineSkipped = new List<Line>();
        double _OutlineSkippedMax = -1;
        double _OutlineKeptMin = double.MaxValue;

        /// <summary>
        /// Traces the outer boundary of the flattened edges by walking from the lowest point and
        /// taking, at each vertex, the smallest turn from the reversed incoming edge, until the
        /// walk returns to the start or finds no more edges.
        /// </summary>
        void __ComputeOutline()
        {
            if (Empty) return;

            // Edges are shifted so the surface centre of gravity sits at the origin and are placed
            // at height 0 before the walk.
            Point shiftToZero = SurfaceCoG * -1;
            LinesIndex index = new LinesIndex(Edges.Where(e => e.IsTip).Select(e => e.TranslateInZPlane(shiftToZero, 0)));
            // Falls back to every edge when the set has edges but none of them is a tip edge.
            if (Edges.Length > 0 && index.IsNullOrEmpty())
                index = new LinesIndex(Edges.Select(e => e.TranslateInZPlane(shiftToZero, 0)));
            _ProjectionEdges = index.Select(e => e.TranslateInZPlane(SurfaceCoG, SurfaceCoG.Z)).ToArray();

            // Starts at the lowest Y, with the lowest X on ties, and uses a made-up previous edge
            // arriving along +X so the first turn has a direction to measure from.
            Point refPoint = __MinYX(index);
            Point refPos = new Point(refPoint.X, refPoint.Y, 0);
            Line prevEdge = new Line(refPos - new Point(1, 0, 0), refPos);
            // Allows 10 steps per indexed line, capped by MaxAuditIterations when that is set. For
            // example, 50 lines give 500 steps, or 20 if MaxAuditIterations is 20.
            int maxIter = _MaxAuditIterations == -1 ? 10 * index.Count : Math.Min(_MaxAuditIterations, 10 * index.Count);
            List<Line> outline = new List<Line>();
            int iterCount = 1;

            DateTime start = DateTime.Now;

            do
            {
                prevEdge = __NextEdge(prevEdge, index, iterCount == _MaxAuditIterations);
                if (prevEdge != null)
                    outline.Add(prevEdge);

                iterCount++;

                // When the step limit or the time limit is hit, the partial walk is replaced by
                // the four sides of the XY bounding box, ordered min, +X corner, max, +Y corner.
                if (iterCount == maxIter || (DateTime.Now - start).TotalSeconds >= OUTLINE_MAX_SECONDS)
                {
                    double[] bounds = __XYBounds(index);
                    Point min = new Point(bounds[0], bounds[2], 0);
                    Point pX = new Point(bounds[1], bounds[2], 0);
                    Point max = new Point(bounds[1], bounds[3], 0);
                    Point pY = new Point(bounds[0], bounds[3], 0);
                    outline.Clear();
                    outline.Add(new Line(min, pX));
                    outline.Add(new Line(pX, max));
                    outline.Add(new Line(max, pY));
                    outline.Add(new Line(pY, min));
                    _IsOutlineTimeout = true;
                    break;
                }
            }
            while (prevEdge != null && prevEdge.V2.Position.Id != refPos.Id);

            // Moves the outline back to the centre of gravity, at its height.
            _OutlineEdges = outline.Select(e => e.TranslateInZPlane(SurfaceCoG, SurfaceCoG.Z)).ToArray();

        }

        /// <summary>
        /// Because min starts at Y = double.MaxValue, the first point replaces it; for an empty
        /// index the result stays (0, MaxValue, 0).
        /// </summary>
        Point __MinYX(LinesIndex index)
        {
            Point min = new Point(0, double.MaxValue, 0);
            foreach (Line l in index)
                foreach (Point p in l.Points)
                {
                    if (p.Y > min.Y) continue;
                    else if (p.Y < min.Y) min = p;
                    else if (p.X < min.X) min = p;
                }
            return min;
        }

        /// <summary>
        /// Returns the bounds in the order xMin, xMax, yMin, yMax, which __ComputeOutline relies
        /// on.
        /// </summary>
        double[] __XYBounds(LinesIndex index)
        {
            double xMin = double.MaxValue;
            double xMax = double.MinValue;
            double yMin = double.MaxValue;
            double yMax = double.MinValue;

            foreach (Line l in index)
                foreach (Point p in l.Points)
                {
                    if (p.X < xMin) xMin = p.X;
                    if (p.X > xMax) xMax = p.X;
                    if (p.Y < yMin) yMin = p.Y;
                    if (p.Y > yMax) yMax = p.Y;
                }
            return new double[] { xMin, xMax, yMin, yMax };
        }

        /// <summary>
        /// Among the lines leaving the end of the previous edge, picks the one with the smallest
        /// angle to the reversed previous edge, measured about Point.Up. The chosen line is trimmed
        /// and removed from the index so it cannot be walked again. Returns null when nothing
        /// leaves that point.
        /// </summary>
        Line __NextEdge(Line previousEdge, LinesIndex index, bool isLastAuditStep = false)
        {
            Point from = previousEdge.V2.Position;
            double minAngle = 42;
            if (!index.HasLinesFrom(from)) return null;
            Line selectedLine = null;
            Line reversedPrevEdge = new Line(previousEdge.V2, previousEdge.V1);
            List<Line> curves = index.GetLinesFrom(from);
            foreach (Line l in curves)
            {
                double curAngle = reversedPrevEdge.Angle(l, Point.Up);
                if (curAngle < minAngle)
                {
                    selectedLine = l;
                    minAngle = curAngle;
                }
            }
            selectedLine = index.Trim(selectedLine);
            index.Remove(selectedLine);
            return selectedLine;
        }

        public Line[] OptimizedOutlineEdges => _OptimizedOutlineEdges.ToArray();
        public Line[] OutlineSkipped => _OutlineSkipped.ToArray();
        public double OutlineSkippedMax => _OutlineSkippedMax;
        public double OutlineKeptMin => _OutlineKeptMin;

        /// <summary>
        /// Returns cached WKT when the formatter equals the clone stored on the last run; otherwise
        /// rebuilds it and resets the sag statistics.
        /// </summary>
        public string Outline(PolygonFormatter format)
        {
            if (Empty) return null;
            if (_Outline != null && Equals(format, _OutlineOpt))
                return _Outline;
            // Sets below the formatter's minimum area are written as a single POINT at the surface
            // centre of gravity.
            if (format.ScaleArea(AreaUp) < format.MinimumArea)
                _Outline = $"POINT ({format.PrintPoint(SurfaceCoG)})";
            else if (!OutlineEdges.IsNullOrEmpty())
            {
                List<Point> outline;
                List<Point> pts = OutlineEdges.Select(e => e.V1.Position).ToList();
                // For a closed outline the first point is added again to close the ring; for an
                // open one the last edge's end point is added.
                pts.Add(IsOutlineClosed ? pts.First() : OutlineEdges.Last().V2.Position);
                _OutlineSkipped.Clear();
                _OptimizedOutlineEdges.Clear();
                _OutlineKeptMin = double.MaxValue;
                _OutlineSkippedMax = -1;
                // Exact mode or a non-positive sag keeps every point and every outline edge.
                if (format.SagMethod == PolygonOptimization.Exact || format.MaxSag <= 0)
                {
                    _OptimizedOutlineEdges.AddRange(OutlineEdges);
                    outline = pts;
                }
                else
                {
                    outline = new List<Point> { pts.First() };
                    int count = pts.Count();
                    // In explicit mode MaxSag is a length; otherwise it is a percentage of the
                    // mean edge length. For example, MaxSag 5 with a mean length of 2 gives 0.1.
                    double maxSag = format.SagMethod == PolygonOptimization.OptimizedExplicit ? format.MaxSag : format.MaxSag / 100 * OutlineEdges.Average(e => e.Length);
                    for (int i = 1; i < count; i++)
                    {
                        double sagMax = -1;
                        Point skMin = pts[i - 1];
                        Point skMax = pts[i];
                        Point ptNext = i + 1 < count ? pts[i + 1] : null;
                        List<Point> skip = new List<Point> { skMax };
                        // Greedily stretches the chord from skMin forward as long as every point
                        // passed over stays within maxSag of it; each point swallowed advances i.
                        while (ptNext != null && (sagMax = __CanSkipBelowSag(skMin, skip, ptNext, maxSag)) <= maxSag)
                        {
                            if (sagMax > _OutlineSkippedMax) _OutlineSkippedMax = sagMax;
                            skip.Add(ptNext);
                            skMax = ptNext;
                            i += 1;
                            ptNext = i + 1 < count ? pts[i + 1] : null;
                        }
                        // Records the smallest sag that stopped a chord, counted only if it
                        // exceeds the largest sag that was skipped.
                        if (sagMax > _OutlineSkippedMax && sagMax < _OutlineKeptMin) _OutlineKeptMin = sagMax;
                        Line seg = new Line(skMin, skMax);
                        // For each swallowed point, stores its perpendicular to the final chord,
                        // which shows where points were dropped.
                        if (skip.Count > 1) _OutlineSkipped.AddRange(skip.Take(skip.Count - 1).Select(p => seg.Perpendicular(p, true)));
                        _OptimizedOutlineEdges.Add(seg);
                        outline.Add(skMax);
                    }
                }
                _Outline = format.PrintPolygon(outline);
                _Outline = IsOutlineClosed ? $"POLYGON (( {_Outline} ))" : $"LINESTRING ( {_Outline} )";
                // Stored as a clone so the cache check compares against the settings as they were,
                // even if the caller changes format later.
                _OutlineOpt = format.Clone();
            }
            return _Outline;
        }

        Triangle[] _Splinters = null; public Triangle[] Splinters { get { if (_Splinters == null) _Splinters = Items.Where(t => t.IsBelowAccuracy).ToArray(); return _Splinters.ToArray(); } }

        string _Outlines = null;
        PolygonFormatter _OutlinesOpt = null;
        /// <summary>
        /// Joins the WKT of every qualifying cluster with MultiWKT and caches the result against a
        /// clone of the formatter.
        /// </summary>
        public string Outlines(PolygonFormatter format)
        {
            if (Empty) return null;
            if (_Outlines == null || !Equals(format, _OutlinesOpt))
            {
                IEnumerable<string> outlines = ClustersOutlines(format);
                _Outlines = outlines.MultiWKT();
                _OutlinesOpt = format.Clone();
            }
            return _Outlines;
        }

        public IEnumerable<string> ClustersOutlines(PolygonFormatter format)
        {
            if (Empty) return null;
            // Only clusters whose up-facing area passes the formatter's threshold and that produce
            // an outline are kept; returns null when none qualify.
            TrianglesSet[] clusters = Clusters.Where(c => format.IsAreaAboveThreshold(c.AreaUp) && !c.OutlineEdges.IsNullOrEmpty()).ToArray();
            if (clusters.IsNullOrEmpty()) return null;
            return clusters.Select(c => c.Outline(format));
        }

        /// <summary>
        /// The sag of a point is its distance from the line from→to, computed as sin(angle) ×
        /// |from−pt|. For from (0,0), to (10,0) and pt (5,1): length ≈ 5.10 and sin ≈ 0.196, so the
        /// sag is 1. The loop stops at the first point over threshold.
        /// </summary>
        static double __CanSkipBelowSag(Point from, IEnumerable<Point> toSkip, Point to, double threshold)
        {
            Line refLine = new Line(from, to);
            double maxSag = -1;
            foreach (Point pt in toSkip)
            {
                Line curLine = new Line(from, pt);
                double angle = refLine.Angle(curLine);
                double curSag = Math.Sin(angle) * curLine.Length;
                if (curSag > maxSag) maxSag = curSag;
                if (curSag > threshold) break;
            }
            return maxSag;
        }

        public TrianglesSet[] Clusters { get { if (_Clusters == null) _Clusters = GetClusters(); return _Clusters; } }
        /// <summary>
        /// Each triangle not already in a cluster seeds a new cluster grown by GetCluster, so each
        /// triangle ends up in exactly one cluster.
        /// </summary>
        TrianglesSet[] GetClusters()
        {
            List<TriangleIndex> clusters = new List<TriangleIndex>();
            foreach (Triangle t in this)
            {
                if (!clusters.Any(c => c.Includes(t)))
                {
                    clusters.Add(GetCluster(t));
                }
            }
            return clusters.Select(c => new TrianglesSet(c, _Scale)).ToArray();
        }

        /// <summary>
        /// Flood fill: indices grows as neighbours are merged in, and counter walks it until every
        /// member has been expanded.
        /// </summary>
        TriangleIndex GetCluster(Triangle t)
        {
            TriangleIndex indices = new TriangleIndex { t };
            int counter = 0;
            while (counter < indices.Count)
            {
                Triangle t1 = indices[counter++];
                indices.Merge(GetNeighbours(t1));
            }
            return indices;
        }

        /// <summary>
        /// Neighbours are the other faces on each indexed edge of t; lines missing from the index
        /// add none.
        /// </summary>
        List<Triangle> GetNeighbours(Triangle t)
        {
            List<Triangle> neighbours = new List<Triangle>();
            foreach (Line l in t.Lines)
            {
                string k = l.Key;
                if (EdgesIndex.ContainsKey(k))
                    neighbours.AddRange(EdgesIndex[k].Faces.Where(f => f != t));
            }
            return neighbours;
        }

        Edge[] _MainDimensionsEdges = null;

        /// <summary>
        /// Walks sharp edges from longest to shortest and keeps each one that does not match an
        /// already kept edge within the angle and length tolerances, stopping at DIM_MAX.
        /// </summary>
        public Edge[] MainDimensionsEdges
        {
            get
            {
                if (_MainDimensionsEdges == null)
                {
                    List<Edge> clean = new List<Edge>();
                    foreach (Edge item in SharpEdges.OrderByDescending(l => l.Length))
                    {
                        Edge group = null;
                        foreach (Edge l in clean)
                        {
                            double a = item.Angle(l);
                            if ((a <= TOLERANCE_DIM_ANGLE || Math.PI - a <= TOLERANCE_DIM_ANGLE) && Math.Abs(item.Length - l.Length) <= TOLERANCE_DIM_LENGTH)
                            { group = l; break; }
                        }
                        if (group == null)
                            clean.Add(item);
                        if (clean.Count == DIM_MAX) break;
                    }
                    _MainDimensionsEdges = clean.ToArray();
                }
                return _MainDimensionsEdges;
            }
        }

        /// <summary>
        /// Lists the kept dimension lengths, scaled and formatted, joined with the formatter's
        /// point separator.
        /// </summary>
        public string MainDimensions(PolygonFormatter formatter) => string.Join(formatter.PointsSeparator, MainDimensionsEdges.Select(l => formatter.ScaleLength(l.Length).ToString(formatter.Format)));

        /// <summary>
        /// TopRL and BottomRL are the highest and lowest vertex Z; they stay null for an empty set.
        /// </summary>
        double? _TopRL = null; public double? TopRL { get { if (!Empty && _TopRL == null) _TopRL = Vertices.Max(p => p.Z); return _TopRL; } }
        Point _HighestPoint = null;
        /// <summary>
        /// Returns the first vertex whose Z reaches TopRL.
        /// </summary>
        public Point HighestPoint { get { if (!Vertices.IsNullOrEmpty() && _HighestPoint == null) _HighestPoint = Vertices.Where(p => p.Z >= TopRL).FirstOrDefault(); return _HighestPoint; } }
        double? _BottomRL = null; public double? BottomRL { get { if (!Empty && _BottomRL == null) _BottomRL = Vertices.Min(p => p.Z); return _BottomRL; } }
        Point _LowestPoint = null;
        public Point LowestPoint { get { if (!Vertices.IsNullOrEmpty() && _LowestPoint == null) _LowestPoint = Vertices.Where(p => p.Z <= BottomRL).FirstOrDefault(); return _LowestPoint; } }
        /// <summary>
        /// Height span of the set, TopRL − BottomRL.
        /// </summary>
        double _DeltaRL = -1; public double DeltaRL { get { if (!Empty && _DeltaRL == -1) _DeltaRL = TopRL.Value - BottomRL.Value; return _DeltaRL; } }

        double _Area = -1; public double Area { get { if (!Empty && _Area == -1) _Area = this.Sum(t => t.Area); return _Area; } }
        /// <summary>
        /// Sums the signed tetrahedron volumes of all triangles relative to the first vertex; the
        /// sign follows the face orientation set by edge analysis.
        /// </summary>
        double _Volume = -1; public double Volume
        {
            get
            {
                if (!Empty && _Volume == -1)
                {
                    Point pref = this.First().V1.Position;
                    _Volume = this.Sum(t => t.SignedVolume(pref));
                }
                return _Volume;
            }
        }

        TrianglesSet _UpFaces = null;
        /// <summary>
        /// Faces whose normal is within π/2 − 0.1 rad of up; if none exist, faces tilted more than
        /// π/2 + 0.1 rad from up are used instead.
        /// </summary>
        public TrianglesSet UpFaces
        {
            get
            {
                if (!Empty && _UpFaces == null)
                {
                    double limit = Math.PI / 2 - 0.1;
                    _UpFaces = new TrianglesSet(this.Where(t => t.Normal.AngleUp < limit), _Scale);
                    if (_UpFaces.IsNullOrEmpty())
                    {
                        limit = Math.PI / 2 + 0.1;
                        _UpFaces = new TrianglesSet(this.Where(t => t.Normal.AngleUp > limit), _Scale);
                    }
                }
                return _UpFaces;
            }
        }
        /// <summary>
        /// Returns -1 when UpFaces is null, which happens for an empty set.
        /// </summary>
        public double AreaUp { get { if (UpFaces == null) return -1; return UpFaces.Area; } }

        TrianglesSet _PlanarFaces = null;
        public TrianglesSet PlanarFaces
        {
            get
            {
                if (!Empty && _PlanarFaces == null)
                {
                    // Up faces are projected flat at the height of their own surface centre of
                    // gravity.
                    Point cos = UpFaces.SurfaceCoG;
                    _PlanarFaces = new TrianglesSet(UpFaces.Select(f => f.ProjectZ(cos.Z)), _Scale);
                }
                return _PlanarFaces;
            }
        }
        double _AreaPlanar = -1;
        /// <summary>
        /// Sum of the planar areas of the up faces, cached with -1 as its "not computed" marker.
        /// </summary>
        public double AreaPlanar { get { if (UpFaces != null && _AreaPlanar == -1) _AreaPlanar = UpFaces.Sum(f => f.PlanarArea); return _AreaPlanar; } }

        /// <summary>
        /// Plain average of the deduplicated vertices, used as the centre when the area is zero.
        /// </summary>
        Point _VerticesCenter = null; public Point VerticesCenter { get { if (!Empty && _VerticesCenter == null) _VerticesCenter = Vertices.Aggregate((p1, p2) => p1 + p2) / Vertices.Count(); return _VerticesCenter; } }
        Point _SurfaceCoG = null;
        /// <summary>
        /// Area-weighted mean of the triangle centroids. For areas 1 and 3 with centroids at x = 0
        /// and x = 4, this gives x = (0 + 12) / 4 = 3.
        /// </summary>
        public Point SurfaceCoG
        {
            get
            {
                if (!Empty && _SurfaceCoG == null)
                {
                    if (Area == 0)
                        _SurfaceCoG = new Point(VerticesCenter);
                    else
                    {
                        Point cog = new Point(0, 0, 0);
                        foreach (Triangle t in this)
                        {
                            cog += t.CoG.Position * t.Area;
                        }
                        _SurfaceCoG = cog / Area;
                    }
                }
                return _SurfaceCoG;
            }
        }
        Point _SolidCoG = null;
        /// <summary>
        /// Weights each tetrahedron from SurfaceCoG by its signed volume; falls back to SurfaceCoG
        /// when Volume is zero, which would otherwise divide by zero.
        /// </summary>
        public Point SolidCoG
        {
            get
            {
                if (!Empty && _SolidCoG == null)
                {
                    if (Volume == 0)
                        _SolidCoG = new Point(SurfaceCoG);
                    else
                    {
                        Point cog = new Point(0, 0, 0);
                        foreach (Triangle t in this)
                            cog += t.TetrahedronCoG(SurfaceCoG) * t.SignedVolume(SurfaceCoG);
                        _SolidCoG = cog / Volume;
                    }
                }
                return _SolidCoG;
            }
        }

        // AUDIT

        int _MaxAuditIterations = -1; public int MaxAuditIterations { get => _MaxAuditIterations; set { _MaxAuditIterations = value; ClearAuditGeometry(); } }

        /// <summary>
        /// Reset by ClearAuditGeometry whenever MaxAuditIterations is set.
        /// </summary>
        List<RenderBatch> _AuditGeometry = new List<RenderBatch>();
        /// <summary>
        /// When the list is empty, reading it runs __ComputeOutline again before returning a copy.
        /// </summary>
        public RenderBatch[] AuditGeometry
        {
            get
            {
                if (_AuditGeometry == null || _AuditGeometry.Count == 0)
                    __ComputeOutline();
                return _AuditGeometry?.ToArray();
            }
        }

        /// <summary>
        /// Also clears _ProjectionEdges, so the next ProjectionEdges read recomputes the outline
        /// with the current iteration cap.
        /// </summary>
        void ClearAuditGeometry()
        {
            _AuditGeometry = new List<RenderBatch>();
            _ProjectionEdges = null;
        }
    }
}
