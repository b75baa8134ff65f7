// Plays Revit's part for the DalbeTra add-in (010 PrireZo) on the Revit stand-in: like Revit, it reads
// PrireZo.addin and starts the application it names, opens a model (three walls with their parameters) and shows
// the DalbeTra pane. The user's part is only what the pane needs to show rows: Walls.bsxp (a text-file view tied to
// the walls by their Mark) is opened as the standalone viewer opens a project from its command line, the pane's
// refresh button opens its view and its "Auto Filter Grid" button is ticked. Then Revit's events: idling, and a
// selection change (two walls selected), after which it prints what the pane's grid shows; and the shut-down.
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using PrireZo;

static class Program
{
    static int Main()
    {
        string dir = AppDomain.CurrentDomain.BaseDirectory;
        XElement addIn = XDocument.Load(Path.Combine(dir, "PrireZo.addin")).Root.Element("AddIn");
        var app = (IExternalApplication)Assembly.LoadFrom(Path.Combine(dir, addIn.Element("Assembly").Value)).CreateInstance(addIn.Element("FullClassName").Value);
        var revit = new UIApplication();
        if (app.OnStartup(new UIControlledApplication(revit)) != Result.Succeeded) return 1;

        Document doc = Walls();
        UIDocument uidoc = revit.OpenDocument(doc);
        revit.GetDockablePane(DalbeTraApp.PaneId).Show();
        Idle(revit);

        ((DalbeTraApp)app).Controller.AddProjectFromFile(Path.Combine(dir, "Walls.bsxp"));
        Form pane = Application.OpenForms.Cast<Form>().Single(f => f.Text == "DalbeTra");
        Item(pane, "RefreshDataBtn").PerformClick();
        Idle(revit);
        ((ToolStripButton)Item(pane, "Trig_Grid_FilterCBx")).Checked = true;
        var grid = (DataGridView)pane.Controls.Find("MainDGV", true).Single();
        Console.WriteLine($"Pane shown: {revit.GetDockablePane(DalbeTraApp.PaneId).IsShown()}; its grid shows {Rows(grid)}");

        uidoc.Selection.SetElementIds(new[] { Wall(doc, "W1").Id, Wall(doc, "W3").Id });
        Idle(revit);
        Console.WriteLine($"Selected in Revit: W1, W3; the pane's grid shows {Rows(grid)}");

        app.OnShutdown(new UIControlledApplication(revit));
        Application.Exit();
        return 0;
    }

    /// <summary>A button of the pane's tool bars.</summary>
    static ToolStripItem Item(Control pane, string name)
        => pane.Controls.Cast<Control>().Select(c => (c as ToolStrip)?.Items[name] ?? Item(c, name)).FirstOrDefault(i => i != null);

    static string Rows(DataGridView grid)
        => string.Join(", ", grid.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow).Select(r => r.Cells["Mark"].Value));

    /// <summary>One idle cycle of Revit, and the window messages that came with it.</summary>
    static void Idle(UIApplication revit)
    {
        revit.Idle();
        Application.DoEvents();
    }

    static Element Wall(Document doc, string mark)
        => new FilteredElementCollector(doc).WhereElementIsNotElementType().First(e => e.Name == "Wall " + mark);

    /// <summary>The model: three walls of one type, with a Mark, a Fire Rating (a project parameter, empty) and an Area.</summary>
    static Document Walls()
    {
        var doc = new Document("Walls");
        var wallType = doc.Add(new HostObjAttributes("Basic Wall"));
        var mark = new Definition("Mark", BuiltInParameterGroup.PG_IDENTITY_DATA, StorageType.String) { BuiltInParameter = BuiltInParameter.ALL_MODEL_MARK };
        var fireRating = new Definition("Fire Rating", BuiltInParameterGroup.PG_DATA, StorageType.String);
        var area = new Definition("Area", BuiltInParameterGroup.PG_DIMENSIONS, StorageType.Double) { BuiltInParameter = BuiltInParameter.HOST_AREA_COMPUTED };
        for (int i = 1; i <= 3; i++)
        {
            Element wall = doc.Add(new Element("Wall W" + i, wallType.Id));
            wall.AddParameter(mark, "W" + i);
            wall.AddParameter(fireRating);
            wall.AddParameter(area, 12.5 * i, true);
        }
        return doc;
    }
}
