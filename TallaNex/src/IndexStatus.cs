/*
 * Indexing states where Pending is 0, which makes it the enum's default value.
 */
using Microsoft.SharePoint.Client;
using System.Windows.Forms;

namespace TallaNex
{
    public enum IndexStatus
    {
        Error = -1,
        Pending = 0,
        Started = 1,
        Skipped = 2,
        Success = 3
    }
}
