/*
 * Supplies the files for an Indexer, given a progress handle, and maps names and roots to strings.
 */
using System.Collections.Generic;

namespace TallaNex
{
    public interface ITallaNexFileProvider
    {
        IEnumerable<TallaNexFile> ResolveFiles(Indexer indexer, IReportProgress p);

        string GetSystemFile(string FileName);

        string GetVirtualRoot(string BaseRoot);

    }
}
