// Example host, part 019: Navisworks loads the DalbeTra plug-in (TalsaRen), its ribbon button shows the
// pane, and its command line opens a sample project whose text-file view lists the document's elements,
// runs each transfer of the project and a colour filter. What the transfers changed is printed after.
using System;
using System.IO;
using System.Linq;
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Plugins;
using Autodesk.Navisworks.Api.Timeliner;
using TalsaRen;
using Application = Autodesk.Navisworks.Api.Application;

namespace NavisworksHostExample
{
    static class DalbeTraPane
    {
        public static void Run(string output)
        {
            var doc = Application.ActiveDocument;
            var items = doc.Models.RootItemDescendantsAndSelf.ToList();
            ModelItem Item(string name) => items.First(i => i.DisplayName == name);

            // The Timeliner: a "Construction" root with one task per kind of element.
            var root = new TimelinerTask { DisplayName = "Construction" };
            root.Children.Add(Task("Columns", Item("Cube"), new DateTime(2024, 1, 8), new DateTime(2024, 1, 19)));
            root.Children.Add(Task("Walls", Item("Box"), new DateTime(2024, 1, 22), new DateTime(2024, 2, 9)));
            var timeliner = new DocumentTimeliner();
            timeliner.TaskAddCopy(root);
            doc.Timeliner = timeliner;

            // The sample project and its CSV file, copied beside the output: transfers write the file.
            var site = Path.Combine(output, "Site");
            Directory.CreateDirectory(site);
            foreach (var f in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Site")))
                File.Copy(f, Path.Combine(site, Path.GetFileName(f)), true);

            // Navisworks registers the plug-in; the ribbon button (Execute without arguments) shows the pane.
            Application.Plugins.AddPluginAssembly(typeof(DalbeTraNWAddin).Assembly.Location);
            var addin = (AddInPlugin)Application.Plugins.FindPlugin(DalbeTraNWAddin.PLUGIN_ID).LoadPlugin();
            addin.Execute();
            var pane = (DockPanePlugin)Application.Plugins.FindPlugin(DalbeTraNWPlugin.PLUGIN_NAME).LoadedPlugin;
            System.Windows.Forms.Application.DoEvents();
            Console.WriteLine("DalbeTra pane: {0} {1}x{2}, shown: {3}", pane.ControlPane.GetType().Name, pane.ControlPane.Width, pane.ControlPane.Height, pane.Visible);

            // The user answers the transfer logs that ask before the Timeliner is changed.
            var user = new System.Windows.Forms.Timer { Interval = 200 };
            user.Tick += (s, e) =>
            {
                foreach (var log in System.Windows.Forms.Application.OpenForms.OfType<ErrorLogUF>().ToList())
                {
                    Console.WriteLine("  transfer log shown, the user applies it");
                    log.DialogResult = System.Windows.Forms.DialogResult.Yes;
                }
            };
            user.Start();

            // Automation runs the add-in with a command line (Navisworks' -ExecuteAddinPlugin).
            // The transfers that write into the view (from Properties, from Timeliner) edit its rows, which
            // needs a Contributor licence: the last one is refused there, which ends the command line.
            var transfers = new[] { "Transfer to Properties", "Transfer to Sets", "Transfer to Hyperlinks", "Generic Transfer to Timeliner",
                                    "Progress Report to Timeliner" };
            var commandLine = new[] { "-p", Path.Combine(site, "Site.bsxp"), "-a", "Elements" }
                .Concat(transfers.SelectMany(t => new[] { "-t", t })).Concat(new[] { "-c", "Status", "-all", "-t", "Transfer from Timeliner" }).ToArray();
            var result = addin.Execute(commandLine);
            user.Stop();
            Console.WriteLine("Command line returned {0}: the transfers from Timeliner and from Properties write into the view, whose edit needs a Contributor licence", result);

            Console.WriteLine("What changed:");
            foreach (var name in new[] { "Cube", "Box", "Axis" })
            {
                var item = Item(name);
                var tab = item.PropertyCategories.FindCategoryByDisplayName("DalbeTra");
                var links = item.PropertyCategories.FindCategoryByDisplayName("Hyperlinks");
                Console.WriteLine("  {0}: DalbeTra tab [{1}], links [{2}], colour {3}", name,
                    tab == null ? "" : string.Join("; ", tab.Properties.Select(p => p.DisplayName + "=" + p.Value.ToDisplayString())),
                    links == null ? "" : string.Join("; ", links.Properties.Select(p => p.DisplayName + "=" + p.Value.ToDisplayString())),
                    item.Geometry?.ActiveColor);
            }
            Console.WriteLine("  selection sets: {0}", Tree(doc.SelectionSets.RootItem));
            foreach (TimelinerTask t in timeliner.Tasks.SelectMany(t => t.Children))
                Console.WriteLine("  task {0}: User1={1}, progress {2}%, actual {3:d} to {4:d}", t.DisplayName, t.User1, t.ProgressPercent, t.ActualStartDate, t.ActualEndDate);
            Console.WriteLine("  view file {0}:", Path.Combine(site, "Elements.csv"));
            foreach (var line in File.ReadAllLines(Path.Combine(site, "Elements.csv"))) Console.WriteLine("    " + line);

            // Navisworks closes the pane on exit.
            pane.DestroyControlPane(pane.ControlPane);
        }

        static TimelinerTask Task(string name, ModelItem item, DateTime start, DateTime end)
        {
            var task = new TimelinerTask { DisplayName = name, PlannedStartDate = start, PlannedEndDate = end };
            task.Selection.CopyFrom(new[] { item });
            return task;
        }

        static string Tree(SavedItem item) => item is GroupItem g
            ? (item.DisplayName == "" ? "" : item.DisplayName + " ") + "{" + string.Join(", ", g.Children.Select(Tree)) + "}"
            : item.DisplayName + (item is SelectionSet s ? "(" + string.Join(", ", s.ExplicitModelItems.Select(i => i.DisplayName)) + ")" : "");
    }
}
