/*
 * Builds a file record for a local path, filling dates, size and owner from the file system, with
 * fallbacks when a lookup fails.
 */
using System.IO;
using System.Security.Principal;

namespace TallaNex
{
    public class ExplorerFile : TallaNexFile
    {
        private string _LocalFilePath;
        public ExplorerFile(string FilePath)
        {
            // An empty path leaves every field at its default.
            if (string.IsNullOrEmpty(FilePath))
                return;

            _ResourceAddress = ExplorerFileProvider.ToResourceAddress(FilePath);
            _LocalFilePath = ExplorerFileProvider.ToLocalPath(FilePath);
            try
            {
                // LongPath.FileInfo returns null when it cannot resolve a long path; the resulting
                // exception lands in the catch, which reads the dates through SafeGetFileDate and
                // marks the size unknown with -1.
                var fi = LongPath.FileInfo(_LocalFilePath);
                _TimeCreated = fi.CreationTimeUtc;
                _TimeLastModified = fi.LastWriteTimeUtc.TruncatedDate();
                _FileSize = fi.Length;
            }
            catch
            {
                _TimeCreated = ExplorerFileProvider.SafeGetFileDate(_LocalFilePath, true);
                _TimeLastModified = ExplorerFileProvider.SafeGetFileDate(_LocalFilePath, false).TruncatedDate();
                _FileSize = -1;
            }
            try
            {
                // The owner is read from the file's access control list as an account name; any
                // failure yields the fixed text below.
                _Author = File.GetAccessControl(_LocalFilePath).GetOwner(typeof(NTAccount)).ToString();
            }
            catch
            {
                _Author = "Not Available";
            }
        }
        public override string GetLocalFilePath() => _LocalFilePath;
    }
}
