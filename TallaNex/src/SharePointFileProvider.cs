/*
 * Represents indexed model files behind one abstract type and resolves them either from SharePoint
 * libraries or from the file system. The providers walk the given folders, drop excluded addresses
 * and return TallaNexFile objects. GetSystemFile later turns an address into a local path; for
 * SharePoint this downloads the file, or a past version, into a dated temp cache through the
 * still-open client context. TallaNexFile takes its labels from repository patterns in
 * ParsePatterns and derives a model key from its file name with those labels stripped, so names
 * that differ only in those labels give the same key.
 */
using Microsoft.SharePoint.Client;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text;

namespace TallaNex
{
  /// <summary>
  /// A TallaNexFile backed by the current version of a SharePoint file, downloaded on demand.
  /// </summary>
  class SharePointFile : TallaNexFile
  {
    private Microsoft.SharePoint.Client.File _spFile;
    /// <summary>
    /// Set on the first GetLocalFilePath call, so each object downloads its file at most once.
    /// </summary>
    string _LocalFilePath = null;

    /// <summary>
    /// Reads Author.UserPrincipalName, so the file's Author must already be loaded in its context,
    /// as AddFolderFiles does.
    /// </summary>
    public SharePointFile(Microsoft.SharePoint.Client.File file, string fileUrl )
    {
      this._ResourceAddress = fileUrl;
      this._spFile = file;
      this._TimeCreated = _spFile.TimeCreated;
      this._TimeLastModified = _spFile.TimeLastModified.TruncatedDate();
      this._FileSize = _spFile.Length;
      this._Author = _spFile.Author.UserPrincipalName;
      this._SystemVersion = _spFile.UIVersionLabel;
    }

    public override string GetLocalFilePath()
    {
      if (String.IsNullOrEmpty(_LocalFilePath))
        _LocalFilePath = GetSystemFilePath(_spFile);
      return _LocalFilePath;
    }

    /// <summary>
    /// Builds the path from the system temp folder, then TallaNex, Sharepoint Cache, today's local
    /// date and the file name; creates the folders and copies the server stream there, and
    /// File.Create overwrites a file already at that path.
    /// </summary>
    private static string GetSystemFilePath(File file)
    {
      ClientResult<System.IO.Stream> stream = null;
      try
      {
        string FileName = System.IO.Path.GetFileName(file.ServerRelativeUrl);
        string FolderPath = System.IO.Path.Combine( System.IO.Path.GetTempPath(), "TallaNex", "Sharepoint Cache", DateTime.Now.ToString("yyyy-MM-dd"));
        System.IO.Directory.CreateDirectory(FolderPath);
        string resultFilePath = System.IO.Path.Combine(FolderPath, FileName);

        using (System.IO.FileStream fs = System.IO.File.Create(resultFilePath))
        {
          // OpenBinaryStream only queues the request; ExecuteQuery fills the stream value, so the
          // query must run before CopyTo.
          stream = file.OpenBinaryStream();
          file.Context.ExecuteQuery();
          stream.Value.CopyTo(fs);
        }
        return resultFilePath;
      }
      finally
      {
        // Runs after success or failure; the checks cover a failure before the query produced a
        // stream.
        if (stream != null && stream.Value != null)
          stream.Value.Dispose();
      }
    }
  }

  /// <summary>
  /// Subclasses fill the protected fields in their constructors and supply GetLocalFilePath, while
  /// the label fields are filled by ParsePatterns.
  /// </summary>
  public abstract class TallaNexFile : IVersionable
  {
    protected DateTime _TimeCreated;
    protected DateTime _TimeLastModified;
    /// <summary>
    /// Stays -1 until a subclass sets a real size.
    /// </summary>
    protected long _FileSize = -1;
    protected string _ResourceAddress;
    protected string _PatternPath;
    protected string _Author = "";
    protected string _Discipline = "";
    protected string _Area = "";
    protected string _Stage = "";
    protected string _Revision = "";
    protected string _SystemVersion = "";
    protected string _Version = "";
    protected string _Release = "";
    protected string _Milestone = "";
    protected bool _IsFileStage = false;
    protected bool _IsFileRevision = false;
    protected bool _IsFileVersion = false;
    protected bool _IsFileRelease = false;
    protected bool _IsFileMilestone = false;
    protected string _FileVersioningRegex = "";
    public DateTime TimeCreated { get => _TimeCreated;}
    public DateTime TimeLastModified { get => _TimeLastModified; }
    public long FileSize { get => _FileSize; }
    public string Author { get => _Author; }
    public string ResourceAddress { get => _ResourceAddress; }
    /// <summary>
    /// Patterns are read from _PatternPath when it is set (the current file's URL for a SharePoint
    /// version) and from the resource address otherwise.
    /// </summary>
    private string SafePatternPath => String.IsNullOrEmpty(_PatternPath) ? ResourceAddress : _PatternPath;
    public abstract string GetLocalFilePath();
    private string _BaseModelKey;
    private string _ModelKey;
    public virtual string ModelKey
    {
      get
      {
        // Computed on the first read and then cached, so ParsePatterns must run before that read
        // for its labels to be stripped; later label changes are not seen.
        if (_BaseModelKey == null)
        {
          _BaseModelKey = System.IO.Path.GetFileNameWithoutExtension(ResourceAddress);
          _ModelKey = StripoutVersionningAttributes(_BaseModelKey);
        }
        return _ModelKey;
      }
    }

    /// <summary>
    /// With a FileVersioningRegex, every match is removed; without one, each label whose pattern
    /// uses file parts is replaced by '#'. For example, the key 'Tower-B-R03' with IsFileRevision
    /// set and Revision 'R03' becomes 'Tower-B-#'.
    /// </summary>
    private string StripoutVersionningAttributes(string ModelKey)
    {
      string result = ModelKey;
      //First stripout main regex so that actual model name is obtained
      if (!string.IsNullOrEmpty(FileVersioningRegex))
      {
        result = System.Text.RegularExpressions.Regex.Replace(result, FileVersioningRegex, "");
      }
      //Fallback to hierachy based regex if model name do not match all attributes
      else
      {
        if (IsFileStage)
          result = StripoutHierarhyAttributes(ModelKey, Stage);
        if (IsFileRevision)
          result = StripoutHierarhyAttributes(result, Revision);
        if (IsFileVersion)
          result = StripoutHierarhyAttributes(result, Version);
        if (IsFileRelease)
          result = StripoutHierarhyAttributes(result, Release);
        if (IsFileMilestone)
          result = StripoutHierarhyAttributes(result, Milestone);
      }

      return result;
    }

    /// <summary>
    /// A label holding several levels separated by backslashes has each level replaced on its own:
    /// 'S2\R1' replaces every 'S2' and then every 'R1', case-sensitively.
    /// </summary>
    private string StripoutHierarhyAttributes(string ModelKey, string Hierarchy)
    {
      string result = ModelKey;
      if (!string.IsNullOrEmpty(Hierarchy))
      {
        string[] values = Hierarchy.Split('\\');
        foreach (string value in values)
        {
          result = result.Replace(value, "#");
        }
      }
      return result;

    }

    public string Discipline { get => _Discipline; }
    public string Area { get => _Area; }
    public string Stage { get => _Stage; }
    public string Revision { get => _Revision; }
    /// <summary>
    /// Falls back to the system version label, which StripoutVersionningAttributes then strips when
    /// the version pattern uses file parts and the pattern gave no version.
    /// </summary>
    public string Version { get => String.IsNullOrEmpty(_Version) ? _SystemVersion : _Version; }
    public string Release { get => _Release; }
    public string FullVersion => String.Format("Stage={0}, Rev={1}, Ver={2}, Rel={3}, Milestone={4}, Date={5:yyyy-MM-dd:HH:mm}", new object[] 
      { Stage, Revision, Version, Release, Milestone, TimeLastModified}); 
    public string Milestone { get => _Milestone; }
    public bool IsFileStage { get => _IsFileStage; }
    public bool IsFileRevision { get => _IsFileRevision; }
    public bool IsFileVersion { get => _IsFileVersion; }
    public bool IsFileRelease { get => _IsFileRelease; }
    public bool IsFileMilestone { get => _IsFileMilestone; }
    public string FileVersioningRegex { get => _FileVersioningRegex; }

    /// <summary>
    /// Each label is taken from options for the pattern path and the optional customRoot; the
    /// IsFile flags record whether each pattern uses file parts, which decides what ModelKey
    /// strips.
    /// </summary>
    public void ParsePatterns( Repository options, string customRoot = null)
    {
      _Area = options.GetArea(SafePatternPath, customRoot);
      _Discipline = options.GetDiscipline(SafePatternPath, customRoot);
      _Stage = options.GetStage(SafePatternPath, customRoot);
      _Revision = options.GetRevision(SafePatternPath, customRoot);
      _Version =  options.GetVersion(SafePatternPath, customRoot);
      _Release =  options.GetRelease(SafePatternPath, customRoot);
      _Milestone =  options.GetMilestone(SafePatternPath, customRoot);
      _FileVersioningRegex = options.FileVersioningRegex;

      _IsFileStage = PatternHelpers.UseFileParts(options.StagePattern);
      _IsFileRevision = PatternHelpers.UseFileParts(options.RevisionPattern);
      _IsFileVersion = PatternHelpers.UseFileParts(options.VersionPattern);
      _IsFileRelease = PatternHelpers.UseFileParts(options.ReleasePattern);
      _IsFileMilestone = PatternHelpers.UseFileParts(options.MilestonePattern);


    }

    public override string ToString()  => "f: " + ModelKey + " @" + FullVersion;

    /// <summary>
    /// Only Stage, Revision and Version are exposed by title; any other title gives null, which
    /// VersionSetSorter ranks like an unknown value.
    /// </summary>
    string IVersionable.GetLabel(string title)
    {
      switch (title)
      {
        case "Stage":
          return this.Stage;
        case "Revision":
          return this.Revision;
        case "Version":
          return this.Version;
        default:
          return null;
      }
    }

    DateTime IVersionable.GetBaseDate() => TimeLastModified;

    string IVersionable.GetReleaseLabel() => Release;

    string IVersionable.GetMilestoneLabel() => Milestone;
  }

  internal class SharePointVersionFile : TallaNexFile
  {
    private Microsoft.SharePoint.Client.FileVersion _spVersion;
    string _LocalFilePath = null;
    /// <summary>
    /// The address identifies this version, while the current file's URL is kept as the pattern
    /// path so the version's labels are parsed from the live file's location; its dates come from
    /// the version's creation time.
    /// </summary>
    public SharePointVersionFile(Microsoft.SharePoint.Client.FileVersion version, string versionUrl, string patternsUrl)
    {
      this._ResourceAddress = versionUrl;
      this._PatternPath = patternsUrl;
      this._spVersion = version;
      this._Author = _spVersion.CreatedBy.UserPrincipalName;
      this._SystemVersion = _spVersion.VersionLabel;
      this._TimeCreated = _spVersion.Created;
      this._TimeLastModified = _spVersion.Created.TruncatedDate();
      this._FileSize = _spVersion.Length;
    }

    public override string GetLocalFilePath()
    {
      if (String.IsNullOrEmpty(_LocalFilePath))
        _LocalFilePath = GetSystemFilePath(_spVersion);
      return _LocalFilePath;
    }

    private static string GetSystemFilePath(FileVersion version)
    {
      ClientResult<System.IO.Stream> stream = null;
      try
      {
        string FileName = System.IO.Path.GetFileName(version.Url);
        // Versions go under an extra Versions folder named by version label, so past versions with
        // the same file name do not overwrite each other or the current file.
        string FolderPath = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TallaNex", "Sharepoint Cache", DateTime.Now.ToString("yyyy-MM-dd"), "Versions", version.VersionLabel);
        System.IO.Directory.CreateDirectory(FolderPath);
        string resultFilePath = System.IO.Path.Combine(FolderPath, FileName);

        using (System.IO.FileStream fs = System.IO.File.Create(resultFilePath))
        {
          stream = version.OpenBinaryStream();
          version.Context.ExecuteQuery();
          stream.Value.CopyTo(fs);
        }
        return resultFilePath;
      }
      finally
      {
        if (stream != null && stream.Value != null)
          stream.Value.Dispose();
      }
    }
  }
  /// <summary>
  /// Resolves the files of a SharePoint document library folder and its sub folders, signed in with
  /// the user's network credentials. With IndexHistory, the earlier versions of each file are
  /// listed too; their patterns are read from the file's own URL.
  /// </summary>
  public class SharePointFileProvider : ITallaNexFileProvider
  {
    /// <summary>
    /// Keyed by URL ignoring case, so a file reached through two configured folders is stored once,
    /// with the later entry replacing the earlier one.
    /// </summary>
    private readonly Dictionary<string, TallaNexFile> _Files = new Dictionary<string, TallaNexFile>(StringComparer.InvariantCultureIgnoreCase);

    /// <summary>
    /// Any http(s) address, also once the normalisation has reduced its "//" to "/".
    /// </summary>
    public static bool IsSharepointPath(string path)
      => path != null && (path.StartsWith("http:", StringComparison.InvariantCultureIgnoreCase) || path.StartsWith("https:", StringComparison.InvariantCultureIgnoreCase));

    /// <summary>
    /// Turns a SharePoint address as copied from the browser into the folder's plain URL: a
    /// library view such as ".../Forms/AllItems.aspx?id=/sites/p/Docs/A" gives
    /// "https://host/sites/p/Docs/A". The address is unescaped and its "//" restored; other paths
    /// are returned as they are.
    /// </summary>
    public static string cleanSharePointUrl(string url)
    {
      if (!IsSharepointPath(url)) return url;
      var m = System.Text.RegularExpressions.Regex.Match(Uri.UnescapeDataString(url), @"^(https?):/+([^/?]+)([^?]*)(?:\?(.*))?$", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
      if (!m.Success) return url;
      string path = m.Groups[3].Value;
      // An id or RootFolder value in the query, already unescaped, replaces the path.
      var folder = System.Text.RegularExpressions.Regex.Match(m.Groups[4].Value, @"(?:^|&)(?:id|RootFolder)=([^&]+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
      if (folder.Success) path = folder.Groups[1].Value;
      return m.Groups[1].Value.ToLowerInvariant() + "://" + m.Groups[2].Value + path.TrimEnd('/');
    }

    /// <summary>
    /// The site of a folder URL: the first two levels under /sites/ or /teams/, else the host.
    /// </summary>
    private static string GetSiteUrl(Uri folder)
    {
      string[] levels = folder.AbsolutePath.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
      bool isSite = levels.Length > 1 && (levels[0].Equals("sites", StringComparison.InvariantCultureIgnoreCase) || levels[0].Equals("teams", StringComparison.InvariantCultureIgnoreCase));
      return folder.GetLeftPart(UriPartial.Authority) + (isSite ? "/" + levels[0] + "/" + levels[1] : "");
    }

    /// <summary>
    /// Returns null when cancelled, like the Explorer provider.
    /// </summary>
    public IEnumerable<TallaNexFile> ResolveFiles(Indexer indexer, IReportProgress p)
    {
      // Cleared on each call, so GetSystemFile only finds files from the latest resolution.
      _Files.Clear();
      foreach (string dir in indexer.Dirs.Select(d => cleanSharePointUrl(d)).Where(d => !indexer.Options.Exclude(d, true)))
      {
        var folderUri = new Uri(dir);
        // The context stays open: the files download through it when they are indexed.
        var ctx = new ClientContext(GetSiteUrl(folderUri)) { Credentials = CredentialCache.DefaultNetworkCredentials };
        // The folder is addressed by its unescaped server-relative path; a cancelled walk abandons
        // all folders and returns null.
        if (!AddFolderFiles(ctx, ctx.Web.GetFolderByServerRelativeUrl(Uri.UnescapeDataString(folderUri.AbsolutePath)), indexer, p))
          return null;
      }
      // Returns a copy of the values, so a later call that clears _Files does not empty the list
      // already returned.
      return _Files.Values.ToList();
    }

    private bool AddFolderFiles(ClientContext ctx, Folder folder, Indexer indexer, IReportProgress p)
    {
      // Cancellation is checked once per folder, before that folder's round trip.
      if (p.IsCanceled) return false;
      ctx.Load(folder.Files);
      ctx.Load(folder.Folders);
      // One round trip loads both the folder's files and its subfolders.
      ctx.ExecuteQuery();
      string host = new Uri(ctx.Url).GetLeftPart(UriPartial.Authority);
      foreach (File file in folder.Files)
      {
        string fileUrl = host + file.ServerRelativeUrl;
        if (indexer.Options.Exclude(fileUrl)) continue;
        ctx.Load(file.Author);
        ctx.Load(file.Versions);
        // A second round trip per file loads Author, which the SharePointFile constructor needs,
        // and Versions, which the history listing uses.
        ctx.ExecuteQuery();
        _Files[fileUrl] = new SharePointFile(file, fileUrl);
        if (!indexer.Options.IndexHistory) continue;
        foreach (FileVersion version in file.Versions)
        {
          // Version URLs are joined to the context's site URL, not to the host.
          string versionUrl = ctx.Url.TrimEnd('/') + "/" + version.Url;
          _Files[versionUrl] = new SharePointVersionFile(version, versionUrl, fileUrl);
        }
      }
      // An excluded subfolder is skipped with its whole subtree; a false from a subfolder means
      // cancellation and is passed straight up.
      foreach (Folder sub in folder.Folders)
        if (!indexer.Options.Exclude(host + sub.ServerRelativeUrl, true) && !AddFolderFiles(ctx, sub, indexer, p))
          return false;
      return true;
    }

    /// <summary>
    /// Downloads the resolved file at that address into the local SharePoint cache.
    /// </summary>
    public string GetSystemFile(string FileName) => _Files[FileName].GetLocalFilePath();
    /// <summary>
    /// Gives the base root in the same cleaned form that ResolveFiles uses for the configured
    /// folders.
    /// </summary>
    public string GetVirtualRoot(string BaseRoot) => cleanSharePointUrl(BaseRoot);
  }

  /// <summary>
  /// Resolves files from local or network folders; addresses are stored in %UserProfile% and UNC
  /// forms and expanded back when the file is opened.
  /// </summary>
  public class ExplorerFileProvider : ITallaNexFileProvider
  {
    /// <summary>
    /// A path longer than MAX_LENGTH is not opened; instead the date of the nearest ancestor folder
    /// that is short enough is returned, walking up one level at a time.
    /// </summary>
    public static System.DateTime SafeGetFileDate(string filepath, bool created)
    {
      if (filepath.Length <= MAX_LENGTH)
      {
        if (created)
          return new System.IO.FileInfo(filepath).CreationTimeUtc;
        else
          return new System.IO.FileInfo(filepath).LastWriteTimeUtc;
      }
      else
      {
        //Safe Dates on directories
        return ExplorerFileProvider.SafeGetDirectoryDate(ExplorerFileProvider.SafeGetDirectory(filepath), created);
      }
    }

    private static System.DateTime SafeGetDirectoryDate(string directory, bool created)
    {
      if (directory.Length <= MAX_LENGTH)
      {
        if (created)
          return new System.IO.DirectoryInfo(directory).CreationTimeUtc;
        else
          return new System.IO.DirectoryInfo(directory).LastWriteTimeUtc;
      }
      else
      {
        //Recurse
        return ExplorerFileProvider.SafeGetDirectoryDate(ExplorerFileProvider.SafeGetDirectory(directory), created);
      }
    }

    /// <summary>
    /// Drops the last backslash-separated part, so 'C:\a\b\c.nwd' gives 'C:\a\b'.
    /// </summary>
    private static string SafeGetDirectory(string filepath)
    {
      string[] parts = filepath.Split('\\');
      return String.Join("\\", parts.Take(parts.Count() - 1).ToArray());
    }

    /// <summary>
    /// Looks up the network share behind the first two characters as a drive: 'Z:\Models\a.nwd'
    /// with Z: mapped to '\\srv\share' gives '\\srv\share\Models\a.nwd', and an unmapped drive
    /// keeps the path unchanged.
    /// </summary>
    private static string GetUNCPath(string LocalPath)
    {
      if (String.IsNullOrEmpty(LocalPath))
        return LocalPath;
      string drive = LocalPath.Substring(0, 2);

      System.Text.StringBuilder sb = new System.Text.StringBuilder(500);
      int size = 500;
      // Without mpr.dll (off Windows) no drive is mapped, as when WNetGetConnection fails.
      try { WNetGetConnection(drive, sb, ref size); } catch (DllNotFoundException) { }

      string unc = sb.ToString();
      if (String.IsNullOrEmpty(unc))
        return LocalPath;
      return unc + "\\" + LocalPath.Substring(3);
    }

    /// <summary>
    /// Read once, when the type is first used.
    /// </summary>
    private static string _UserFolder = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile);
    /// <summary>
    /// Replaces the profile folder with %UserProfile%, which ToLocalPath expands back for whichever
    /// user runs the indexer.
    /// </summary>
    public static string GetUserProfilePath(string LocalPath) => LocalPath.StartsWith(_UserFolder) ? LocalPath.Replace(_UserFolder, "%UserProfile%") : LocalPath;
    public static string ToResourceAddress(string LocalPath) => GetUNCPath(GetUserProfilePath(LocalPath));
    public static string ToLocalPath(string ResourceAddress) => Environment.ExpandEnvironmentVariables(ResourceAddress);

    const int MAX_LENGTH = 259;

    [System.Runtime.InteropServices.DllImport("mpr.dll")]
    private static extern int WNetGetConnection(string localName, System.Text.StringBuilder remoteName, ref int length);

    public IEnumerable<TallaNexFile> ResolveFiles(Indexer indexer, IReportProgress p)
    {

      // Explicit files are kept as resource addresses and are filtered only when
      // EnforceFilesFilters is on; files found in folders are always filtered.
      List<string> files = indexer.Files.Select(f => ToResourceAddress(f)).Where
        (f => !indexer.Options.EnforceFilesFilters || !indexer.Options.Exclude(f)).ToList();

      foreach (string dir in indexer.Dirs.Select(d => ToResourceAddress(d)).Where(d => !indexer.Options.Exclude(d, true)))
      {
        foreach (string ext in indexer.Options.RequiredExtensions)
        {
          if (p.IsCanceled)
            return null;
          // Each required extension is used as a search pattern over the whole folder tree; found
          // files are checked by their resource address but added as the local paths GetFiles
          // returns.
          files.AddRange(System.IO.Directory.GetFiles(ToLocalPath(dir), ext, System.IO.SearchOption.AllDirectories)
            .Where(f => !indexer.Options.Exclude(ToResourceAddress(f))));
        }
      }

      // Returned lazily, so each enumeration creates new ExplorerFile objects.
      return files.Select(f => new ExplorerFile(f));
    }

    public string GetSystemFile(string FileName) => ToLocalPath(FileName);
    public string GetVirtualRoot(string BaseRoot) => BaseRoot;
  }
}
