/*
 * Base BindingList for sets of geometry whose derived values are cached by subclasses. Each change
 * notification first clears that cache. Set replaces the contents, Toggle flips membership item by
 * item, and AddRange adds many items while sending a single Reset notification instead of one per
 * item.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Pango.Geometry
{
    public abstract class GeometrySet<T> : BindingList<T>
    {
        #region Public Methods

        public abstract void ClearCache();

        public void Set(IEnumerable<T> items)
        {
            this.Clear();
            this.AddRange(items);
        }

        public void Toggle(IEnumerable<T> items)
        {
            // An empty set takes every item without membership checks, so duplicates in items
            // stay. Otherwise an item listed twice is added and then removed again.
            if (this.Count == 0) this.AddRange(items);
            else
                foreach (var item in items)
                    if (this.Contains(item))
                        this.Remove(item);
                    else this.Add(item);
        }

        public void AddRange(IEnumerable<T> items, bool raiseChangeLastOnly = true)
        {
            var raiseListChanges = false;
            // A sequence whose first element is null is ignored as a whole, and this check
            // enumerates items one extra time.
            if (items == null || items.FirstOrDefault() == null) return;
            try
            {
                // Suspends events only if they were on, so a call made while events are already
                // off leaves them off.
                if (raiseChangeLastOnly && this.RaiseListChangedEvents)
                {
                    raiseListChanges = true;
                    this.RaiseListChangedEvents = false;
                }
                foreach (var item in items)
                    this.Add(item);
            }
            finally
            {
                if (raiseListChanges)
                {
                    this.RaiseListChangedEvents = true;
                    // While events were suspended, BindingList skipped OnListChanged, so this
                    // single Reset is also what clears the cache.
                    this.OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, -1));
                }
            }
        }

        public bool Empty => this.Count == 0;

        protected override void OnListChanged(ListChangedEventArgs e)
        {
            // Cleared before the listeners run, so they read values of the changed set.
            this.ClearCache();
            base.OnListChanged(e);
        }

        #endregion
    }
}
