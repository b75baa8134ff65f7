/*
 * Exposes a read-only cancellation flag for progress-reporting callers.
 */
namespace TallaNex
{
    public interface IReportProgress
    {
        bool IsCanceled { get; }
    }
}
