/*
 * Connects a Revit session to the DalbeTra viewer base class. It tracks the Revit selection, turns
 * match conditions into DataTable row filters and Revit parameter filter rules, and changes
 * visibility and graphic overrides in the active view. Work that touches the model is wrapped as a
 * RevitAction or RevitAsyncAction and queued; raising the external event makes Revit call Execute
 * later, which drains both queues. The Idling handler caches the active document and polls the
 * selection on each pass, so most lookups depend on the state that the last idle pass recorded.
 * Data transfer definitions are kept in a binding list and written to or read from the viewer's
 * XML element.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Events;
using DalbeTra.Api;
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Xml;
using Color = System.Drawing.Color;

namespace PrireZo
{
    /// <summary>
    /// Acts as the matching viewer, the transfer viewer and the Revit external event handler at
    /// once, so the same instance queues work and also runs it when Revit calls back.
    /// </summary>
    internal class RevitDalbeTraViewer : DalbeTraAppearancesViewer, ITransferViewer, IExternalEventHandler
    {
        /// <summary>
        /// Synchronous actions waiting for the next external event; Execute drains this queue
        /// completely before it starts on the async queue.
        /// </summary>
        private Queue<RevitAction> _PendingActions = new Queue<RevitAction>();
        /// <summary>
        /// Async actions, drained with TryDequeue after the synchronous queue, so an action added
        /// while the drain is running is still picked up in the same pass.
        /// </summary>
        private ConcurrentQueue<RevitAsyncAction> _PendingAsyncActions = new ConcurrentQueue<RevitAsyncAction>();

        private DalbeTraApp _App = null;

        /// <summary>
        /// Created in the constructor with this instance as handler; each Raise asks Revit to call
        /// Execute once it can.
        /// </summary>
        private ExternalEvent _ExEvent = null;

        /// <summary>
        /// Set only by the Idling handler, so it stays null until an idle pass sees an active UI
        /// document; GetElementRowFilter, CreateEqualsRule and FetchProperties need it set.
        /// </summary>
        private Document __CachedDocument = null;
        private UIDocument __CachedUIDocument = null;

        /// <summary>
        /// Selection exactly as Revit returned it on the last detected change; it stays null until
        /// a non-empty selection has been seen.
        /// </summary>
        ICollection<ElementId> _LastSelectedIds = null;
        /// <summary>
        /// Numeric id of the last element in the cached selection, compared together with the count
        /// to detect a change cheaply; -1 means there is no selection.
        /// </summary>
        private long _LastSelectedItemId = -1;

        /// <summary>
        /// Index statistics reported by GetIndexStatistics; ResetIndex zeroes them and
        /// FetchElementProperties fills them in.
        /// </summary>
        private DateTime _IndexDate = default(DateTime);
        private TimeSpan _IndexDuration = TimeSpan.Zero;
        private long _IndexedElementCount = 0;

        /// <summary>
        /// Token handed in by SelectMatchesCore; CheckSelectionChanged completes it and clears this
        /// field.
        /// </summary>
        private MatchSelectionCallbackToken _DelayedSelectionToken = null;

        /// <summary>
        /// Override settings cached by ARGB value so that each distinct colour is built only once.
        /// </summary>
        Dictionary<int, OverrideGraphicSettings> _GraphicSettings = new Dictionary<int, OverrideGraphicSettings>();

        /// <summary>
        /// Subscribes to Idling before anything else so selection polling and document caching
        /// start at once, then creates the external event, loads the transfers library from this
        /// assembly's own file location and enables appearance changes.
        /// </summary>
        public RevitDalbeTraViewer(DalbeTraApp app) : base()
        {
            _App = app;

            _App.Idling += RevitUI_Idling;

            _ExEvent = ExternalEvent.Create(this);

            DataTransfersProvider.Provider.LoadTransfersLibrary(System.Reflection.Assembly.GetExecutingAssembly().Location);

            SetCanChangeAppearances(true);
        }

        public override string Name => "Revit";

        string IExternalEventHandler.GetName() => "DalbeTra";

        /// <summary>
        /// Enqueues before raising, so the action is already in the queue when Revit calls Execute.
        /// </summary>
        public void EnqueueAction(RevitAction action)
        {
            _PendingActions.Enqueue(action);

            // Launch a Revit external event
            _ExEvent.Raise();
        }

        public void EnqueueAsyncAction(RevitAsyncAction action)
        {
            _PendingAsyncActions.Enqueue(action);

            // Launch a Revit external event
            _ExEvent.Raise();
        }

        /// <summary>
        /// Sync actions receive the active UI document and async actions receive the whole
        /// UIApplication. A failing action only shows a message box; the loop moves on to the next
        /// action, so one error never blocks the rest of the queue.
        /// </summary>
        void IExternalEventHandler.Execute(UIApplication app)
        {
            while (_PendingActions.Count > 0)
            {
                RevitAction action = null;
                try
                {
                    action = _PendingActions.Dequeue();
                    action.Execute(app.ActiveUIDocument);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("Action '" + action.Name + "' failed to execute." + Constants.mnl(2) + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }

            while (_PendingAsyncActions.TryDequeue(out RevitAsyncAction action))
            {
                try
                {
                    action.Execute(app);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("Action '" + action.Name + "' failed to execute." + Constants.mnl(2) + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        /// <summary>
        /// When no document is active the handler returns early and leaves the cached documents and
        /// the selection state as they were.
        /// </summary>
        void RevitUI_Idling(object sender, IdlingEventArgs e)
        {
            UIApplication uiApp = (UIApplication)sender;

            if (uiApp.ActiveUIDocument == null)
                return;

            // Both documents are refreshed on every idle pass, so later lookups always use the
            // document that was active last.
            __CachedUIDocument = uiApp.ActiveUIDocument;
            __CachedDocument = uiApp.ActiveUIDocument.Document;
            // Errors during the selection check are shown to the user instead of escaping the
            // Idling event.
            try
            {
                CheckSelectionChanged(uiApp.ActiveUIDocument);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Sync Selections encountered an error." + Constants.mnl(2) + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Runs the change detection first, so viewer state is current before the delayed token is
        /// completed. The token is completed and cleared by whichever of an idle pass or
        /// SelectMatchesCoreAction reaches this point first.
        /// </summary>
        private void CheckSelectionChanged(UIDocument UIDoc)
        {
            __CheckCachedChanged(UIDoc.Selection.GetElementIds());

            if (_DelayedSelectionToken != null && !_DelayedSelectionToken.IsCompleted())
            {
                _DelayedSelectionToken.SelectionComplete();
                _DelayedSelectionToken = null;
            }
        }

        public ElementId[] GetSelectedIds() => _LastSelectedIds.ToArray();

        /// <summary>
        /// Detects a change only by comparing the count and the last id. For example, going from
        /// {1, 2, 3} to {4, 5, 3} keeps count 3 and last id 3, so no event is raised. A new count
        /// goes through SetSelectionCount; the same count with a new last id raises
        /// OnSelectionChanged directly.
        /// </summary>
        void __CheckCachedChanged(ICollection<ElementId> SelectedIds)
        {
            int count = SelectedIds.Count;

            // The cached selection is empty, so clear ours too
            if (count == 0)
            {
                // Reset even when nothing was selected before, so that the next non-empty
                // selection always counts as new.
                _LastSelectedItemId = -1;

                if (!HasSelection)
                    return;

                _LastSelectedIds.Clear();

                SetSelectionCount(0);
            }
            else
            {
                // The last element is the one compared, so adding or removing an item usually
                // changes either the count or this id.
                long id = SelectedIds.Last().IdValue();

                if (HasSelection)
                {
                    if (count != SelectionCount)
                    {
                        _LastSelectedItemId = id;
                        _LastSelectedIds = SelectedIds;

                        SetSelectionCount(count);
                    }
                    else if (id != _LastSelectedItemId)
                    {
                        _LastSelectedItemId = id;
                        _LastSelectedIds = SelectedIds;

                        OnSelectionChanged(new ViewerSelectionChangedEventArgs());
                    }
                    else
                    {
                        // No change needed
                    }
                }
                else
                {
                    _LastSelectedItemId = id;
                    _LastSelectedIds = SelectedIds;

                    SetSelectionCount(count);
                }
            }
        }

        /// <summary>
        /// Clears the collected properties, stamps the index time, zeroes the counters and flushes
        /// the parameter lookup, so the next fetch starts from nothing.
        /// </summary>
        public override void ResetIndex(IDMatch match)
        {
            _ViewerProperties.Clear();

            _IndexDate = DateTime.Now;
            _IndexDuration = TimeSpan.Zero;
            _IndexedElementCount = 0;

            RevitViewerExtensions.FlushParametersLookup();
        }

        /// <summary>
        /// Scanned Items uses the "#,##0" format, so 12345 shows as 12,345 with the culture's group
        /// separator; the duration comes from the ToShortString extension.
        /// </summary>
        public override List<KeyValuePair<string, string>> GetIndexStatistics(IDMatch match)
        {
            return new List<KeyValuePair<string, string>>()
            {
                new KeyValuePair<string, string>("Index Date", _IndexDate.ToString("yyyy-MM-dd HH:mm:ss")),
                new KeyValuePair<string, string>("Scanned Items", _IndexedElementCount.ToString("#,##0")),
                new KeyValuePair<string, string>("Indexing Duration", _IndexDuration.ToShortString()),
                new KeyValuePair<string, string>("Parameters", _ViewerProperties.Count.ToString()),
            };
        }

        public override DataRow[] GetOrphanRows(IDMatch match)
        {
            // We cannot have orphan Revit elements.
            return null;
        }

        /// <summary>
        /// Builds a DataTable.Select filter that matches the current Revit selection. With one
        /// condition, a single element gives "[Name]='value'" and several give "[Name] IN ('A',
        /// 'B')" from the distinct values. With more conditions, each element's own filter is
        /// wrapped in parentheses and joined with OR.
        /// </summary>
        public override DataRow[] GetViewerSelectionRows(IDMatch match, bool InheritProperties, bool CheckDescendantItems)
        {
            if (match.IsEmpty())
                return null;

            if (SelectionCount == 0)
                return null;

            string s = "";

            if (match.Conditions.Count == 1)
            {
                IDMatchCondition c = match.Conditions[0];

                if (SelectionCount == 1)
                {
                    string filter = GetElementParameterValue(
                        _LastSelectedIds.First(),
                        c.ModelProperty, true)?.ToString();

                    // Only an empty string leads to no filter; a null value (element or parameter
                    // not found, or no value) is not equal to "", so it produces "[Name]=''".
                    if (filter == "")
                        s = "";
                    else
                        s = "[" + c.SourcePropertyName + "]='" + filter?.EscapeFilterValue() + "'";
                }
                else
                {
                    // Uses the view's string comparer, so values that differ only in ways the view
                    // ignores, such as case when it compares without case, collapse into one IN
                    // entry.
                    List<string> filterValues = GetDistinctParamtersValues(_LastSelectedIds,
                    c.ModelProperty, match.View.GetStringEqualityComparer());
                    for (var i = 0; i <= filterValues.Count - 1; i++)
                        filterValues[i] = filterValues[i].EscapeFilterValue();

                    s = "[" + c.SourcePropertyName + "] IN ('" + string.Join("', '", filterValues) + "')";
                }
            }
            else
            {
                foreach (ElementId Id in _LastSelectedIds)
                {
                    string ss = GetElementRowFilter(Id, match);
                    if (!string.IsNullOrWhiteSpace(ss))
                    {
                        if (!string.IsNullOrWhiteSpace(s))
                            s += " OR ";
                        s += "(" + ss + ")";
                    }
                }
            }
            // An empty filter returns null rather than selecting every row of the table.
            if (s == "")
                return null;
            else
                return match.View.BaseView.Table.Select(s);
        }

        /// <summary>
        /// Reads the value of each selected element with the name fallback on and keeps distinct
        /// values; an element without a value adds one null entry.
        /// </summary>
        public List<string> GetDistinctParamtersValues(ICollection<ElementId> selection, PropertyWrapper prop, IEqualityComparer<string> comparer)
        {
            return selection
                .Select(id => GetElementParameterValue(id, prop, true)?.ToString())
                .Distinct(comparer)
                .ToList();
        }

        /// <summary>
        /// Returns null before the first idle pass has cached a document.
        /// </summary>
        public Element GetElement(ElementId Id) => __CachedDocument?.GetElement(Id);

        public Parameter GetElementParameter(ElementId Id, PropertyWrapper prop, bool nameFallback = false)
        {
            Element e = GetElement(Id);
            if (e == null)
                return null;
            return e.Parameter(prop, nameFallback);
        }

        /// <summary>
        /// Returns null when the element, the parameter or its value is missing; otherwise Value
        /// formats the value using the unit and format flags.
        /// </summary>
        public object GetElementParameterValue(ElementId Id, PropertyWrapper prop, bool nameFallback = false, bool displayUnit = false, ParameterValueFormat constantsFormat = ParameterValueFormat.Value, ParameterValueFormat elementsFormat = ParameterValueFormat.Value)
        {
            Parameter p = GetElementParameter(Id, prop, nameFallback);
            if (p == null || !p.HasValue)
                return null;
            return p.Value(displayUnit, constantsFormat, elementsFormat);
        }

        /// <summary>
        /// Walks the conditions in order. A condition whose Junction equals Junctions()[0] starts a
        /// new group and moves the previous group into the global filter; any other condition
        /// extends the current group with its own junction. For example, c1 (first junction) = "x"
        /// and c2 (junction J) = "y" give "(" + c1.RowFilter("x") + J + c2.RowFilter("y") + ")". If
        /// c2 has no value, the group is cleared and "" is returned.
        /// </summary>
        public string GetElementRowFilter(ElementId Eltid, IDMatch match)
        {
            var e = __CachedDocument.GetElement(Eltid);
            // A missing element gives "", which callers treat as no filter for that element.
            if (e == null) return "";

            string globalFilter = "";
            string elementFilter = "";
            bool tooManyDifferences = false;
            foreach (var IdMatchCondition in match.Conditions)
            {
                var value = e.ParameterValue(IdMatchCondition.ModelProperty, true)?.ToString();
                if (IdMatchCondition.Junction == IDMatchCondition.Junctions()[0])
                {
                    if (elementFilter != "")
                    {
                        if (globalFilter != "") globalFilter += IdMatchCondition.Junction;
                        globalFilter += elementFilter;
                    }

                    // An empty value cannot be matched, so the new group starts empty and is
                    // flagged, and later conditions in the same group are skipped.
                    if (!string.IsNullOrEmpty(value))
                    {
                        elementFilter = IdMatchCondition.RowFilter(value);
                        tooManyDifferences = false;
                    }
                    else
                    {
                        elementFilter = "";
                        tooManyDifferences = true;
                    }
                }
                else
                {
                    if (!string.IsNullOrEmpty(value))
                    {
                        if (!tooManyDifferences)
                        {
                            if (elementFilter != "") elementFilter += IdMatchCondition.Junction;
                            elementFilter += IdMatchCondition.RowFilter(value);
                        }
                    }
                    else
                    {
                        // An empty value later in a group discards what the group had built so
                        // far, so a partial group never reaches the filter.
                        elementFilter = "";
                        tooManyDifferences = true;
                    }
                }
            }
            // The last group is flushed here because only the start of a new group flushes the one
            // before it.
            if (elementFilter != "")
            {
                if (globalFilter != "") globalFilter += "OR";
                globalFilter += elementFilter;
            }

            return globalFilter != "" ? "(" + globalFilter + ")" : "";
        }

        /// <summary>
        /// Matching is offered only while the dock pane exists and is shown.
        /// </summary>
        public override bool CanMatch => _App.DockPane != null && _App.DockPane.IsShown();

        /// <summary>
        /// Collects parameter definitions from family symbols and host object types, then from one
        /// instance per type id, and sorts the result once both passes are done.
        /// </summary>
        protected override void FetchProperties()
        {
            using (FilteredElementCollector typeCollector = new FilteredElementCollector(__CachedDocument).OfClass(typeof(FamilySymbol)).UnionWith(new FilteredElementCollector(__CachedDocument).OfClass(typeof(HostObjAttributes))))
                FetchElementProperties(typeCollector);

            using (FilteredElementCollector instanceCollector = new FilteredElementCollector(__CachedDocument).WhereElementIsNotElementType())
            {
                // Grouping by type id limits the instance scan to one element for each type.
                IEnumerable<Element> ielts = instanceCollector.Cast<Element>().GroupBy(e => e.GetTypeId()).Select(g => g.First()); // Select 1 per type
                FetchElementProperties(ielts);
            }

            SortProperties();
        }

        /// <summary>
        /// Overwrites the date and count on every call, so after FetchProperties the statistics
        /// describe only the instance pass. Count() enumerates the sequence once before the loop
        /// enumerates it again.
        /// </summary>
        private void FetchElementProperties(IEnumerable<Element> Elements)
        {
            _IndexDate = DateTime.Now;
            _IndexedElementCount = Elements.Count();

            foreach (Element Elt in Elements)
            {
                foreach (Parameter Param in Elt.Parameters)
                    _ViewerProperties.Add(Param.ToPropertyWrapper());
            }

            _IndexDuration = DateTime.Now - _IndexDate;
        }

        protected override void SelectMatchesCore(IEnumerable<DataRow> rows, IDMatch match, MatchSelectionCallbackToken token)
        {
            // The token is stored before the action runs and is completed by CheckSelectionChanged
            // once the new selection is applied; an action queued before a newer one is passed over.
            _DelayedSelectionToken = token;
            EnqueueAction(new RevitAction(uidoc => { if (token == _DelayedSelectionToken) SelectMatchesCoreAction(uidoc, rows, match); }, "Select Match"));
        }

        /// <summary>
        /// Sets the Revit selection and checks it at once, so the token completes and the viewer's
        /// selection state updates within the same external event pass.
        /// </summary>
        private void SelectMatchesCoreAction(UIDocument UIDoc, IEnumerable<DataRow> rows, IDMatch match)
        {
            List<ElementId> ids = GetMatchingElements(UIDoc, rows, match);

            UIDoc.Selection.SetElementIds(ids);

            CheckSelectionChanged(UIDoc);
        }

        /// <summary>
        /// Splits the conditions into groups at each "OR" junction. Each group becomes an
        /// ElementParameterFilter in which every has-value rule must pass, and the ids from all
        /// groups are appended to one list, so an element that matches two groups appears twice.
        /// </summary>
        public List<ElementId> GetPotentialMatchElementIds(IDMatch match)
        {
            List<ElementId> ids = new List<ElementId>();

            List<FilterRule> rules = new List<FilterRule>();
            foreach (IDMatchCondition c in match.Conditions)
            {
                if (c.Junction == "OR")
                {
                    if (rules.Count > 0)
                        FetchElements(__CachedUIDocument, ids, rules);
                    rules.Clear();
                }
                rules.Add(CreateDefinedRule(c));
            }

            if (rules.Count > 0)
                FetchElements(__CachedUIDocument, ids, rules);

            return ids;
        }

        /// <summary>
        /// Uses the same OR grouping as GetPotentialMatchElementIds, but builds equality rules from
        /// each row's values. Ids are appended row by row without removing duplicates.
        /// </summary>
        private List<ElementId> GetMatchingElements(UIDocument UIDoc, IEnumerable<DataRow> rows, IDMatch match)
        {
            List<ElementId> ids = new List<ElementId>();

            foreach (DataRow r in rows)
            {
                List<FilterRule> rules = new List<FilterRule>();
                bool stopCollection = false;
                foreach (IDMatchCondition c in match.Conditions)
                {
                    if (c.Junction == "OR")
                    {
                        // One row value that cannot form a rule, such as a null cell or a missing
                        // parameter id, blocks collection for the current group only, because
                        // stopCollection is reset when the next group starts.
                        if (rules.Count > 0 && !stopCollection)
                            FetchElements(UIDoc, ids, rules);
                        rules.Clear();
                        stopCollection = false;
                    }
                    FilterRule rule = CreateEqualsRule(r, c, match.View.CaseSensitive);
                    if (rule == null)
                        stopCollection = true;
                    else
                        rules.Add(rule);
                }
                if (rules.Count > 0 && !stopCollection)
                    FetchElements(UIDoc, ids, rules);
            }

            return ids;
        }

        /// <summary>
        /// Picks the rule type by comparing the property's type name with the Revit storage type
        /// names. It returns null when the parameter id or the cell is missing, which makes the
        /// caller skip that group.
        /// </summary>
        private FilterRule CreateEqualsRule(DataRow Row, IDMatchCondition Condition, bool caseSensitive)
        {
            PropertyWrapper pw = Condition.ModelProperty;
            ElementId idParam = __CachedDocument.ParameterId(pw);
            if (idParam == null)
                return null;

            object o = Row[Condition.SourcePropertyName];
            if (o == null || o == DBNull.Value)
                return null;

            if (pw.TypeName == StorageType.Double.ToString())
            {
                // double.Parse uses the current culture and throws on text that cannot be parsed;
                // inside a queued action that exception ends in Execute's message box.
                double val = double.Parse(o.ToString());
                // A tolerance of 1e-10 lets doubles that differ only by rounding still count as
                // equal.
                return ParameterFilterRuleFactory.CreateEqualsRule(idParam, val, Math.Pow(10, -10));
            }
            else if (pw.TypeName == StorageType.Integer.ToString())
            {
                int val = int.Parse(o.ToString());
                return ParameterFilterRuleFactory.CreateEqualsRule(idParam, val);
            }
            else
            {
                string val = o.ToString();
                return ParameterFilterRuleFactory.CreateEqualsRule(idParam, val, caseSensitive);
            }
        }

        private FilterRule CreateDefinedRule(IDMatchCondition Condition)
        {
            // The rule only requires the parameter to have a value, so these potential matches
            // ignore what the value is.
            return ParameterFilterRuleFactory.CreateHasValueParameterRule(
                __CachedDocument.ParameterId(Condition.ModelProperty));
        }

        /// <summary>
        /// Every rule in the list must pass, only instances are collected, and the results are
        /// appended to the caller's list.
        /// </summary>
        private void FetchElements(UIDocument UIDoc, List<ElementId> Ids, IList<FilterRule> rules)
        {
            ElementParameterFilter parameterFilter = new ElementParameterFilter(rules);
            FilteredElementCollector ec = new FilteredElementCollector(UIDoc.Document);
            Ids.AddRange(ec.WhereElementIsNotElementType().WherePasses(parameterFilter).ToElementIds());
        }

        /// <summary>
        /// Resolves rows to element ids, falls back to the last selection when asked and when no
        /// element matched, and returns null when no ids remain. Otherwise it returns one value per
        /// element, with null for elements that lack the property.
        /// </summary>
        public override object[] GetPropertyValues(string propertyName, IEnumerable<DataRow> rows, IDMatch match, bool useSelectionIfEmpty)
        {
            IEnumerable<ElementId> Ids = null;

            if (!rows.IsNullOrEmpty())
                Ids = GetMatchingElements(__CachedUIDocument, rows, match);

            if (useSelectionIfEmpty && HasSelection && Ids.IsNullOrEmpty())
                Ids = _LastSelectedIds;

            if (Ids.IsNullOrEmpty())
                return null;

            return Ids.Select(i => GetElementParameterValue(i, PropertyWrapper.FromFullName(propertyName), true))
                .ToArray();
        }

        /// <summary>
        /// Viewpoint matching and reframing are reported as unsupported, so their overrides below
        /// do nothing.
        /// </summary>
        public override bool SupportViewpointMatch() => false;

        public override void MatchViewpoint(ViewpointMatchCondition condition, IEnumerable<DataRow> rows)
        {
            // Not supported or required
        }

        public override string GetViewpointAttribute(ItemAttribute Attribute)
        {
            // Not supported or required
            return "";
        }

        public override bool CanReframe => false;

        public override void ReframeOnSelection(ReframeMode FitMode, double FitRatio)
        {
            // Not supported or required
        }

        /// <summary>
        /// Queued because it changes the active view, which Revit allows only from inside Execute.
        /// </summary>
        public override void HideUnselected(bool ResetAppearanceOfVisible)
        {
            EnqueueAction(new RevitAction(
                uidoc => HideUnselectedAction(uidoc, ResetAppearanceOfVisible),
                "Isolate Selection"));
        }

        private void HideUnselectedAction(UIDocument uidoc, bool ResetAppearanceOfVisible)
        {
            // Ends any active temporary hide/isolate first, so the isolation starts from the full
            // view.
            ResetTemporaryView(uidoc);

            uidoc.ActiveView.IsolateElementsTemporary(_LastSelectedIds);
        }

        public override void UnhideAll()
        {
            EnqueueAction(new RevitAction(
                uidoc => UnhideAllAction(uidoc),
                "Show All"));
        }

        private void UnhideAllAction(UIDocument uidoc)
        {
            ResetTemporaryView(uidoc);
        }

        /// <summary>
        /// Colours every non-type element in the document that is not in the last selection, in the
        /// active view only.
        /// </summary>
        public override void ColorizeUnselected(Color Color)
        {
            EnqueueAction(new RevitAction(
                uidoc => ColorizeUnselectedAction(uidoc, Color),
                "Set Color"));
        }

        private void ColorizeUnselectedAction(UIDocument uidoc, Color Color)
        {
            FilteredElementCollector fec = new FilteredElementCollector(uidoc.Document);
            IEnumerable<ElementId> ids = fec.WhereElementIsNotElementType().ToElementIds()
                .Where(id => !_LastSelectedIds.Contains(id));

            // The same settings object is reused for every element, taken from the per-colour
            // cache.
            OverrideGraphicSettings ogs = GetGraphicSettings(uidoc, Color);

            foreach (ElementId id in ids)
                uidoc.ActiveView.SetElementOverrides(id, ogs);
        }

        public override void UncolorizeAll()
        {
            EnqueueAction(new RevitAction(
                uidoc => UncolorizeAllAction(uidoc),
                "Reset Color"));
        }

        /// <summary>
        /// Empty override settings are applied to each element, which removes its graphic overrides
        /// in the active view.
        /// </summary>
        private void UncolorizeAllAction(UIDocument uidoc)
        {
            ICollection<ElementId> ids = uidoc.GetAllElementIds();

            OverrideGraphicSettings ogs = new OverrideGraphicSettings();

            foreach (ElementId id in ids)
                uidoc.ActiveView.SetElementOverrides(id, ogs);
        }

        protected override void ApplyFilter(ColorFilter Filter, bool SelectedOnly)
        {
            EnqueueAction(new RevitAction(
                uidoc => ApplyFilterAction(uidoc, Filter, SelectedOnly),
                "Apply Color Filter"));
        }

        /// <summary>
        /// Awaits the action's Task, so a caller resumes only after the Revit side has run the
        /// action.
        /// </summary>
        protected async Task ApplyFilterAsync(ColorFilter Filter, bool SelectedOnly)
        {
            RevitAsyncAction wi = new RevitAsyncAction("Apply Color Filter", uiApp => ApplyFilterAction(uiApp.ActiveUIDocument, Filter, SelectedOnly));
            EnqueueAsyncAction(wi);
            await wi.Task;
        }

        /// <summary>
        /// For each element, its own row filter selects the matching table rows and the filter
        /// picks a colour from them. With no usable filter, rows stays null and GetColorValue
        /// receives null. A null colour leaves the element's overrides unchanged.
        /// </summary>
        private void ApplyFilterAction(UIDocument uidoc, ColorFilter Filter, bool SelectedOnly)
        {
            ICollection<ElementId> ids;
            if (SelectedOnly)
                ids = _LastSelectedIds;
            else
                ids = uidoc.GetAllElementIds();

            // The IDMatch and the colour value list are fetched once, before the loop, and shared
            // by every element.
            IDMatch match = GetIdMatch(Filter.View);
            IList<ColorValue> acvs = Filter.GetAllColorValues();

            foreach (ElementId Id in ids)
            {
                string filter = GetElementRowFilter(Id, match);
                DataRow[] rows = null;
                if (!string.IsNullOrEmpty(filter))
                {
                    rows = Filter.View.BaseView.Table.Select(filter);
                }
                ColorValue cv = Filter.GetColorValue(rows, acvs);
                if (cv != null)
                    uidoc.ActiveView.SetElementOverrides(Id, GetGraphicSettings(uidoc, cv.Color));
            }
        }

        private void ResetTemporaryView(UIDocument uidoc)
        {
            if (uidoc.ActiveView.IsTemporaryHideIsolateActive())
                uidoc.ActiveView.DisableTemporaryViewMode(TemporaryViewMode.TemporaryHideIsolate);
        }

        private OverrideGraphicSettings GetGraphicSettings(UIDocument uidoc, Color c)
        {
            // Settings are cached per ARGB value for the viewer's lifetime; the solid fill pattern
            // id is set again from the given document on each call.
            int argb = c.ToArgb();
            if (_GraphicSettings.ContainsKey(argb))
            {
                OverrideGraphicSettings cached = _GraphicSettings[argb];
                cached.SetSurfaceForegroundPatternId(uidoc.SolidFillPatternId());
                cached.SetSurfaceBackgroundPatternId(uidoc.SolidFillPatternId());
                return cached;
            }

            // A new colour sets line and pattern colours for both projection and cut, uses solid
            // fill on both surface pattern layers, and takes the surface transparency from the
            // colour.
            OverrideGraphicSettings ogs = new OverrideGraphicSettings();
            Autodesk.Revit.DB.Color rc = c.ToRevitColor();

            ogs.SetProjectionLineColor(rc);
            ogs.SetCutLineColor(rc);
            ogs.SetCutForegroundPatternColor(rc);
            ogs.SetCutBackgroundPatternColor(rc);
            ogs.SetSurfaceForegroundPatternColor(rc);
            ogs.SetSurfaceBackgroundPatternColor(rc);
            ogs.SetSurfaceForegroundPatternId(uidoc.SolidFillPatternId());
            ogs.SetSurfaceBackgroundPatternId(uidoc.SolidFillPatternId());
            ogs.SetSurfaceTransparency(c.ToRevitTransparency());

            _GraphicSettings.Add(argb, ogs);
            return ogs;
        }

        #region Data transfer

        /// <summary>
        /// Name of the child element that holds every serialised transfer inside the viewer's XML
        /// element.
        /// </summary>
        public const string XML_VW_TRANSFERS = "DataTransfers";

        BindingList<DataTransfer> _Transfers = new BindingList<DataTransfer>();
        public BindingList<DataTransfer> Transfers => _Transfers;
        public TypeDefinition[] TransferTypes => DataTransfersProvider.Provider.TransferTypes;

        /// <summary>
        /// Adds one DataTransfers child holding each transfer's default XML element, after the base
        /// class has built the root view element.
        /// </summary>
        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            // This will create the root view element
            XmlElement xe = base.GetXmlNamedElement(xmlDoc, rootName);

            XmlElement xmlTransfers = xmlDoc.CreateElement(XML_VW_TRANSFERS);
            foreach (DataTransfer dt in Transfers)
            {
                xmlTransfers.AppendChild(dt.ToXmlDefaultElement(xmlDoc));
            }
            xe.AppendChild(xmlTransfers);

            return xe;
        }

        /// <summary>
        /// Clears the list first, so loading replaces the transfers instead of adding to them. Only
        /// DataTransferParametersToView and DataTransferViewToParameters can be restored.
        /// </summary>
        protected override void LoadXmlElementData(XmlElement Elt)
        {
            Transfers.Clear();

            base.LoadXmlElementData(Elt);

            foreach (XmlNode xn in Elt.ChildNodes)
            {
                switch (xn.Name)
                {
                    case XML_VW_TRANSFERS:
                        // Each child's type name is resolved with Type.GetType, so an unknown or
                        // unresolvable name leads to the unsupported-type exception.
                        foreach (XmlElement xe in xn.ChildNodes)
                        {
                            Type t = null;
                            string sType = null;
                            try
                            {
                                sType = DataTransfer.GetTypeFromXmlElement(xe);
                                if (!string.IsNullOrEmpty(sType)) t = Type.GetType(sType);

                                if (t == typeof(DataTransferParametersToView))
                                    Transfers.Add(new DataTransferParametersToView(xe));
                                else if (t == typeof(DataTransferViewToParameters))
                                    Transfers.Add(new DataTransferViewToParameters(xe));
                                else
                                    throw new Exception("Transfer type " + sType + " is not supported by this version of DalbeTra.");
                            }
                            catch (Exception ex)
                            {
                                // Any failure, including the unsupported-type throw just above, is
                                // rethrown with the element's text, so loading stops at the first
                                // bad transfer while those before it stay in the list.
                                throw new Exception("Transfer cannot be deserialized: '" + xe.InnerText + "',\r\n" + ex.Message);
                            }
                        }
                        break;
                    default:
                        break;
                }
            }
        }

        #endregion
    }
}
