/*
 * A list of versions ordered by a supplied comparer, exposing the earliest, the latest and the one
 * before the latest, plus checks of whether a given version holds one of those positions.
 */
using System.Collections.Generic;
using System.Diagnostics.Eventing.Reader;
using System.Linq;

namespace TallaNex
{
    public class ModelHistorySet : List<IVersionable>
    {
        #region Properties
        public VersionSetSorter _comparer;
        private bool _sorted = false;
        #endregion

        #region APIs
        public ModelHistorySet(VersionSetSorter comparer) => _comparer = comparer;

        /// <summary>
        /// Sorts in place on first access; the flag then stays set, so later reads reuse that
        /// order.
        /// </summary>
        private ModelHistorySet Sorted
        {
            get
            {
                if (!_sorted)
                {
                    Sort(_comparer);
                    _sorted = true;
                }
                return this;
            }
        }
        public IVersionable Earliest => Sorted.FirstOrDefault();
        /// <summary>
        /// Null when there are fewer than two entries; otherwise the entry just before the latest.
        /// </summary>
        public IVersionable Previous => Count >= 2 ? Sorted[Count - 2] : null;
        public IVersionable Latest => Sorted.LastOrDefault();
        #endregion

        #region Helpers
        public bool IsEarliest(IVersionable v) => _comparer.Compare(v, Earliest) == 0;
        public bool IsPrevious(IVersionable v) => _comparer.Compare(v, Previous) == 0;
        public bool IsLatest(IVersionable v) => _comparer.Compare(v, Latest) == 0;
        /// <summary>
        /// A version is final for its milestone when it compares equal to the last sorted entry
        /// that shares its milestone label.
        /// </summary>
        public bool IsFinalMilestone(IVersionable v) => _comparer.Compare(v, Sorted.Where(x => x.GetMilestoneLabel() == v.GetMilestoneLabel()).LastOrDefault()) == 0;
        #endregion

    }
}
