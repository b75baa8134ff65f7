// Example host for the Navisworks stand-in: loads the plug-ins the way Navisworks does, then runs
// Pango's mesh tool on the cube, the glTF exporter on the whole document and the DalbeTra pane.
using System;
using System.IO;
using System.Linq;
using Autodesk.Navisworks.Api;
using NavisworksGltfExporter;
using Pango.Geometry;
using Pango.Navisworks;
using Application = Autodesk.Navisworks.Api.Application;

namespace NavisworksHostExample
{
    static class Program
    {
        /// <summary>Usage: NavisworksHostExample.exe [output folder for the .gltf and .bin]</summary>
        static int Main(string[] args)
        {
            var output = args.Length > 0 ? args[0] : Path.Combine(Path.GetTempPath(), "NavisworksHostExample");
            Directory.CreateDirectory(output);

            Application.ActiveDocument = SampleDocument.Build();
            Application.Plugins.AddPluginAssembly(typeof(PangoMeshTool).Assembly.Location);
            Application.Plugins.AddPluginAssembly(typeof(Exporter).Assembly.Location);
            var items = Application.ActiveDocument.Models.RootItemDescendantsAndSelf.ToList();
            var cube = items.First(i => i.DisplayName == "Cube");
            var axis = items.First(i => i.DisplayName == "Axis");

            // Pango: the mesh tool analyses the cube, its listeners get the mesh.
            Mesh mesh = null;
            PangoMeshTool.Tool.MeshChanged += (s, e) => mesh = e.Mesh;
            PangoMeshTool.Tool.AnalyseMesh(cube);
            var format = new PolygonFormatter { CoordinateFormat = CoordinateFormat.PlanarXY, Format = "0.000", Scale = mesh.Scale, CoordinateSeparator = " ", PointsSeparator = ", " };
            Console.WriteLine("Pango on '{0}': {1} triangles, area {2} m2, volume {3} m3, open edges {4}",
                cube.DisplayName, mesh.Faces.Count, mesh.GetPropertyValue("Area"), mesh.GetPropertyValue("Volume"), mesh.GetPropertyValue("Open Edges Count"));
            Console.WriteLine("  outline: {0}", mesh.GetPropertyValue("Outline", 1, format));

            // Pango: an alignment from the axis' wireframe, then the cube's chainage along it.
            var axisMesh = MeshParser.Parse(axis);
            PangoMeshTool.Tool.Network.Add(new Alignment(axisMesh.Lines, axisMesh.Scale, 0.1) { Name = "Main Line" });
            Console.WriteLine("  chainage {0} m, offset {1} m",
                mesh.GetPropertyValue("Chainage", 1, null, PangoMeshTool.Tool.Network), mesh.GetPropertyValue("Chainage Offset", 1, null, PangoMeshTool.Tool.Network));

            // The exporter: the whole document to glTF, with each item's Element.Id.
            var options = new ExportOptions { FilePath = Path.Combine(output, "Sample.gltf"), IncludeNormals = true, IncludeMaterials = true };
            var hash = new Exporter().Export(options, null, true);
            Console.WriteLine("Exported {0} ({1} bytes) and {2} ({3} bytes), hash {4}",
                options.FilePath, new FileInfo(options.FilePath).Length, options.BinaryPath, new FileInfo(options.BinaryPath).Length, hash);

            // DalbeTra (019): the pane on a sample project, its transfers and a colour filter.
            DalbeTraPane.Run(output);
            return 0;
        }
    }
}
