/*
 * A list of alignments that answers nearest-alignment queries. Each query asks every alignment,
 * sorts the answers by distance (average distance for ranges) with the nearest first, and the
 * single-result forms take the first. That throws on an empty network. The sort is stable, so ties
 * keep list order.
 */
using System.ComponentModel;
using System.Linq;

namespace Pango.Geometry
{
    public class Network : BindingList<Alignment>
    {
        #region Public Methods

        public ChainagePoint[] Chainages(Point p)
        => this.Select(a => a.Chainage(p)).OrderBy(a => a.Distance).ToArray();

        public ChainagePoint Chainage(Point p) => this.Chainages(p).First();

        public ChainagePoint[] Chainages(Mesh m)
        => this.Select(a => a.Chainage(m)).OrderBy(a => a.Distance).ToArray();

        public ChainagePoint Chainage(Mesh m) => this.Chainages(m).First();

        public ChainageRange[] ChainageRanges(System.Collections.Generic.IEnumerable<Point> pts)
        => this.Select(a => a.ChainageRange(pts))
                .OrderBy(r => r.AverageDistance)
                .ToArray();

        public ChainageRange ChainageRange(System.Collections.Generic.IEnumerable<Point> pts)
        => this.ChainageRanges(pts).First();

        public ChainageRange[] ChainageRanges(Mesh m)
        => this.Select(a => a.ChainageRange(m))
                .OrderBy(r => r.AverageDistance)
                .ToArray();

        public ChainageRange ChainageRange(Mesh m)
        => this.ChainageRanges(m).First();

        #endregion
    }
}
