// Stand-in for Navisworks' Timeliner (Autodesk.Navisworks.Api.Timeliner): a tree of tasks with
// dates, progress and the model items each task is attached to.
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Navisworks.Api.DocumentParts;

namespace Autodesk.Navisworks.Api.Timeliner
{
    public class TimelinerSelection
    {
        readonly ModelItemCollection _Items = new ModelItemCollection();
        public bool IsClear => _Items.IsEmpty;
        public bool HasExplicitSelection => !_Items.IsEmpty;
        public ModelItemCollection ExplicitSelection => new ModelItemCollection(_Items);
        public void CopyFrom(IEnumerable<ModelItem> items) => _Items.CopyFrom(items);
        public void Clear() => _Items.Clear();
        /// <summary>
        /// This stub keeps only explicitly picked items, so GetSelectedItems ignores the document
        /// and returns a copy of them. In Navisworks a task selection can also name selection sets
        /// or searches, which are resolved against the document, so there a selection with no
        /// explicit items need not be clear.
        /// </summary>
        public ModelItemCollection GetSelectedItems(Document document) => new ModelItemCollection(_Items);
    }

    public class TimelinerTask : GroupItem
    {
        public TimelinerSelection Selection { get; private set; } = new TimelinerSelection();
        public DateTime? PlannedStartDate { get; set; }
        public DateTime? PlannedEndDate { get; set; }
        public DateTime? ActualStartDate { get; set; }
        public DateTime? ActualEndDate { get; set; }
        public TimeSpan? PlannedDuration => PlannedEndDate - PlannedStartDate;
        public TimeSpan? ActualDuration => ActualEndDate - ActualStartDate;
        public double ProgressPercent { get; set; }
        public bool IsEnabled { get; set; } = true;
        public string SimulationTaskTypeName { get; set; } = "Construct";
        public string DisplayId { get; set; } = "";
        public string User1 { get; set; }
        public string User2 { get; set; }
        public string User3 { get; set; }
        public string User4 { get; set; }
        public string User5 { get; set; }
        public string User6 { get; set; }
        public string User7 { get; set; }
        public string User8 { get; set; }
        public string User9 { get; set; }
        public string User10 { get; set; }

        public override SavedItem CreateCopy()
        {
            var copy = (TimelinerTask)base.CreateCopy();
            copy.Selection = new TimelinerSelection();
            copy.Selection.CopyFrom(Selection.GetSelectedItems(null));
            return copy;
        }
    }

    /// <summary>The document's Timeliner: its tasks under one root.</summary>
    public class DocumentTimeliner : IDocumentTimeliner
    {
        public event EventHandler<EventArgs> Changed;
        public GroupItem TasksRoot { get; private set; } = new GroupItem();
        public IEnumerable<TimelinerTask> Tasks => TasksRoot.Children.OfType<TimelinerTask>();

        /// <summary>Replaces every task by copies of the given ones.</summary>
        public void TasksCopyFrom(IEnumerable<SavedItem> tasks)
        {
            var root = new GroupItem();
            foreach (var t in tasks.ToList()) root.Children.Add(t.CreateCopy());
            TasksRoot = root;
            Changed?.Invoke(this, EventArgs.Empty);
        }

        public void TaskAddCopy(TimelinerTask task) { TasksRoot.Children.Add(task.CreateCopy()); Changed?.Invoke(this, EventArgs.Empty); }
    }
}
