using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;

namespace Pango.Geometry
{
    /// <summary>
    /// A route built from wireframe lines joined into one chain. Chainages run in plan along the
    /// chain from StartChainage; values are in model units, and the *Meters members convert them
    /// with Scale.
    /// </summary>
    public class Alignment : INotifyPropertyChanged
    {
        private Line[] _Lines = new Line[0];
        private double[] _Chainages = new double[0];
        private Tick[] _Ticks = null;
        private double _StartChainage = 0;
        private int _TicksSpacingMeters = 20;
        private string _Name;
        private AlignmentOverlay _Overlay = AlignmentOverlay.Closest;
        private bool _ShowLabels = true;
        private bool _ShowFromTo = true;
        private bool _ShowClosestFurthest = false;
        private bool _TickLabelsLeft = false;
        private int _TickLabelsHOffset = 10;
        private bool _ShowAlignment = true;

        public event PropertyChangedEventHandler PropertyChanged;

        public Alignment(IEnumerable<Line> lines, double scale, double joiningPrecisionMeters)
        {
            this.Update(lines, scale, joiningPrecisionMeters);
        }

        #region Settings

        public string Name { get => this._Name; set => this.Set(ref this._Name, value); }

        public AlignmentOverlay Overlay { get => this._Overlay; set => this.Set(ref this._Overlay, value); }

        public bool ShowLabels { get => this._ShowLabels; set => this.Set(ref this._ShowLabels, value); }

        public bool ShowFromTo { get => this._ShowFromTo; set => this.Set(ref this._ShowFromTo, value); }

        public bool ShowClosestFurthest { get => this._ShowClosestFurthest; set => this.Set(ref this._ShowClosestFurthest, value); }

        public bool TickLabelsLeft { get => this._TickLabelsLeft; set => this.Set(ref this._TickLabelsLeft, value); }

        public int TickLabelsHOffset { get => this._TickLabelsHOffset; set => this.Set(ref this._TickLabelsHOffset, value); }

        public bool ShowAlignment { get => this._ShowAlignment; set => this.Set(ref this._ShowAlignment, value); }

        public double Scale { get; private set; }

        public double JoiningPrecisionMeters { get; private set; }

        public double StartChainage
        {
            get => this._StartChainage;
            set { if (this.Set(ref this._StartChainage, value)) { this._Ticks = null; this.OnPropertyChanged(nameof(StartChainageMeters)); } }
        }

        public double StartChainageMeters { get => this.StartChainage * this.Scale; set => this.StartChainage = value / this.Scale; }

        public int TicksSpacingMeters
        {
            get => this._TicksSpacingMeters;
            set { if (this.Set(ref this._TicksSpacingMeters, value)) this._Ticks = null; }
        }

        public double TicksSpacing => this.TicksSpacingMeters / this.Scale;

        #endregion

        #region Geometry

        public Line[] Lines => this._Lines;

        public Point Start => this._Lines.First().V1.Position;

        public Point End => this._Lines.Last().V2.Position;

        public double Length => this._Chainages.Last();

        public double EndChainage => this.StartChainage + this.Length;

        /// <summary>
        /// Rebuilds the chain from the lines. Ends closer than the joining precision are merged by
        /// rounding every end to that precision, then the longest chain through the longest line
        /// is kept.
        /// </summary>
        public void Update(IEnumerable<Line> lines, double scale, double joiningPrecisionMeters)
        {
            var precision = joiningPrecisionMeters / scale;
            var index = new LinesIndex(lines.Select(l => precision > 0 ? l.Round(precision) : l));
            if (index.Count == 0) throw new ArgumentException("No line to build the alignment from.");
            this.Scale = scale;
            this.JoiningPrecisionMeters = joiningPrecisionMeters;
            this.SetLines(index.Chain());
        }

        /// <summary>Reverses the direction of the chain; the start chainage stays at the new start.</summary>
        public void Invert() => this.SetLines(Enumerable.Reverse(this._Lines).Select(l => l.Invert()).ToList());

        private void SetLines(List<Line> chain)
        {
            this._Lines = chain.ToArray();
            // Plan length from the start to the beginning of each line, then the total.
            this._Chainages = new double[chain.Count + 1];
            for (int i = 0; i < chain.Count; i++) this._Chainages[i + 1] = this._Chainages[i] + PlanLength(chain[i]);
            this._Ticks = null;
            this.OnPropertyChanged(nameof(Lines));
        }

        private static double PlanLength(Line l) => l.V1.Position.Shadow().Distance(l.V2.Position.Shadow());

        #endregion

        #region Chainage

        /// <summary>
        /// Projects the point in plan onto the nearest line of the chain. Beyond the first or last
        /// line the projection follows that line's direction and is flagged as extrapolated.
        /// </summary>
        public ChainagePoint Chainage(Point p)
        {
            int best = 0;
            double bestT = 0, bestD = double.MaxValue;
            for (int i = 0; i < this._Lines.Length; i++)
            {
                var t = this.PlanParameter(this._Lines[i], p);
                var d = this.PointAt(i, Math.Max(0, Math.Min(1, t))).Shadow().Distance(p.Shadow());
                if (d < bestD) { best = i; bestT = t; bestD = d; }
            }
            bool extrapolated = (best == 0 && bestT < 0) || (best == this._Lines.Length - 1 && bestT > 1);
            if (!extrapolated) bestT = Math.Max(0, Math.Min(1, bestT));
            var projection = this.PointAt(best, bestT);
            var line = this._Lines[best];
            var dx = line.V2.Position.X - line.V1.Position.X;
            var dy = line.V2.Position.Y - line.V1.Position.Y;
            // The sign of the plan cross product of the line direction and the offset vector:
            // positive means the point is on the left.
            var cross = dx * (p.Y - projection.Y) - dy * (p.X - projection.X);
            var side = cross > 0 ? OffsetSide.Left : cross < 0 ? OffsetSide.Right : OffsetSide.NotDefined;
            var chainage = this.StartChainage + this._Chainages[best] + bestT * PlanLength(line);
            return new ChainagePoint(this, p, projection, chainage, projection.Shadow().Distance(p.Shadow()), side, extrapolated);
        }

        /// <summary>The chainage of the mesh's centre.</summary>
        public ChainagePoint Chainage(Mesh m) => this.Chainage(m.Center);

        public ChainageRange ChainageRange(IEnumerable<Point> pts) => new ChainageRange(pts.Select(p => this.Chainage(p)).ToList());

        /// <summary>The range covered by the mesh's vertices and line ends.</summary>
        public ChainageRange ChainageRange(Mesh m) => this.ChainageRange((m.Faces.Vertices ?? new Point[0]).Concat(m.Lines.SelectMany(l => l.Points)));

        private double PlanParameter(Line l, Point p)
        {
            var dx = l.V2.Position.X - l.V1.Position.X;
            var dy = l.V2.Position.Y - l.V1.Position.Y;
            var len2 = dx * dx + dy * dy;
            return len2 == 0 ? 0 : ((p.X - l.V1.Position.X) * dx + (p.Y - l.V1.Position.Y) * dy) / len2;
        }

        private Point PointAt(int line, double t) => this._Lines[line].V1.Position + (this._Lines[line].V2.Position - this._Lines[line].V1.Position) * t;

        #endregion

        #region Ticks

        /// <summary>One tick at each multiple of TicksSpacing between the start and end chainages.</summary>
        public Tick[] Ticks
        {
            get
            {
                if (this._Ticks == null)
                {
                    var ticks = new List<Tick>();
                    var spacing = this.TicksSpacing;
                    for (var c = Math.Ceiling(this.StartChainage / spacing) * spacing; c <= this.EndChainage && spacing > 0; c += spacing)
                        ticks.Add(new Tick(ticks.Count, this.PointAtChainage(c), c));
                    this._Ticks = ticks.ToArray();
                }
                return this._Ticks;
            }
        }

        /// <summary>Index of the first tick at or after the chainage; Ticks.Length when there is none.</summary>
        public int ChainageTick(double chainage)
        {
            var ticks = this.Ticks;
            for (int i = 0; i < ticks.Length; i++) if (ticks[i].Chainage >= chainage - 1e-9) return i;
            return ticks.Length;
        }

        private Point PointAtChainage(double chainage)
        {
            var c = chainage - this.StartChainage;
            for (int i = 0; i < this._Lines.Length; i++)
            {
                var len = this._Chainages[i + 1] - this._Chainages[i];
                if (c <= this._Chainages[i + 1] || i == this._Lines.Length - 1)
                    return this.PointAt(i, len == 0 ? 0 : (c - this._Chainages[i]) / len);
            }
            return this.End;
        }

        #endregion

        private bool Set<T>(ref T storage, T value, [CallerMemberName] string name = null)
        {
            if (Equals(storage, value)) return false;
            storage = value;
            this.OnPropertyChanged(name);
            return true;
        }

        private void OnPropertyChanged(string name) => this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));

        public override string ToString() => this.Name;
    }
}
