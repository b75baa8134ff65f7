// Plays Revit's part for the DalbeTra add-in (010 PrireZo) on the Revit stand-in: like Revit, it reads
// PrireZo.addin and starts the application it names, opens a model (three walls with their parameters), shows the
// DalbeTra pane and lets Revit idle; then, as a user would, it opens Walls.bsxp (a text-file view tied to the walls
// by their Mark), selects a wall and runs the project's two transfers.
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using DalbeTra.Api;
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

        var controller = ((DalbeTraApp)app).Controller;
        controller.AddProjectFromFile(Path.Combine(dir, "Walls.bsxp"));
        SensDispatcher project = controller.Dispatchers.Last();
        SensDataView view = project.DataNode.GetViews(false).Single();
        view.Refresh(RefreshReason.User);
        var viewer = (DalbeTraAppearancesViewer)controller.Viewer;
        Console.WriteLine($"Pane shown: {revit.GetDockablePane(DalbeTraApp.PaneId).IsShown()}; view '{view.Name}': {view.RecordsCount} rows");

        // A wall selected in Revit gives its rows of the view.
        Element w2 = Wall(doc, "W2");
        uidoc.Selection.SetElementIds(new[] { w2.Id });
        Idle(revit);
        var rows = viewer.GetViewerSelectionRows(viewer.GetIdMatch(view), false, false);
        Console.WriteLine($"Selected in Revit: W2 -> view rows: {string.Join(", ", rows.Select(r => r["Mark"]))}");

        foreach (DataTransfer t in ((ITransferViewer)viewer).Transfers)
        {
            try
            {
                t.Execute(project.DataNode, viewer);
                Idle(revit);
                Console.WriteLine($"Transfer '{t.TransferName}' done.");
            }
            catch (Exception ex)
            {
                Console.WriteLine($"Transfer '{t.TransferName}' stopped: {ex.Message}");
            }
        }
        foreach (string mark in new[] { "W1", "W2", "W3" })
            Console.WriteLine($"{mark}: Fire Rating = {Wall(doc, mark).Parameters.Cast<Parameter>().First(p => p.Definition.Name == "Fire Rating").AsString()}");

        app.OnShutdown(new UIControlledApplication(revit));
        Application.Exit();
        return 0;
    }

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
