/*
 * Summarises a set of points measured along one alignment: the first and last by chainage, the
 * points with the smallest and largest offset, and the mean distance. The constructor sorts a copy
 * for the two ends, then makes one pass over the input for the offset extremes and the distance
 * total. An empty input throws at First().
 */
using System.Collections.Generic;
using System.Linq;

namespace Pango.Geometry
{
    public class ChainageRange
    {
        #region Public Properties

        public ChainagePoint From { get; }

        public ChainagePoint To { get; }

        public double OffsetMin { get; }

        public double OffsetMax { get; }

        public ChainagePoint OffsetMinPt { get; }

        public ChainagePoint OffsetMaxPt { get; }

        public double AverageDistance { get; }

        #endregion

        #region Public Constructors

        public ChainageRange(IEnumerable<ChainagePoint> chainages)
        {
            var ord = chainages.OrderBy(c => c.Chainage).ToList();
            this.From = ord.First();
            this.To = ord.Last();
            var minOffset = double.MaxValue;
            var maxOffset = double.MinValue;
            var totalDistance = 0d;
            // Walks the input in its own order, not the sorted one, so with equal offsets the
            // earliest input point is kept, because the comparisons are strict.
            foreach (var pt in chainages)
            {
                if (pt.Offset < minOffset)
                {
                    this.OffsetMinPt = pt;
                    minOffset = pt.Offset;
                }
                if (pt.Offset > maxOffset)
                {
                    this.OffsetMaxPt = pt;
                    maxOffset = pt.Offset;
                }
                totalDistance += pt.Distance;
            }
            // Count() enumerates the input again, its third pass, so a lazy sequence must yield
            // the same points each time.
            this.AverageDistance = totalDistance / chainages.Count();
        }

        #endregion
    }
}
