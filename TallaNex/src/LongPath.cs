/*
 * Resolves directories and files whose paths are 250 characters or longer by walking the tree one
 * folder at a time. Shorter paths go straight to the standard DirectoryInfo and FileInfo
 * constructors. Both resolvers return null when a segment cannot be found, and Exists combines
 * them.
 */
using System;
using System.IO;
using System.Linq;

namespace TallaNex
{
    public static class LongPath
    {
        #region APIS
        public static DirectoryInfo DirectoryInfo(string path)
        {
            if (path.Length < 250)
                return new DirectoryInfo(path);
            var folders = path.Split(new string[] { "\\" }, StringSplitOptions.RemoveEmptyEntries).ToList();
            // The walk starts from the first two segments joined, such as C: and a top folder,
            // then matches each later segment against the children of the current folder.
            var root = new DirectoryInfo($"{folders[0]}\\{folders[1]}");
            for (int i = 2; i < folders.Count; i++)
            {
                bool isFound = false;
                foreach (var d in root.GetDirectories())
                {
                    // Names are compared with ordinal ==, so a segment that differs only in letter
                    // case is not found.
                    if (d.Name == folders[i])
                    {
                        isFound = true;
                        root = d;
                        break;
                    }
                }
                if (!isFound)
                    return null;
            }

            return root;
        }
        public static FileInfo FileInfo(string filepath)
        {
            if (filepath.Length < 250)
                return new FileInfo(filepath);
            var folders = filepath.Split('\\');
            // The parent is resolved through DirectoryInfo, and the last segment is then matched
            // by exact name among its files.
            var parentPath = string.Join("\\", folders.Take(folders.Length - 1));
            var parentFolder = DirectoryInfo(parentPath);
            if (parentFolder == null)
                return null;
            foreach (var f in parentFolder.GetFiles())
                if (f.Name == folders.Last())
                    return f;
            return null;
        }
        public static string DirectoryName(string path)
        {
            var folders = path.Split('\\');
            return string.Join("\\", folders.Take(folders.Length - 1));
        }
        /// <summary>
        /// The directory is checked first; for a short path DirectoryInfo never returns null, so a
        /// file path falls through because its Exists is false.
        /// </summary>
        public static bool Exists(string path)
        {
            var directory = DirectoryInfo(path);
            if (directory != null && directory.Exists)
                return true;
            var file = FileInfo(path);
            if (file != null)
                return file.Exists;
            return false;
        }
        #endregion
    }

}
