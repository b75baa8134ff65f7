/*
 * A list of lines that rejects zero-length lines and any line whose Key, which ignores direction,
 * is already present. Two dictionaries are kept in step with the list: _Keys for spotting
 * duplicates, and _EndsIndex, which maps each end's position id to the lines leaving it. Each line
 * is stored as-is under V1 and inverted under V2, so every entry starts at its indexed point. All
 * inserts, replacements and removals go through the overrides, keeping the indexes consistent.
 * Trim cuts lines that overlap or cross a given line into pieces, Chain follows the end index into
 * a path, and RemoveDisconnected drops isolated lines.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Pango.Geometry
{
    public class LinesIndex : System.Collections.ObjectModel.Collection<Line>
    {
        #region Private Fields

        private readonly Dictionary<String, Line> _Keys = new Dictionary<String, Line>();
        private readonly Dictionary<String, List<Line>> _EndsIndex = new Dictionary<string, List<Line>>();
        #endregion
        #region Public Constructors

        public LinesIndex() { }

        public LinesIndex(IEnumerable<Line> lines)
        {
            foreach (var l in lines)
                this.Add(l);
        }

        #endregion
        #region Base Overrides

        protected override void ClearItems()
        {
            base.ClearItems();
            this._Keys.Clear();
            this._EndsIndex.Clear();
        }

        protected override void InsertItem(int index, Line item)
        => this.InsertedItem(index, item);

        /// <summary>
        /// Returns 1 if the line was stored and 0 if it was rejected, so Trim can add the result to
        /// its loop counter. The public Add and Insert paths discard this result, so rejected lines
        /// vanish silently there.
        /// </summary>
        public int InsertedItem(int index, Line item)
        {
            if (!this._Keys.ContainsKey(item.Key) && item.LengthSquared > 0)
            {
                base.InsertItem(index, item);
                this._Keys.Add(item.Key, item);
                this.__IndexEnds(item);
                return 1;
            }
            return 0;
        }

        #region Set Operations

        #region Ends indexing

        private void __IndexEnds(Line l)
        {
            this.__IndexEnd(l.V1.Position, l);
            // Stored inverted so that an entry's V1 is the indexed point and its V2 the far end.
            // NextChain and __CleanEndIndex both depend on this.
            this.__IndexEnd(l.V2.Position, l.Invert());
        }

        private void __IndexEnd(Point p, Line item)
        {
            if (this._EndsIndex.ContainsKey(p.Id)) this._EndsIndex[p.Id].Add(item);
            else this._EndsIndex.Add(p.Id, new List<Line>() { item });
        }
        #endregion

        protected override void SetItem(int index, Line item)
        => this.ReplacedItem(index, item);

        /// <summary>
        /// Removes first, then inserts at the same index. If the new line is a duplicate or has
        /// zero length it returns 0 and the list is one item shorter, with the next item moved into
        /// that index.
        /// </summary>
        public int ReplacedItem(int index, Line item)
        {
            this.RemoveItem(index);
            return this.InsertedItem(index, item);
        }

        public int ReplacedItem(Line oldItem, Line newItem)
        => this.ReplacedItem(this.IndexOfKey(oldItem), newItem);

        /// <summary>
        /// A linear scan by Key, so a line matches whatever its direction. Returns -1 when nothing
        /// matches.
        /// </summary>
        public int IndexOfKey(Line l)
        {
            string k = l.Key;
            for (int i = 0; i < this.Count; i++)
                if (this[i].Key == k) return i;
            return -1;
        }

        protected override void RemoveItem(int index)
        {
            var rm = this[index];
            base.RemoveItem(index);
            this._Keys.Remove(rm.Key);
            this.__CleanEndsIndex(rm);
        }

        #region Ends indexing

        private void __CleanEndsIndex(Line l)
        {
            this.__CleanEndIndex(l.V1.Position, l.V2.Position);
            this.__CleanEndIndex(l.V2.Position, l.V1.Position);
        }

        private void __CleanEndIndex(Point from, Point to)
        {
            var el = this._EndsIndex[from.Id];
            // A point with one entry loses the whole entry. Otherwise the entry whose far end is
            // `to` is removed, and Keys being unique means at most one entry can match.
            if (el.Count == 1) this._EndsIndex.Remove(from.Id);
            else el.Remove(el.Where(x => x.V2.Position.Id == to.Id).First());
        }

        public bool HasLinesFrom(Point p) => this._EndsIndex.ContainsKey(p.Id);

        public List<Line> GetLinesFrom(Point p) => this._EndsIndex[p.Id];
        #endregion

        #endregion
        #endregion
        #region Trimming

        /// <summary>
        /// Cuts the lines that overlap or cross l, and cuts l itself, so that pieces meet only at
        /// their ends. l is expected to be in the index, because replacements of l look it up by
        /// key. The loop advances cnt only when the item at cnt stays; a replacement rejected as a
        /// duplicate removes that item, and the next one slides into cnt.
        /// </summary>
        public Line Trim(Line l)
        {
            var cnt = 0;
            var ls2 = l.Length / 2;
            while (cnt < this.Count)
            {
                var ol = this[cnt];
                var mz = ls2 + ol.Length / 2;
                // Cheap rejection: the midpoints must be within half the summed lengths in both X
                // and Y. Example: lengths 4 and 2 give mz = 3, so middles 3.5 apart in X are
                // skipped.
                if (l.Key == ol.Key || Math.Abs(l.Middle.X - ol.Middle.X) > mz || Math.Abs(l.Middle.Y - ol.Middle.Y) > mz)
                    cnt++;
                else
                {
                    var a = l.Angle(ol);
                    // Both lines start at the same point. Only the same direction (angle 0) means
                    // overlap. Example: l (0,0)-(2,0) and ol (0,0)-(5,0) turn ol into (2,0)-(5,0).
                    // If l is longer, l keeps only the part past ol and ol becomes the line
                    // tracked from here on.
                    if (l.V1.Position.Id == ol.V1.Position.Id)
                    {
                        if (a != 0)
                        {
                            cnt++;
                        }
                        else if (l.LengthSquared < ol.LengthSquared)
                        {
                            cnt += this.ReplacedItem(cnt, new Line(l.V2.Position, ol.V2.Position));
                        }
                        else
                        {
                            cnt += this.ReplacedItem(l, new Line(ol.V2.Position, l.V2.Position));
                            l = ol;
                        }
                    }
                    else if (l.V2.Position.Id == ol.V2.Position.Id)
                    {
                        if (a != 0)
                        {
                            cnt++;
                        }
                        else if (l.LengthSquared < ol.LengthSquared)
                        {
                            cnt += this.ReplacedItem(cnt, new Line(ol.V1.Position, l.V1.Position));
                        }
                        else
                        {
                            cnt += this.ReplacedItem(l, new Line(l.V1.Position, ol.V1.Position));
                            l = ol;
                        }
                    }
                    else if (l.V1.Position.Id == ol.V2.Position.Id)
                    {
                        if (a != Point.PrecisionPI)
                        {
                            cnt++;
                        }
                        else if (l.LengthSquared < ol.LengthSquared)
                        {
                            cnt += this.ReplacedItem(cnt, new Line(l.V2.Position, ol.V1.Position));
                        }
                        else
                        {
                            cnt += this.ReplacedItem(l, new Line(ol.V1.Position, l.V2.Position));
                            l = ol;
                        }
                    }
                    else if (l.V2.Position.Id == ol.V1.Position.Id)
                    {
                        if (a != Point.PrecisionPI)
                        {
                            cnt++;
                        }
                        else if (l.LengthSquared < ol.LengthSquared)
                        {
                            cnt += this.ReplacedItem(cnt, new Line(ol.V2.Position, l.V1.Position));
                        }
                        else
                        {
                            cnt += this.ReplacedItem(l, new Line(l.V1.Position, ol.V2.Position));
                            l = ol;
                        }
                    }
                    else
                    {
                        if (l.Intersect(ol, out Point i))
                        {
                            // Turns an opposite-pointing ol around so the collinear branch below
                            // handles a single direction.
                            if (a == Point.PrecisionPI)
                            {
                                ol = ol.Invert();
                                a = 0;
                            }
                            if (a == 0)
                            {
                                // Pieces in order along the shared direction: l.V1 to ol.V1, ol.V1
                                // to l.V2, and l.V2 to ol.V2.
                                var n1 = new Line(l.V1, ol.V1);
                                var n2 = new Line(ol.V1, l.V2);
                                var n3 = new Line(l.V2, ol.V2);
                                if (n1.LengthSquared < l.LengthSquared && n2.LengthSquared < l.LengthSquared)
                                {
                                    if (n2.LengthSquared < ol.LengthSquared)
                                    {
                                        cnt += ReplacedItem(cnt, n2);
                                        cnt += InsertedItem(cnt, n3);
                                        cnt -= 1 - ReplacedItem(l, n1);
                                        l = n1;
                                    }
                                    else
                                    {
                                        cnt++;
                                        cnt += this.InsertedItem(cnt, n3);
                                        cnt -= 1 - this.ReplacedItem(l, n1);
                                        l = n1;
                                    }
                                }

                                else
                                {
                                    var n4 = new Line(l.V1, ol.V2);
                                    if (n4.LengthSquared < l.LengthSquared)
                                    {
                                        cnt += this.ReplacedItem(cnt, n1);
                                        cnt += this.InsertedItem(cnt, n3);
                                        cnt -= 1 - this.ReplacedItem(l, n4);
                                        l = n4;
                                    }
                                    else
                                    {
                                        cnt += this.ReplacedItem(cnt, n1);
                                        cnt += this.InsertedItem(cnt, n3);
                                    }
                                }
                            }
                            else if (i.Id == l.V1.Position.Id || i.Id == l.V2.Position.Id)
                            {
                                cnt += this.ReplacedItem(cnt, new Line(ol.V1.Position, i));
                                cnt += this.InsertedItem(cnt, new Line(i, ol.V2.Position));
                            }
                            else if (i.Id == ol.V1.Position.Id || i.Id == ol.V2.Position.Id)
                            {
                                cnt += this.InsertedItem(cnt, new Line(i, l.V2.Position));
                                var k = new Line(l.V1.Position, i);
                                cnt += this.ReplacedItem(l, k);
                                l = k;
                            }
                            else
                            {
                                // A true crossing splits both lines. ol's halves take its slot and
                                // the one after it, l's far half is inserted, and l's near half
                                // replaces l and becomes the current line.
                                cnt += this.ReplacedItem(cnt, new Line(ol.V1.Position, i));
                                cnt += this.InsertedItem(cnt, new Line(i, ol.V2.Position));
                                cnt += this.InsertedItem(cnt, new Line(i, l.V2.Position));
                                var k = new Line(l.V1.Position, i);
                                cnt -= 1 - this.ReplacedItem(l, k);
                                l = k;
                            }
                        }
                        else cnt++;
                    }
                }
            }
            // Returns the line left standing for the caller: a shortened piece of l, or the line
            // that absorbed it.
            return l;
        }
        #endregion

        /// <summary>
        /// Walks backwards so RemoveAt never shifts entries not yet visited. A line stays if either
        /// end is shared with another line. With one line or none, nothing is removed.
        /// </summary>
        public int RemoveDisconnected()
        {
            if (this.Count <= 1) return 0;
            var res = 0;
            for (int i = this.Count - 1; i >= 0; i--)
            {
                var l = this[i];
                if (!this.IsConnected(l))
                {
                    this.RemoveAt(i);
                    res++;
                }
            }
            return res;
        }

        /// <summary>
        /// Starts from the longest line (the first one if lengths tie), then grows the path
        /// backwards from V1 and forwards from V2 until no unused neighbour remains. An empty index
        /// throws at Max.
        /// </summary>
        public List<Line> Chain()
        {
            var res = new List<Line>();
            var ml = this.Max(x => x.Length);
            var l = this.First(x => x.Length == ml);
            res.Add(l);
            var ol = l;
            do
            {
                ol = this.NextChain(res, ol, 0);
            } while (ol != null);
            ol = l;
            do
            {
                ol = this.NextChain(res, ol, 1);
            } while (ol != null);
            return res;
        }

        private Line NextChain(List<Line> lines, Line l, int dir)
        {
            // Lines touching the chosen end, other than the current line itself and any line
            // already in the chain, so a closed loop stops once it comes back around.
            var c = this._EndsIndex[l.Points[dir].Id].Where(x => x.Key != l.Key && !lines.Any(y => y.Key == x.Key));
            if (c.Count() == 0) return null;
            Line n = null;
            if (c.Count() == 1)
            {
                n = c.First();
                // The end-index entry starts at the shared point. For dir 0 it is inverted so its
                // V2 meets l.V1, keeping the path's direction.
                if (n.Points[dir].Id == l.Points[dir].Id) n = n.Invert();
            }
            else
            {
                var da = 42d;
                // Among several branches, takes the one with the smallest absolute angle to l, the
                // straightest continuation. The strict comparison keeps the earliest on ties.
                foreach (var l2 in c)
                {
                    var l3 = l2.Points[dir].Id == l.Points[dir].Id ? l2.Invert() : l2;
                    var la = Math.Abs(l.Angle(l3));
                    if (la < da)
                    {
                        n = l3;
                        da = la;
                    }
                }
            }
            // Backward steps go to the front, so the list stays in path order from one end to the
            // other.
            if (dir == 0) lines.Insert(0, n); else lines.Add(n);
            return n;
        }

        private bool IsConnected(Line l)
        => l.Points.Any(p => this.IsConnected(p));

        /// <summary>
        /// Expects p to be indexed, which holds for any end of a stored line. More than one entry
        /// means another line shares the point.
        /// </summary>
        private bool IsConnected(Point p)
        => this._EndsIndex[p.Id].Count > 1;
    }
}
