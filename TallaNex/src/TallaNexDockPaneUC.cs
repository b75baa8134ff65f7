/*
 * Adds a Navisworks pane with two buttons. One opens the store set-up dialog. The other builds an
 * indexer argument list from the preferred store, the preferred project's repository settings and
 * the active document's file. It then runs the indexer in-process and shows the resulting summary
 * in a result dialog. Any exception raised while indexing is reported in a message box instead of
 * escaping the click handler.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Application = Autodesk.Navisworks.Api.Application;

namespace TallaNex
{
    /// <summary>
    /// The TallaNex pane in Navisworks: "Index now" indexes the active model into the preferred
    /// store for the preferred project, with the default repository settings, and shows the result;
    /// "Stores..." opens the store set-up.
    /// </summary>
    public class TallaNexDockPaneUC : UserControl
    {
        public TallaNexDockPaneUC()
        {
            var storesBtn = new Button { Text = "Stores...", Dock = DockStyle.Top };
            storesBtn.Click += (s, e) => { using (var ui = new StoreConfigUF()) ui.ShowDialog(); };
            var indexBtn = new Button { Text = "Index now", Dock = DockStyle.Top };
            indexBtn.Click += (s, e) => TryIndexNow();
            Controls.Add(storesBtn);
            Controls.Add(indexBtn);
        }

        public void TryIndexNow()
        {
            try
            {
                Dumpster store = DumpsterList.LoadPreferredStore();
                // Indexing cannot start without a preferred store; throwing here routes the
                // message to the catch below, like any other failure.
                if (store == null) throw new Exception("No preferred store: choose one in the Stores window first.");
                var repository = new Repository { ProjectId = Properties.Settings.Default.PREFFERED_PROJ };
                // The arguments are switch=value pairs for the connection, the schema and the
                // timeout, followed by the repository's own indexer arguments, with the active
                // document's file name as the last argument.
                string[] args = new[] { Indexer.SWITCH_CONNECTION + "=" + store.ConnectionString, Indexer.SWITCH_SCHEMA + "=" + store.Schema, Indexer.SWITCH_TIMEOUT + "=" + store.TimeoutSeconds }
                    .Concat(repository.GetIndexerArgs())
                    .Concat(new[] { Application.ActiveDocument.FileName }).ToArray();
                // The summary feeds the dialog: models indexed successfully out of all models,
                // component and attribute counts, elapsed time, monitors, log text and errors.
                IndexSummary summary = new Indexer().Index(args);
                using (var ui = new IndexResultUF())
                {
                    ui.Title = $"Indexed {summary.ModelsCount(IndexStatus.Success)} of {summary.ModelsCount()} model(s)";
                    ui.Message = $"{summary.ComponentsCount} component(s), {summary.AttributesCount} attribute(s) in {summary.Ellapsed}";
                    ui.Monitors = summary.Monitors;
                    ui.Log = summary.Message;
                    ui.Errors = summary.Errors;
                    ui.ShowDialog();
                }
            }
            catch (Exception e)
            {
                MessageBox.Show(e.Message, "TallaNex - Indexing Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
    }
}
