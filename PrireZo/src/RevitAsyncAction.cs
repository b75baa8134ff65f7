/*
 * Runs a delegate inside a named transaction on the active document and reports the outcome
 * through Task instead of throwing. A caller can then await work that Revit executes elsewhere.
 */
using Autodesk.Revit.UI;
using System;
using System.Threading.Tasks;

namespace PrireZo
{
    class RevitAsyncAction
    {
        readonly Action<UIApplication> _Action;
        readonly TaskCompletionSource<object> _TaskSource;
        public Task Task { get => _TaskSource.Task; }

        public RevitAsyncAction(string name, Action<UIApplication> action)
        {
            _Action = action;
            // Continuations run asynchronously, so code awaiting Task does not resume inline
            // inside Execute while the transaction is still open.
            _TaskSource = new TaskCompletionSource<object>(TaskCreationOptions.RunContinuationsAsynchronously);

            Name = name;
        }

        public string Name { get; }

        public void Execute(UIApplication app)
        {
            using (Autodesk.Revit.DB.Transaction transaction = new Autodesk.Revit.DB.Transaction(app.ActiveUIDocument.Document, this.Name))
            {
                transaction.Start();
                try
                {
                    _Action(app);
                    transaction.Commit();
                }
                catch (Exception e)
                {
                    transaction.RollBack();
                    _TaskSource.TrySetException(e);
                }
                // After a failure the task is already faulted and this call has no effect; on
                // success it completes the task with a null result.
                _TaskSource.TrySetResult(null);
            }
        }

        public override string ToString() => Name;
    }
}
