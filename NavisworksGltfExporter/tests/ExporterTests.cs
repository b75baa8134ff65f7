using System;
using System.IO;
using System.Linq;
using Autodesk.Navisworks.Api;
using NavisworksHostExample;
using Newtonsoft.Json.Linq;
using Xunit;
using Application = Autodesk.Navisworks.Api.Application;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace NavisworksGltfExporter.Tests
{
    public class ExporterTests
    {
        static JObject Export(ExportOptions options, params string[] itemNames)
        {
            options.FilePath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "Model.gltf");
            Directory.CreateDirectory(options.SavingDirectory);
            var items = itemNames.Length == 0 ? null : Application.ActiveDocument.Models.RootItemDescendantsAndSelf.Where(i => itemNames.Contains(i.DisplayName)).ToList();
            new Exporter().Export(options, items, true);
            return JObject.Parse(File.ReadAllText(options.FilePath));
        }

        /// <summary>Size of the positions of a node's mesh, from the accessor bounds.</summary>
        static float[] Extent(JObject g, string node)
        {
            var mesh = (int)g["nodes"].First(n => (string)n["name"] == node)["mesh"];
            var positions = g["accessors"][(int)g["meshes"][mesh]["primitives"][0]["attributes"]["POSITION"]];
            return Enumerable.Range(0, 3).Select(i => (float)positions["max"][i] - (float)positions["min"][i]).ToArray();
        }

        [Fact]
        public void ExportsMeshesAndPropertiesInMetres()
        {
            Application.ActiveDocument = SampleDocument.Build(Units.Millimeters);
            var options = new ExportOptions { IncludeNormals = true };
            var g = Export(options);

            Assert.Equal(new[] { "Cube", "Box" }, g["meshes"].Select(m => (string)m["name"]));
            Assert.Equal(101, (int)g["nodes"].First(n => (string)n["name"] == "Cube")["extras"]["Element.Id"]);
            // Each item's mesh stays in model units; its node's matrix scales it to metres.
            Assert.Equal(new[] { 4f, 2f, 1f }, Extent(g, "Box"));
            Assert.Equal(0.001f, (float)g["nodes"].First(n => (string)n["name"] == "Box")["matrix"][0], 6);
            // Indices, positions and normals per primitive; 12 triangles give 36 indices.
            Assert.Equal(6, g["accessors"].Count());
            Assert.Equal(36, (int)g["accessors"][0]["count"]);
            Assert.Equal(new FileInfo(options.BinaryPath).Length, (long)g["buffers"][0]["byteLength"]);
            Assert.Equal("Model.bin", (string)g["buffers"][0]["uri"]);
        }

        [Fact]
        public void ExportsTheSelectionOnlyWithYUp()
        {
            Application.ActiveDocument = SampleDocument.Build();
            var g = Export(new ExportOptions { SwapYZ = true }, "Box");

            Assert.Equal(new[] { "Box" }, g["meshes"].Select(m => (string)m["name"]));
            Assert.DoesNotContain(g["nodes"], n => (string)n["name"] == "Cube");
            // Without normals each primitive has two accessors; Z up becomes Y up.
            Assert.Equal(2, g["accessors"].Count());
            Assert.Equal(new[] { 4f, 1f, 2f }, Extent(g, "Box"));
        }

        [Fact]
        public void AFailedExportClosesItsProgress()
        {
            // No model is open: the export fails before it meshes anything.
            Application.ActiveDocument = new Document();
            var hostProgress = Application.BeginProgress();
            Assert.Throws<InvalidOperationException>(() => Export(new ExportOptions()));
            // The host's next EndProgress must close its own progress, not the export's.
            Application.EndProgress();
            Assert.True(hostProgress.IsDisposed);
        }
    }
}
