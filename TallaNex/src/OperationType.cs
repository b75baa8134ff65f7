/*
 * Categories of operation: processing, disk I/O, model and database I/O.
 */
namespace TallaNex
{
    public enum OperationType
    {
        Processing,
        DiskIO,
        Model,
        DatabaseIO
    }
}
