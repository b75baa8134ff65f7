/*
 * Exercises the Revit transfers, colour filters, selection sync and ID Match against a fixture
 * that xUnit rebuilds for every test. The fixture has three walls W1 to W3 whose Fire Rating
 * starts empty, and a memory view holding rows W1/EI 60 and W2/EI 120. Each test makes a change
 * through the viewer or a transfer, where it matters asserts that Revit has not changed yet, then
 * calls Idle and checks the document, its active view or the view's rows. MemoryView supplies the
 * rows from an in-memory table merged in on refresh, and its one Add action appends to that table.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using DalbeTra.Api;
using Xunit;

namespace PrireZo.Tests
{
    /// <summary>
    /// The DalbeTra viewer inside Revit, started as Revit starts it (DalbeTraApp.OnStartup) on the Revit stand-in, with
    /// three walls tied to a view of two rows by their Mark. The transfers and the match are loaded from their XML, as
    /// a project file gives them (changing them in code needs an Admin licence). Revit's work runs when it idles.
    /// </summary>
    public class PrireZoTests
    {
        /// <summary>
        /// MARK is a whole property element, while FIRE holds only attributes, so each test wraps
        /// it in the element name its XML needs (TargetProperty, SourceProperty or
        /// PropertyWrapper).
        /// </summary>
        const string MARK = "<PropertyWrapper Category='Identity Data' PropertyName='Mark' PropertyType='String' PropertyId='-1001' />";
        const string FIRE = "Category='Data' PropertyName='Fire Rating' PropertyType='String' PropertyId='0'";

        readonly UIApplication _Revit = new UIApplication();
        readonly Document _Doc = new Document("Walls");
        readonly DalbeTraAppearancesViewer _Viewer;
        readonly SensDispatcher _Project;
        readonly MemoryView _View;

        public PrireZoTests()
        {
            var app = new DalbeTraApp();
            // Startup must succeed before the controller's viewer is read and cast.
            Assert.Equal(Result.Succeeded, app.OnStartup(new UIControlledApplication(_Revit)));
            _Viewer = (DalbeTraAppearancesViewer)app.Controller.Viewer;

            // The wall type is its own element; the Wall helper skips it by excluding element
            // types.
            var wallType = _Doc.Add(new HostObjAttributes("Basic Wall"));
            var mark = new Definition("Mark", BuiltInParameterGroup.PG_IDENTITY_DATA, StorageType.String) { BuiltInParameter = BuiltInParameter.ALL_MODEL_MARK };
            var fire = new Definition("Fire Rating", BuiltInParameterGroup.PG_DATA, StorageType.String);
            foreach (string m in new[] { "W1", "W2", "W3" })
            {
                Element wall = _Doc.Add(new Element(m, wallType.Id));
                wall.AddParameter(mark, m);
                // Fire Rating is added without a value, so it reads null until a transfer or a
                // transaction sets it.
                wall.AddParameter(fire);
            }
            _Revit.OpenDocument(_Doc);
            _Revit.Idle();

            _Project = new SensDispatcher(_Viewer);
            var source = new MemorySource();
            _Project.DataNode.DataSources.Add(source);
            _View = new MemoryView(source);
            source.DataViews.Add(_View);
            // Rows go into the backing table and reach the view only through the Refresh below,
            // which merges them in.
            _View.Data.Rows.Add("W1", "EI 60");
            _View.Data.Rows.Add("W2", "EI 120");
            _View.Refresh(RefreshReason.User);
            _Viewer.SetIdMatch(_View, new IDMatch(_Viewer, Xml($"<DalbeTraIDMatch><Conditions><Condition Junction='OR' SourcePropertyName='Mark'>{MARK}</Condition></Conditions></DalbeTraIDMatch>")));
        }

        static XmlElement Xml(string xml)
        {
            var doc = new XmlDocument();
            doc.LoadXml(xml);
            return doc.DocumentElement;
        }

        /// <summary>
        /// Single throws unless the wall has exactly one Fire Rating parameter.
        /// </summary>
        Parameter FireRating(string mark) => _Doc.GetElement(Wall(mark)).Parameters.Cast<Parameter>().Single(p => p.Definition.Name == "Fire Rating");
        /// <summary>
        /// Walls are found by name, which the constructor set to the same text as their Mark.
        /// </summary>
        ElementId Wall(string mark) => new FilteredElementCollector(_Doc).WhereElementIsNotElementType().Single(e => e.Name == mark).Id;

        [Fact]
        public void TransfersViewValuesToParametersAndBack()
        {
            var toParameters = new DataTransferViewToParameters(Xml($"<DataTransferViewToParameters SourceViewId='{_View.ViewId}'><Mappings>" +
                $"<ViewToViewerSyncMapping SourceName='FireRating' Aggregation='First'><TargetProperty {FIRE} /></ViewToViewerSyncMapping></Mappings></DataTransferViewToParameters>"));
            toParameters.Execute(_Project.DataNode, _Viewer);
            // Right after Execute the parameter is still empty; the write happens only at the next
            // idle.
            Assert.Null(FireRating("W1").AsString());
            _Revit.Idle();
            Assert.Equal("EI 60", FireRating("W1").AsString());
            Assert.Equal("EI 120", FireRating("W2").AsString());

            // Back: W3, rated in Revit, has no row yet; the view's create action makes it from the parameters.
            using (var t = new Transaction(_Doc, "Rate W3"))
            {
                t.Start();
                FireRating("W3").Set("EI 90");
                t.Commit();
            }
            // Trace: candidates are W1, W2 and W3; only W3 has no row, so Add runs with Mark "W3"
            // and FireRating "EI 90" from the action mappings. After the refresh, W1 and W2
            // already hold their ratings, so the update phase finds no differing row and edits
            // nothing.
            var toView = new DataTransferParametersToView(Xml($"<DataTransferParametersToView TargetViewId='{_View.ViewId}' CreateNewRecords='True' CreateActionName='Add'>" +
                $"<TransferMappings><ViewerToViewSyncMapping TargetName='FireRating'><SourceProperty {FIRE} /></ViewerToViewSyncMapping></TransferMappings>" +
                $"<ActionMappings><ViewerToViewSyncMapping TargetName='Mark'>{MARK.Replace("PropertyWrapper", "SourceProperty")}</ViewerToViewSyncMapping>" +
                $"<ViewerToViewSyncMapping TargetName='FireRating'><SourceProperty {FIRE} /></ViewerToViewSyncMapping></ActionMappings></DataTransferParametersToView>"));
            toView.Execute(_Project.DataNode, _Viewer);
            // The created row comes last because Add appends to the backing table.
            Assert.Equal(new[] { "W1:EI 60", "W2:EI 120", "W3:EI 90" }, _View.AllRecords().Select(r => r["Mark"] + ":" + r["FireRating"]));
        }

        [Fact]
        public void TransferPanelKeepsItsCreateActionWhenTheViewsActionsAreReloaded()
        {
            var toView = new DataTransferParametersToView(Xml($"<DataTransferParametersToView TargetViewId='{_View.ViewId}' CreateNewRecords='True' CreateActionName='Add'>" +
                $"<ActionMappings><ViewerToViewSyncMapping TargetName='Mark'>{MARK.Replace("PropertyWrapper", "SourceProperty")}</ViewerToViewSyncMapping></ActionMappings></DataTransferParametersToView>"));
            using (var form = new Form())
            {
                // The panel sits on a shown form so its controls exist before CreateActionCB is
                // looked up.
                var panel = new DataTransferParametersToViewUC(toView, _View, _Viewer);
                form.Controls.Add(panel);
                form.Show();
                var actions = (ComboBox)panel.Controls.Find("CreateActionCB", true).Single();
                Assert.Equal("Add", actions.SelectedItem);

                // OK in the view's actions editor lists the actions again.
                typeof(DataTransferParametersToViewUC).GetMethod("BindView", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(panel, new object[] { _View });
                Assert.Equal("Add", actions.SelectedItem);
                // Rebinding must keep both the combo box's selection and the transfer's stored
                // action name.
                Assert.Equal("Add", toView.CreateActionName);
            }
        }

        [Fact]
        public void TransferPassesOverElementsWithoutARow()
        {
            // W3, rated in Revit, has no row in the view: its rating stays.
            using (var t = new Transaction(_Doc, "Rate W3"))
            {
                t.Start();
                // The rating is set first so the test can show that the transfer leaves it alone.
                FireRating("W3").Set("EI 15");
                t.Commit();
            }
            new DataTransferViewToParameters(Xml($"<DataTransferViewToParameters SourceViewId='{_View.ViewId}'><Mappings>" +
                $"<ViewToViewerSyncMapping SourceName='FireRating' Aggregation='First'><TargetProperty {FIRE} /></ViewToViewerSyncMapping></Mappings></DataTransferViewToParameters>")).Execute(_Project.DataNode, _Viewer);
            _Revit.Idle();
            Assert.Equal("EI 60", FireRating("W1").AsString());
            // W3 keeps EI 15 because the view has no W3 row to take a value from.
            Assert.Equal("EI 15", FireRating("W3").AsString());
        }

        [Fact]
        public void ColourFilterOverridesTheMatchedElementsOnly()
        {
            var filter = new ColorFilter();
            // Only the value EI 60 is coloured, so W1 gets overrides and W2, rated EI 120, gets
            // none.
            filter.LoadXmlString("<ColorFilter Name='F' FilteredProperty='FireRating'><ColoredValues><ColorValue Value='EI 60'>" +
                "<Color red='255' green='0' blue='0' alpha='128' /></ColorValue></ColoredValues></ColorFilter>");
            filter.SetView(_View);
            _Viewer.ApplyColorFilter(filter, false);
            Assert.Null(_Doc.ActiveView.GetElementOverrides(Wall("W1")).SurfaceForegroundPatternColor);
            _Revit.Idle();

            OverrideGraphicSettings w1 = _Doc.ActiveView.GetElementOverrides(Wall("W1"));
            Assert.Equal(255, w1.SurfaceForegroundPatternColor.Red);
            Assert.Equal(0, w1.ProjectionLineColor.Green);
            Assert.Equal(49, w1.Transparency);
            // The surface uses a solid fill pattern element, fetched from the document through the
            // override's pattern id.
            Assert.True(((FillPatternElement)_Doc.GetElement(w1.SurfaceForegroundPatternId)).GetFillPattern().IsSolidFill);
            Assert.Null(_Doc.ActiveView.GetElementOverrides(Wall("W2")).SurfaceForegroundPatternColor);

            _Viewer.UncolorizeAll();
            _Revit.Idle();
            Assert.Null(_Doc.ActiveView.GetElementOverrides(Wall("W1")).SurfaceForegroundPatternColor);
        }

        [Fact]
        public void SyncsSelectionsBothWaysAndIsolates()
        {
            // Revit to view: the selection made in Revit reaches the viewer after an idle and maps
            // back to the W2 row.
            _Revit.ActiveUIDocument.Selection.SetElementIds(new[] { Wall("W2") });
            _Revit.Idle();
            IDMatch match = _Viewer.GetIdMatch(_View);
            Assert.Equal(new object[] { "W2" }, _Viewer.GetViewerSelectionRows(match, false, false).Select(r => r["Mark"]));

            // View to Revit: selecting the W1 row selects the W1 wall and leaves one item in the
            // viewer's selection count.
            _Viewer.SelectMatches(_View.SelectRows("Mark = 'W1'"), match);
            _Revit.Idle();
            Assert.Equal(new[] { Wall("W1") }, _Revit.ActiveUIDocument.Selection.GetElementIds());
            Assert.Equal(1, _Viewer.SelectionCount);

            // Two selections before Revit idles: the latest is made, and it does not come back to filter the view.
            _Revit.GetDockablePane(DalbeTraApp.PaneId).Show();
            // The pane is shown and SyncViewerFilter turned on before the two selections, so the
            // test can check that the selection does not come back to filter the view.
            _Viewer.SyncViewerFilter = true;
            _Viewer.SelectMatches(_View.SelectRows("Mark = 'W2'"), match);
            _Viewer.SelectMatches(_View.SelectRows("Mark = 'W1'"), match);
            _Revit.Idle();
            Assert.Equal(new[] { Wall("W1") }, _Revit.ActiveUIDocument.Selection.GetElementIds());
            // Both rows still pass the view's filter; a filter taken from the selection would have
            // left one.
            Assert.Equal(2, _View.GetFilteredRows().Count());

            // HideUnselected hides every wall except the selected W1 in the active view's
            // temporary hide/isolate mode.
            _Viewer.HideUnselected(false);
            _Revit.Idle();
            Assert.True(_Doc.ActiveView.IsElementVisibleInTemporaryViewMode(TemporaryViewMode.TemporaryHideIsolate, Wall("W1")));
            Assert.False(_Doc.ActiveView.IsElementVisibleInTemporaryViewMode(TemporaryViewMode.TemporaryHideIsolate, Wall("W2")));
        }

        [Fact]
        public void SelectsByALaterOrGroupWhenTheRowLacksAnEarlierOnesValue()
        {
            // Fire rating or Mark: W3's row has no rating, so its Mark finds it.
            _View.Data.Rows.Add("W3", null);
            _View.Refresh(RefreshReason.User);
            _Viewer.SetIdMatch(_View, new IDMatch(_Viewer, Xml($"<DalbeTraIDMatch><Conditions><Condition Junction='OR' SourcePropertyName='FireRating'><PropertyWrapper {FIRE} /></Condition>" +
                $"<Condition Junction='OR' SourcePropertyName='Mark'>{MARK}</Condition></Conditions></DalbeTraIDMatch>")));
            // The row has no value for the first OR condition, so its Mark ties it to W3.
            _Viewer.SelectMatches(_View.SelectRows("Mark = 'W3'"), _Viewer.GetIdMatch(_View));
            _Revit.Idle();
            Assert.Equal(new[] { Wall("W3") }, _Revit.ActiveUIDocument.Selection.GetElementIds());
        }
    }

    /// <summary>A test data source: one view whose rows are kept in memory, with an "Add" action that appends one.</summary>
    public class MemorySource : SensDataSource
    {
        /// <summary>
        /// Each new view shares this source but has its own backing table.
        /// </summary>
        public override SensDataView NewView() => new MemoryView(this);
    }

    public class MemoryView : SensEditDataView, IActionables
    {
        /// <summary>
        /// Backing rows of the view; anything added here shows in the view only after its next
        /// refresh.
        /// </summary>
        public readonly DataTable Data = new DataTable();

        public MemoryView(SensDataSource source) : base(source)
        {
            Data.Columns.Add("Mark");
            Data.Columns.Add("FireRating");
            // The one action, Add, which the transfer tests name with CreateActionName='Add'.
            Actionables = new BindingList<Actionable> { new AddRow(this) };
        }

        public BindingList<Actionable> Actionables { get; }
        /// <summary>
        /// Merge copies the backing rows into the table the refresh fills.
        /// </summary>
        protected override void RefreshData(DataTable table) => table.Merge(Data);
        /// <summary>
        /// Row edits throw; the transfer tests only write values the rows already hold, and
        /// DataTransferParametersToView skips EditRows when no matched row differs.
        /// </summary>
        protected override void EditRowsData(DataRow[] baseRows, SensForm Form, string UserName, DateTime ModificationDate) => throw new NotSupportedException();
        public override List<FieldAllowedValue> GetAllowedValues(string ColumnName, EditingContext Context) => new List<FieldAllowedValue>();
        public override bool HasValueRestrictions(string ColumnName) => false;
        public override bool AllowNull(string ColumnName) => true;
        public override bool AllowOtherValues(string COlumnName) => true;
        protected override bool CanEditColumnBase(string baseColumnName, ref string message) => true;
        /// <summary>
        /// A row's base id is its Mark, the column the ID Match compares.
        /// </summary>
        public override object GetBaseRowId(DataRow baseRow, string baseColumnName) => baseRow["Mark"];

        class AddRow : Actionable
        {
            readonly MemoryView _View;

            public AddRow(MemoryView view) : base(view, "Add", false, ActionableType.Create, "", ActionLocations.None)
            {
                _View = view;
                // Arguments are named like the columns so that action mappings with TargetName
                // Mark or FireRating reach them; they are typed string, so resolved values are
                // converted to string.
                foreach (string c in new[] { "Mark", "FireRating" })
                    Arguments.Add(new ActionArgument(c, typeof(string), ActionArgumentEditMode.Optional, ActionArgumentDefaultMode.Null, "", c));
            }

            public override string XML_ROOT => "AddRow";
            /// <summary>
            /// Appends one row to the backing table; it reaches the view at the refresh the
            /// transfer makes after creating records.
            /// </summary>
            protected override void OnExecuteAction() => _View.Data.Rows.Add(Argument("Mark").Value, Argument("FireRating").Value);
        }
    }
}
