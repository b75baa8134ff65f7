using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using DalbeTra.BoardElements.Tree;
using Xunit;

namespace DalbeTra.BoardElements.Tests
{
    /// <summary>
    /// The board of Board.bsxp, one element of each kind on the People text view, loaded as the
    /// program loads it: the elements' library through the provider, then the project file. The
    /// controls are built for real in a window (run under Xvfb). There is no licence here, so the
    /// board is only read and filtered, never edited.
    /// </summary>
    public class BoardElementsTests
    {
        private static void LoadElements()
        {
            BoardElementProvider.Provider.LoadLibrary(typeof(BoardKpiElement).Assembly.Location);
            // The text source is found among the loaded libraries.
            GC.KeepAlive(typeof(DalbeTraTextDataSource.TextDataSource));
        }

        private static SensBoard OpenBoard()
        {
            LoadElements();
            return new SensDispatcher(null, Path.GetFullPath("Board.bsxp")).DataNode.Boards.Single();
        }

        /// <summary>
        /// Writes and opens a project of one text view per csv given, each loaded, and a board with
        /// a tree on the first view, with one parent/child level: Id under Boss.
        /// </summary>
        private static BoardTreeElement OpenTree(params string[] csvs)
        {
            LoadElements();
            var ids = csvs.Select(c => Guid.NewGuid()).ToList();
            var views = string.Concat(csvs.Select((c, i) =>
            {
                var csv = Path.GetTempFileName();
                File.WriteAllText(csv, c);
                return $"<SensDataView ViewType=\"DalbeTraTextDataSource.TextDataView\" ViewId=\"{ids[i]}\" Name=\"V{i}\" SourceFilePath=\"{csv}\" Delimiter=\",\" HasHeaders=\"True\" TextQualified=\"False\" />";
            }));
            var project = Path.GetTempFileName() + ".bsxp";
            File.WriteAllText(project, "<?xml version=\"1.0\" encoding=\"utf-8\"?><SensDispatcher Name=\"Tree\" BackupOnSave=\"Never\"><SensDataNode><DataSources>" +
                $"<SensDataSource SourceType=\"DalbeTraTextDataSource.TextDataSource\" SourceId=\"{Guid.NewGuid()}\" Name=\"Text files\"><DataViews>{views}</DataViews></SensDataSource></DataSources>" +
                $"<Boards><SensBoard BoardId=\"{Guid.NewGuid()}\" Name=\"Tree board\"><Elements><BoardElement ElementType=\"DalbeTra.BoardElements.BoardTreeElement\" ViewId=\"{ids[0]}\">" +
                "<Position x=\"1\" y=\"1\" /><Size width=\"9\" height=\"9\" /><Levels><TreeElementLevel Type=\"ParentChild\" Field=\"Id\" ParentField=\"Boss\" /></Levels>" +
                "</BoardElement></Elements></SensBoard></Boards></SensDataNode></SensDispatcher>");
            var node = new SensDispatcher(null, project).DataNode;
            foreach (var v in node.DataSources.Single().DataViews) v.Refresh(RefreshReason.User);
            return (BoardTreeElement)node.Boards.Single().Elements.Single();
        }

        /// <summary>Shows the controls in a window, runs the check and closes the window.</summary>
        private static void InWindow(IEnumerable<Control> controls, Action check)
        {
            using (var form = new Form() { Width = 1000, Height = 700 })
            {
                var panel = new FlowLayoutPanel() { Dock = DockStyle.Fill };
                foreach (var c in controls) { c.Size = new System.Drawing.Size(480, 330); panel.Controls.Add(c); }
                form.Controls.Add(panel);
                form.Show();
                Application.DoEvents();
                check();
            }
        }

        /// <summary>Lets the window work until the condition holds or five seconds have passed.</summary>
        private static bool Pump(Func<bool> condition)
        {
            var until = DateTime.Now.AddSeconds(5);
            while (!condition() && DateTime.Now < until)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
            return condition();
        }

        private static IEnumerable<T> Find<T>(Control parent) where T : Control
        {
            foreach (Control c in parent.Controls)
            {
                if (c is T t) yield return t;
                foreach (var inner in Find<T>(c)) yield return inner;
            }
        }

        /// <summary>A viewer with no model, as the standalone program has.</summary>
        private class TestViewer : DalbeTraViewer
        {
            public override string Name => "Test";
        }

        /// <summary>
        /// The program's panel opens the project and shows the board on its canvas: each element
        /// in its panel, with its control. The test starts behind the project tree, which a viewer
        /// licence enables, by activating the board as the tree does.
        /// </summary>
        [Fact]
        public void EachElementOfTheBoardShowsItsControlOnTheCanvas()
        {
            LoadElements();
            Assert.Equal(new[] { "Filter", "Html/Text", "Image", "KPI", "Table", "Tree" },
                         BoardElementProvider.Provider.Instantiators.Select(i => i.DisplayName).OrderBy(n => n, StringComparer.Ordinal));
            var controller = new DalbeTraController(new TestViewer());
            var panel = new DalbeTraControl(controller);
            InWindow(new[] { panel }, () =>
            {
                controller.AddProjectFromFile(Path.GetFullPath("Board.bsxp"));
                var board = controller.Dispatchers.Single().DataNode.Boards.Single();
                Assert.Equal(new[] { typeof(BoardFilterElement), typeof(BoardKpiElement), typeof(BoardImageElement), typeof(BoardTableElement), typeof(BoardTreeElement), typeof(BoardHtmlElement) },
                             board.Elements.Select(e => e.GetType()));
                controller.SetActiveBoard(board, RefreshReason.User);
                board.Refresh(RefreshReason.User, false);
                var canvas = Find<Canvas>(panel).Single();
                Assert.True(Pump(() => Find<KpiElementControl>(canvas).Any() && Find<HtmlElementControl>(canvas).Any()));
                Assert.Equal("All", Find<Label>(Find<FilterElementControl>(canvas).Single()).First().Text);
                // The KPI sums the ages of the four rows.
                Assert.True(Pump(() => Find<StyledLabel>(Find<KpiElementControl>(canvas).Single()).Single().Text == "156"));
                Assert.NotNull(Find<PictureBoxCropping>(canvas).Single().Image);
                Assert.True(Pump(() => Find<DataGridView>(Find<DalbeTraDataControl>(canvas).Single()).First().Rows.Count == 4));
                Assert.Equal(new[] { "Lyon", "Paris", "Rome" },
                             Find<TreeView>(Find<TreeElementControl>(canvas).Single()).First().Nodes.Cast<TreeNode>().Select(n => n.Text).OrderBy(t => t));
                // Each element's editors are built too, as the board's editing panel builds them.
                Assert.Equal(6, board.Elements.SelectMany(e => ((IElementConfigurable)e).GetEditingSections()).Count());
            });
        }

        [Fact]
        public void TheFilterElementFiltersTheViewAndTheKpiFollows()
        {
            var board = OpenBoard();
            var filter = (BoardFilterElement)board.Elements[0];
            filter.View.Refresh(RefreshReason.User);
            var controls = new[] { filter.GetCanvasControl(), board.Elements[1].GetCanvasControl() };
            InWindow(controls, () =>
            {
                Find<Button>(controls[0]).First(b => b.Name == "DropDwonBtn").PerformClick();
                var dropDown = Application.OpenForms.Cast<Form>().Single(f => Find<ViewColumnValuesFilterControl>(f).Any());
                var values = Find<TreeViewSearch>(dropDown).Single();
                Assert.True(Pump(() => values.Nodes.Count == 3));
                // The drop-down opens just below the filter, whatever the filter's place.
                var filterOnScreen = controls[0].RectangleToScreen(controls[0].ClientRectangle);
                Assert.Equal(new System.Drawing.Point(filterOnScreen.Left, filterOnScreen.Bottom + 1), dropDown.Location);
                // Only Paris stays ticked, then a click elsewhere closes the drop-down and applies
                // the filter: Xvfb has no window manager to move the activation, so the test
                // raises the drop-down's deactivation itself.
                foreach (TreeNode n in values.Nodes) n.Checked = n.Text == "Paris";
                typeof(Form).GetMethod("OnDeactivate", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(dropDown, new object[] { EventArgs.Empty });
                Assert.False(dropDown.Visible);
                Assert.True(Pump(() => filter.View.GetFilteredRows().Count() == 2));
                Assert.Equal(new[] { "Ann", "Dan" }, filter.View.GetFilteredRows().Select(r => (string)r["Name"]));
                Assert.Equal("86", Find<StyledLabel>(controls[1]).Single().Text);
                Assert.Contains("Paris", Find<Label>(controls[0]).First().Text);
            });
        }

        [Fact]
        public void TheTreeShowsTheParentsOfTheViewItIsSwitchedTo()
        {
            var tree = OpenTree("Id,Boss\na,\nb,a\n", "Id,Boss\na,\nb,c\nc,a\n");
            var control = (TreeElementControl)tree.GetCanvasControl();
            // The element's view binding sets the control's view: in the second view b's parent
            // is c, whose parent is a, so a is the only root.
            control.DataView = tree.Board.Parent.DataSources.Single().DataViews[1];
            Assert.Equal(new[] { "a" }, Find<TreeView>(control).First().Nodes.Cast<TreeNode>().Select(n => n.Text));
        }

        [Fact]
        public void ATreeWhoseBlankParentMatchesARowWithABlankParentIsBuilt()
        {
            var tree = OpenTree("Id,Boss\nX,\n,\n");
            TreeView treeView = null;
            var build = new System.Threading.Thread(() => treeView = Find<TreeView>(tree.GetCanvasControl()).First()) { IsBackground = true };
            build.Start();
            Assert.True(build.Join(10000), "The tree was still being built after 10 s.");
            Assert.Contains("X", treeView.Nodes.Cast<TreeNode>().Select(n => n.Text));
        }

        [Fact]
        public void AClosedHierarchyEditorNoLongerFollowsTheLevels()
        {
            var tree = (BoardTreeElement)OpenBoard().Elements[4];
            var editor = new TreeElementEditor(tree);
            editor.Dispose();
            tree.Levels.Add(new TreeElementLevel());
            Assert.Empty(editor.Controls);
        }
    }
}
