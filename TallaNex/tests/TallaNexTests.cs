/*
 * Exercises the indexer's parameter parsing, file resolution and path-pattern attributes against
 * temporary folders and a local SharePoint-style server. It also covers the logger, version
 * ordering, culture-independent quantity parsing, store list binding and persistence, the store
 * grid's drag reordering, the SQL LIKE matcher and the embedded store resources. Tests that change
 * process-wide state, such as the current directory or the current culture, restore it in finally
 * blocks. File-based tests write under a fresh random folder of the temp path, so runs do not see
 * each other's files.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace TallaNex.Tests
{
    public class TallaNexTests
    {
        /// <summary>
        /// A progress reporter that never asks to cancel, so file resolution is not cut short.
        /// </summary>
        class NoCancel : IReportProgress { public bool IsCanceled => false; }

        [Fact]
        public void IndexerFindsRepositoryFilesAndTheirPathAttributes()
        {
            string root = Path.Combine(Path.GetTempPath(), "TallaNexTests", Path.GetRandomFileName(), "Models");
            // Two models, a text file that the *.nwc,*.nwd filter leaves out, and a model under
            // Old that the folder exclusion leaves out.
            foreach (var f in new[] { @"TowerA/ARC/TA-ARC-L01_P01.nwc", @"TowerB/MEP/TB-MEP-L02_C01.nwd", @"TowerB/MEP/notes.txt", @"Old/TA-ARC-L01_P00.nwc" })
            {
                Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(root, f)));
                File.WriteAllText(Path.Combine(root, f), f);
            }
            var indexer = new Indexer();
            // Area and discipline take folder levels 1 and 2 below the root, and the revision
            // takes the last '_'-separated member of the file name; the root is also passed as the
            // last argument.
            indexer.ParseParameters(new[] { "--connection=Server=127.0.0.1", "--project=1", "--root=" + root, "--filter=*.nwc,*.nwd", "--folderexlcusion=Old",
                "--area=1", "--discipline=2", "--revision=f[_]l", "--retainDays=90", "--maxexponent=5", "--maxmixed=25", "--logfile=" + Path.Combine(root, "..", "log.txt"), root });

            // What Indexer.__Index does past its licence check.
            var files = indexer.FileProvider.ResolveFiles(indexer, new NoCancel()).ToList();
            files.ForEach(f => f.ParsePatterns(indexer.Options, indexer.FileProvider.GetVirtualRoot(indexer.Options.NormalisedFolderRoot)));

            // For example, TA-ARC-L01_P01.nwc gives area TowerA, discipline ARC and revision P01,
            // while the model key has '#' in place of the revision part.
            Assert.Equal(new[] { "TA-ARC-L01_# TowerA ARC P01", "TB-MEP-L02_# TowerB MEP C01" },
                files.Select(f => $"{f.ModelKey} {f.Area} {f.Discipline} {f.Revision}").OrderBy(s => s));
        }

        [Fact]
        public void IndexerFindsSharePointFilesWithTheirVersions()
        {
            string data = Path.Combine(Path.GetTempPath(), "TallaNexTests", Path.GetRandomFileName());
            string arc = Path.Combine(data, "sites", "p", "Shared Documents", "TowerA", "ARC");
            Directory.CreateDirectory(Path.Combine(arc, "_versions", "1.0"));
            File.WriteAllText(Path.Combine(arc, "TA-ARC-L01_P02.nwc"), "current");
            File.WriteAllText(Path.Combine(arc, "_versions", "1.0", "TA-ARC-L01_P02.nwc"), "first");
            File.WriteAllText(Path.Combine(arc, "readme.txt"), "not a model");
            // Binding to port 0 lets the system pick a free port, which is read and then released
            // so the server can take it.
            var free = new TcpListener(IPAddress.Loopback, 0);
            free.Start();
            string url = $"http://127.0.0.1:{((IPEndPoint)free.LocalEndpoint).Port}/";
            free.Stop();
            // The server runs on a background thread and serves the data folder, so it does not
            // keep the test process alive.
            new Thread(() => SharePointServer.Program.Main(new[] { url, data })) { IsBackground = true }.Start();
            // Waits until the server takes connections.
            SpinWait.SpinUntil(() => { try { using (new TcpClient("127.0.0.1", new System.Uri(url).Port)) return true; } catch (SocketException) { return false; } }, 10000);

            var indexer = new Indexer();
            // The root is the document library's URL with its space encoded; with --history the
            // older copy under _versions is expected as well.
            indexer.ParseParameters(new[] { "--connection=Server=127.0.0.1", "--project=1", "--root=" + url + "sites/p/Shared%20Documents", "--filter=*.nwc", "--history",
                "--area=1", "--discipline=2", "--revision=f[_]l", "--retainDays=90", "--maxexponent=5", "--maxmixed=25", "--logfile=" + Path.Combine(data, "log.txt") });
            // As TallaNexIndexingAddin.Execute does when no path is given.
            indexer.Dirs.Add(indexer.Options.NormalisedFolderRoot);
            var files = indexer.FileProvider.ResolveFiles(indexer, new NoCancel()).ToList();
            files.ForEach(f => f.ParsePatterns(indexer.Options, indexer.FileProvider.GetVirtualRoot(indexer.Options.NormalisedFolderRoot)));

            // The current file must come out as version 2.0 and the copy under _versions/1.0 as
            // version 1.0, each read back with its own content.
            Assert.Equal(new[] { "TowerA ARC P02 2.0 current", "TowerA ARC P02 1.0 first" },
                files.Select(f => $"{f.Area} {f.Discipline} {f.Revision} {f.Version} {File.ReadAllText(indexer.FileProvider.GetSystemFile(f.ResourceAddress))}"));
            // Both downloads stay apart: the version's copy does not overwrite the current file's.
            Assert.Equal(new[] { "current", "first" }, files.Select(f => File.ReadAllText(indexer.FileProvider.GetSystemFile(f.ResourceAddress))));
        }

        [Fact]
        public void LogFileWithoutFolderIsCreated()
        {
            string cwd = Directory.GetCurrentDirectory();
            // The logger gets a bare file name, so the test runs inside a fresh current directory
            // and restores the previous one afterwards.
            Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "TallaNexTests", Path.GetRandomFileName())).FullName);
            try
            {
                new Logger("log.txt", false).WriteLine("started");
                Assert.Contains("started", File.ReadAllText("log.txt"));
            }
            finally { Directory.SetCurrentDirectory(cwd); }
        }

        /// <summary>
        /// A version that supplies only a base date; all of its labels are null.
        /// </summary>
        class DatedVersion : IVersionable
        {
            public DateTime Date;
            public string GetLabel(string title) => null;
            public DateTime GetBaseDate() => Date;
            public string GetReleaseLabel() => null;
            public string GetMilestoneLabel() => null;
        }

        [Fact]
        public void OfTwoVersionsTheEarlierIsThePrevious()
        {
            var earlier = new DatedVersion { Date = new DateTime(2024, 1, 1) };
            // The versions are added out of order, and the set sorts them on first read, so the
            // January version ends up second to last, which is Previous.
            var versions = new ModelHistorySet(new VersionSetSorter()) { new DatedVersion { Date = new DateTime(2024, 2, 1) }, earlier };
            Assert.True(versions.IsPrevious(earlier));
        }

        [Fact]
        public void QuantityReadsTheDotAsDecimalPointInAnyCulture()
        {
            var culture = CultureInfo.CurrentCulture;
            // German culture uses ',' as the decimal separator and '.' for grouping; 0.5 must
            // still read as a half, and 1.234,5 as 1234.5.
            CultureInfo.CurrentCulture = new CultureInfo("de-DE");
            try
            {
                Assert.Equal(0.5, Quantity.Parse("0.5 m", new UnitParsingOption(), true).Value);
                Assert.Equal(1234.5, Quantity.Parse("1.234,5 m", new UnitParsingOption(), true).Value);
            }
            finally { CultureInfo.CurrentCulture = culture; }
        }

        [Fact]
        public void PatternsPickLevelsAndFileNameParts()
        {
            const string root = @"C:\Proj\Models";
            const string file = @"C:\Proj\Models\TowerA\ARC\TA-ARC-L01_P01.nwc";
            // With root C:\Proj\Models, level 0 is Models, -1 is its parent Proj, and l is the
            // file's own folder ARC; "f[-_]l-1" splits TA-ARC-L01_P01 into TA, ARC, L01 and P01
            // and takes the one before the last, L01.
            Assert.Equal("Models", PatternHelpers.TryGetPathAttributes(root, file, "0"));
            Assert.Equal("Proj", PatternHelpers.TryGetPathAttributes(root, file, "-1"));
            Assert.Equal("ARC", PatternHelpers.TryGetPathAttributes(root, file, "l"));
            Assert.Equal("L01", PatternHelpers.TryGetPathAttributes(root, file, "f[-_]l-1"));
            Assert.Equal(@"TowerA\TA-ARC-L01_P01", PatternHelpers.TryGetPathAttributes(root, file, @"1\f[.]1"));
            // URLs are split on '/' too, so level 1 under the Docs library is A.
            Assert.Equal("A", PatternHelpers.TryGetPathAttributes("https://host/sites/p/Docs", "https://host/sites/p/Docs/A/x_1.nwc", "1"));
            Assert.True(PatternHelpers.UseFileParts(@"1\f[_]2"));
            Assert.False(PatternHelpers.UseFileParts(@"1\l"));
        }

        [Fact]
        public void PatternsThatDoNotFitThePathGiveNothing()
        {
            const string file = @"C:\Proj\Models\TowerA\TA-ARC.nwc";
            // The file sits one level below the root, so level 2 does not exist; TA-ARC split by
            // '-' has two members, not three; x is not a valid part; and C:\Other is not a prefix
            // of the file path.
            Assert.Equal("", PatternHelpers.TryGetPathAttributes(@"C:\Proj\Models", file, "2"));
            Assert.Equal("", PatternHelpers.TryGetPathAttributes(@"C:\Proj\Models", file, "f[-]3"));
            Assert.Equal("", PatternHelpers.TryGetPathAttributes(@"C:\Proj\Models", file, "x"));
            Assert.Equal("", PatternHelpers.TryGetPathAttributes(@"C:\Other", file, "1"));
        }

        [Fact]
        public void StoreListKeepsExactlyItsStores()
        {
            var stores = new DumpsterList
            {
                new SQLDumpster("Server=db1;Database=Models", "dss") { StoreName = "Main", TimeoutSeconds = 60 },
                new SQLDumpster("Server=db2", "dbo") { StoreName = "Backup" }
            };
            // As StoreConfigUF binds its grid: the host list must mirror the stores one for one.
            var hosts = new DumpsterHostList(stores);
            // After each step, checks that the hosts still wrap exactly the stores, in order, then
            // lists each store's fields.
            string Stores() { Assert.Equal(stores, hosts.Select(h => h.Store)); return string.Join(",", stores.Select(d => $"{d.StoreName}|{d.ConnectionString}|{d.Schema}|{d.TimeoutSeconds}")); }

            hosts.AddNew().Store.StoreName = "New";                                      // the grid's new row
            stores.Add(new SQLDumpster("Server=db1", "") { StoreName = "Copy" });       // "New Dumpster" copying a store
            hosts.RemoveAt(2);                                                            // the delete column
            var moved = hosts[2]; hosts.RemoveAt(2); hosts.Insert(0, moved);              // a drag to the top
            stores.Insert(1, new SQLDumpster("Server=db3", "") { StoreName = "Gone" }); stores.RemoveAt(1); // a store taken out of the list itself
            // RemoveAt(2) dropped New, the drag moved Copy to the top, and Gone was added and
            // taken out again; the timeout of 300 belongs to the stores whose timeout was never
            // set.
            string kept = "Copy|Server=db1||300,Main|Server=db1;Database=Models|dss|60,Backup|Server=db2|dbo|300";
            Assert.Equal(kept, Stores());

            string file = Path.GetTempFileName();
            stores.SaveAs(file);
            stores.LoadFile(file);
            Assert.Equal(kept, Stores());
            // Loading without merge replaces the contents with the three saved stores, while
            // merging appends them, so each store appears twice.
            stores.LoadFile(file, merge: true);
            Assert.Equal(kept + "," + kept, Stores());
        }

        [Fact]
        public void UpgradeTargetsTheSchemaOfAStoreWhoseNameHasUnderscores()
        {
            // The store's schema name contains underscores, and the deployment form must show it
            // whole in its NameLbl label.
            using (var form = new DeploymentUF(new SQLDumpster("Server=db1", "A_B_TallaNex"), new Version(1, 0)))
                Assert.Equal("A_B_TallaNex", form.Controls.Find("NameLbl", true).Single().Text);
        }

        [Fact]
        public void IndexerKeepsTheVersionPatternApartFromTheVersionRegex()
        {
            var indexer = new Indexer();
            // Both the version regex switch and the version pattern switch are given, and each
            // must land in its own option.
            indexer.ParseParameters(new[] { "--connection=Server=127.0.0.1", "--project=1", "--root=" + Path.GetTempPath(), "--versionregex=_v\\d+", "--version=f[_]l",
                "--retainDays=90", "--maxexponent=5", "--maxmixed=25" });
            Assert.Equal("f[_]l", indexer.Options.VersionPattern);
            Assert.Equal("_v\\d+", indexer.Options.FileVersioningRegex);
        }

        [Fact]
        public void FilterPatternsTakeWildcardsAfterPercent()
        {
            Assert.True("abc".SqlLike("a%_c"));
            Assert.True("aBd".SqlLike("a%[bc]d"));
            Assert.True("x".SqlLike("%_"));
            Assert.True("abc".SqlLike("%__"));
            Assert.False("abaa".SqlLike("%[bc]a"));
            Assert.True("axxb".SqlLike("a%b"));
            // "aba" against "a%b": the % stops at the b, then the trailing a sends matching back
            // to the %, which finds no later b, so the pattern's b is left unmatched.
            Assert.False("aba".SqlLike("a%b"));
        }

        [Fact]
        public void StoreFileWithXmlDeclarationLoads()
        {
            string file = Path.GetTempFileName();
            // The file starts with an XML declaration before the root element, and the single
            // store in it must still load.
            File.WriteAllText(file, "<?xml version=\"1.0\" encoding=\"utf-8\"?>\r\n<TallaNexDataStores><DataStore StoreName=\"Main\" ConnectionString=\"Server=db1\" Schema=\"dss\" TimeoutSeconds=\"60\" /></TallaNexDataStores>");
            var stores = new DumpsterList();
            stores.LoadFile(file);
            Assert.Equal("Main|dss|60", string.Join(",", stores.Select(d => $"{d.StoreName}|{d.Schema}|{d.TimeoutSeconds}")));
        }

        class DragGrid : DataGridViewNewRow
        {
            // What OnCellMouseDown records before DoDragDrop, then one DragOver above the row.
            public void DragOver(int source, int over)
            {
                // The source fields are set only while no drag is recorded (source index
                // negative), so repeated calls continue the same drag.
                var f = typeof(DataGridViewNewRow).GetField("_dragSourceIndex", BindingFlags.NonPublic | BindingFlags.Instance);
                if ((int)f.GetValue(this) < 0)
                {
                    f.SetValue(this, source);
                    typeof(DataGridViewNewRow).GetField("_draggedItem", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(this, Rows[source].DataBoundItem);
                }
                var r = GetCellDisplayRectangle(0, over, false);
                var p = PointToScreen(new Point(r.X + r.Width / 2, r.Y + r.Height / 2));
                // Raises DragOver at the screen point at the centre of the first cell of the
                // target row.
                OnDragOver(new DragEventArgs(null, 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.None));
            }
        }

        [Fact]
        public void StoreGridDragMovesARowDownAndUp()
        {
            var stores = new DumpsterList { new SQLDumpster { StoreName = "A" }, new SQLDumpster { StoreName = "B" }, new SQLDumpster { StoreName = "C" } };
            using (var form = new Form() { Width = 300, Height = 300 })
            {
                // As StoreConfigUF binds ConfigsDGT.
                var grid = new DragGrid { Dock = DockStyle.Fill, AutoGenerateColumns = false, ReorderingColumnIndex = 0 };
                grid.Columns.Add(new DataGridViewTextBoxColumn { DataPropertyName = "StoreName" });
                form.Controls.Add(grid);
                // The grid is bound to a host list over stores, so moving rows must reorder the
                // stores list itself.
                grid.DataSource = new DumpsterHostList(stores);
                // The form is shown so the rows have display rectangles to compute the drag points
                // from.
                form.Show();
                string Order() => string.Join("", stores.Select(s => s.StoreName));

                // All three calls are one drag of A: first over B's row, then over C's row, then
                // back over the top row.
                grid.DragOver(0, 1);
                Assert.Equal("BAC", Order());
                grid.DragOver(0, 2);
                Assert.Equal("BCA", Order());
                grid.DragOver(0, 0);
                Assert.Equal("ABC", Order());
            }
        }

        [Fact]
        public void StoreStatementsAndMigrationAreEmbedded()
        {
            // Counts the non-public static string properties of the generated resources class
            // whose text is not empty.
            var statements = typeof(Properties.Resources).GetProperties(BindingFlags.Static | BindingFlags.NonPublic).Where(p => p.PropertyType == typeof(string));
            Assert.Equal(30, statements.Count(p => !string.IsNullOrEmpty((string)p.GetValue(null))));
            // What a new store's deployment runs: the migrations from version 0.0 on.
            Assert.True(new SQLDumpster().HasSchemaUpdate(new System.Version("0.0")));
        }
    }
}
