/*
 * Collects one IndexMonitor per indexed resource and derives totals from them: model counts,
 * optionally by status, and summed components, attributes and index durations. Each Monitors
 * access copies the internal list into a new array, so every statistic reads a snapshot.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace TallaNex
{
    public class IndexSummary
    {
        #region Statistics
        public int ModelsCount(IndexStatus? status = null)
        {
            if (status.HasValue)
                return Monitors.Where(m => m.Status == status.Value).Count();

            return Monitors.Count();
        }

        public int ComponentsCount
        {
            get { return Monitors.Sum(m => m.ComponentsCount); }
        }

        public int AttributesCount
        {
            get { return Monitors.Sum(m => m.AttributesCount); }
        }

        public TimeSpan Ellapsed
        {
            get
            {
                // Summing starts at TimeSpan.Zero, so an empty summary reports zero elapsed time.
                return Monitors.Select(m => m.IndexDuration).Aggregate(TimeSpan.Zero, (t1, t2) => t1 + t2);
            }
        }
        #endregion

        public string Message { get; set; }

        public string Errors { get; set; }

        public IndexMonitor AddMonitor(int projectId, int repositoryId, string ResourceAddress)
        {
            IndexMonitor monitor = new IndexMonitor(projectId, repositoryId, ResourceAddress);
            _Monitors.Add(monitor);

            return monitor;
        }

        List<IndexMonitor> _Monitors = new List<IndexMonitor>();
        public IndexMonitor[] Monitors { get { return _Monitors.ToArray(); } }
    }
}
