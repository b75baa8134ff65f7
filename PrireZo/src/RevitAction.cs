/*
 * Runs a document-editing delegate inside one Revit transaction named after the action. Execute
 * commits when the delegate returns, and rolls back and rethrows when it throws. Only after a
 * commit does it optionally refresh the active view.
 */
using Autodesk.Revit.UI;
using System;

namespace PrireZo
{
    /// <summary>
    /// Defines an Action to be run in a revit transaction
    /// </summary>
    public class RevitAction
    {
        readonly Action<UIDocument> _Action;
        public bool RefreshOnComplete { get; } = false;

        public RevitAction(Action<UIDocument> action, string name, bool refresh = false)
        {
            _Action = action;

            Name = name;
            RefreshOnComplete = refresh;
        }

        public string Name { get; }

        public void Execute(UIDocument UIDoc)
        {
            // Without an active view nothing runs, no transaction opens and no error is raised.
            if (UIDoc.ActiveView == null) return;

            using (Autodesk.Revit.DB.Transaction transaction = new Autodesk.Revit.DB.Transaction(UIDoc.Document, this.Name))
            {
                transaction.Start();
                try
                {
                    _Action(UIDoc);
                    transaction.Commit();
                }
                catch
                {
                    transaction.RollBack();
                    throw;
                }
            }
            // Reached only after a commit, because the rollback path rethrows before this line.
            if (RefreshOnComplete) UIDoc.RefreshActiveView();
        }

        public override string ToString() => Name;
    }
}
