/*
 * Groups label anchor points into clusters of nearby points and returns an offset pair for each
 * point, chosen from how many points its cluster holds. Each Place call adds the point to the
 * first cluster whose running centre lies within Threshold, or starts a new cluster at that point.
 * Reset forgets all clusters.
 */
using System.Collections.Generic;

namespace Pango.UI
{
    public class RenderLabelPlacer
    {
        private List<LabelCluster> _Clusters = new List<LabelCluster>();
        /// <summary>
        /// Threshold is in the same units as the coordinates; each cluster stores its square, which
        /// is 900 by default.
        /// </summary>
        public int Threshold = 30;

        public int[] Place(int x, int y)
        {
            LabelCluster c = null;
            foreach (LabelCluster _c in _Clusters)
            {
                // Match adds the point to that cluster as a side effect, so the loop stops at the
                // first hit and each point joins only one cluster.
                if (_c.Match(x, y))
                {
                    c = _c;
                    break;
                }
            }

            if (c == null)
            {
                // The constructor already counts this point, so it is not matched again.
                c = new LabelCluster(x, y, Threshold);
                _Clusters.Add(c);
            }

            return c.Place(x, y);
        }

        public void Reset()
        {
            _Clusters.Clear();
        }
    }

    public class LabelCluster
    {
        private List<int[]> _Points = new List<int[]>();
        private int _Threshold = 0;
        private int[] _Center = null;
        public LabelCluster(int x, int y, int threshold)
        {
            this._Center = new int[] { x, y };
            this._Points.Add(new int[] { x, y });

            this._Threshold = threshold * threshold;
        }

        public bool Match(int x, int y)
        {
            // This compares squared distance with the squared threshold, so a point exactly at the
            // threshold does not match.
            if ((System.Math.Pow(this._Center[0] - x, 2) + System.Math.Pow(this._Center[1] - y, 2)) < this._Threshold)
            {
                this._Points.Add(new int[] { x, y });

                int l = this._Points.Count;
                // The centre is a running mean truncated to int. Example: centre (0,0) holding one
                // point, then (10,0) is added, gives count 2 and centre x = 0*1/2 + 10/2 = 5.
                this._Center[0] = (int)(this._Center[0] * (l - 1) * 1.0 / l + x * 1.0 / l);
                this._Center[1] = (int)(this._Center[1] * (l - 1) * 1.0 / l + y * 1.0 / l);

                return true;
            }
            return false;
        }

        public int[] Place(int x, int y)
        {
            int l = this._Points.Count;
            // Worked values: counts 1 to 6 give (0,-1), (0,0), (1,-1), (0,1), (0,0), (1,0).
            int odd = (int)System.Math.Floor(this._Points.Count / 4.0);
            if (l > 0)
            {
                if (l % 4 == 0) return new int[] { 0, odd };
                if (l % 3 == 0) return new int[] { 1, odd - 1 };
                if (l % 2 == 0) return new int[] { 0, odd };
            }
            return new int[] { 0, odd - 1 };
        }
    }
}
