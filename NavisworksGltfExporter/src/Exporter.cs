/*
 * Converts the active Navisworks document into a glTF 2.0 file and a .bin buffer. First, a
 * recursive tree walk builds one node per model item, limited to the selection and its ancestors
 * when one is given, and queues the items that have geometry. Next, each queued item goes through
 * FragmentExtractor. Its triangles are written by BufferBuilder, and meshes are shared by
 * reference path so that instances reuse one mesh. Materials are deduplicated by colour and
 * transparency in the Materials and MaterialIndices fields, which every Export call resets. The
 * result is a hash string that summarizes the geometry and placement.
 */
using Gltf;
using Gltf.Extended;
using Gltf.Schema;
using Utils = Gltf.Extended.Utils;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Autodesk.Navisworks.Api;

namespace NavisworksGltfExporter
{
    /// <summary>
    /// Thrown when the user cancels the progress bar; the plugin catches it and treats it as a
    /// non-error.
    /// </summary>
    class ExportCanceledException : Exception
    {
        public ExportCanceledException() : base() { }
        public ExportCanceledException(string message) : base(message) { }
    }

    public class Exporter
    {
        /// <summary>
        /// Materials and MaterialIndices are recreated inside each Export call and used by
        /// GetMaterialIndex, so that method only works during an export.
        /// </summary>
        private List<Material> Materials;
        private Dictionary<string, int> MaterialIndices;

        /// <summary>
        /// Returns the scene hash built at the end. A null or empty ExportItems exports every
        /// model.
        /// </summary>
        public string Export(ExportOptions Options, IEnumerable<ModelItem> ExportItems = null, bool reportProgress = true)
        {
            var g = new Gltf.Schema.Gltf
            {
                Asset = new Asset
                {
                    Generator = "BIMWatcher Navisworks Exporter",
                    Version = "2.0",
                    Copyright = "Example Studio",
                }
            };
            // The scene's single root is node 0, which is the aggregation node placed first in the
            // node list below.
            var scene = new Scene { Nodes = new[] { 0 } };
            g.Scenes = new[] { scene };
            g.Scene = 0;

            // Progress is optional; every use below is null-guarded with ?. or an explicit check.
            Progress progress = null; if (reportProgress) progress = Application.BeginProgress("BIMWatcher: Sharing", "Exporting, please wait...");
            try
            {
            progress?.BeginSubOperation(0.1, "Scanning model...");
            ModelItemCollection Filter = null;
            if (ExportItems != null)
            {
                var newFilter = new ModelItemCollection();
                // Ancestors are added as well as descendants so that the walk down from the roots
                // can reach the selected items. Filter is only set inside the loop, so an empty
                // selection leaves it null and exports everything.
                foreach (var mi in ExportItems)
                {
                    newFilter.AddRange(mi.DescendantsAndSelf);
                    newFilter.AddRange(mi.Ancestors);
                    Filter = newFilter;
                }
            }

            // The factor comes from the first model's units only and is applied to every model;
            // for millimetres it is 0.001.
            var scaleFactor = (float)UnitConversion.ScaleFactor(
                Application.ActiveDocument.Models.First().Units,
                Units.Meters
            );
            BoundingBox3D BoxOfInterest = null;
            if (Filter != null)
            {
                BoxOfInterest = Filter.BoundingBox(true);
            }
            else
            {
                BoxOfInterest = Application.ActiveDocument.Models.CreateCollectionFromRootItems().BoundingBox(true);
            }
            var translationToOrigin = new[]
            {
                scaleFactor * BoxOfInterest.Center.X,
                scaleFactor * BoxOfInterest.Center.Y,
                scaleFactor * BoxOfInterest.Center.Z
            };

            var aggregationNode = new Node() { Name = Path.GetFileName(Application.ActiveDocument.FileName) };
            var nodes = new List<Node> { aggregationNode };
            var meshList = new List<MeshNode>();
            var props = Options.IncludedModelProperties.ToList();
            List<int> children = new List<int>();
            foreach (Model model in Application.ActiveDocument.Models)
            {
                // Each model is walked from its root item, and the indices returned are that
                // model's top-level nodes under the aggregation node.
                children.AddRange(FetchTreeLists(new[] { model.RootItem }, nodes, meshList, Filter, props));
            }
            // This fires when no item passed the filter, since children holds top-level node
            // indices rather than mesh counts.
            if (children.Count == 0) throw new Exception("No mesh to export in model or selection");
            aggregationNode.Children = children.ToArray();
            g.Nodes = nodes.ToArray();

            progress?.EndSubOperation(true);
            progress?.BeginSubOperation(1, string.Format("Exporting {0} mesh(es)...", meshList.Count));
            List<string> sceneHashes = new List<string>();
            using (var bb = new BufferBuilder(Options.BinaryPath, Options.SwapYZ, Options.IncludeNormals))
            {
                Materials = new List<Material>();
                MaterialIndices = new Dictionary<string, int>();
                var meshFactory = new FragmentExtractor(Options.IncludeNormals, scaleFactor, translationToOrigin);
                var instances = new Dictionary<string, int>();
                var meshes = new List<Mesh>();
                // index counts accessors in the order primitives are written. Each primitive takes
                // its indices at index and its positions at index+1, plus normals at index+2 when
                // they are enabled. With normals, the first primitive uses 0, 1 and 2, and the
                // second uses 3, 4 and 5.
                var index = 0;
                try
                {
                    var total = meshList.Count;
                    var itemsDone = 0;
                    foreach (var mesh in meshList)
                    {
                        if (progress != null && progress.IsCanceled) throw new ExportCanceledException();
                        var meshInstance = meshFactory.GetMesh(mesh.Item);
                        if (meshInstance != null)
                        {
                            // The hash is collected for every item, including ones that reuse an
                            // existing mesh.
                            if (Options.OutputHash) sceneHashes.Add(meshInstance.MeshHashes());
                            // Meshes are shared by RefMeshPath, so every instance of one reference
                            // mesh writes its triangles only once.
                            if (!instances.ContainsKey(meshInstance.Reference.RefMeshPath))
                            {
                                // The material comes from the first item that produced this mesh;
                                // later instances reuse the mesh and therefore its material.
                                var materialIndex = GetMaterialIndex(mesh.Item, Options);
                                var primitives = new List<MeshPrimitive>();
                                foreach (var fragment in meshInstance.Mesh)
                                {
                                    var primitive = new MeshPrimitive
                                    {
                                        Indices = index,
                                        Attributes = new Dictionary<string, int>
                                        {
                                            { "POSITION", index+1 }
                                        },
                                        Material = materialIndex,
                                        Mode = MeshPrimitive.ModeEnum.TRIANGLES,
                                    };

                                    index += 2;
                                    if (Options.IncludeNormals)
                                    {
                                        primitive.Attributes.Add("NORMAL", index);
                                        index++;
                                    }

                                    if (meshInstance.Reference.HasMultipleInstances)
                                    {
                                        bb.IndexPrimitive(fragment.Triangles);
                                    }
                                    else
                                    {
                                        bb.IndexPrimitive(fragment.Triangles, fragment.Matrix);
                                    }
                                    primitives.Add(primitive);
                                }
                                var finalMesh = new Mesh { Name = mesh.Item.DisplayName, Primitives = primitives.ToArray() };
                                meshes.Add(finalMesh);
                                // The stored value is the mesh's position in the meshes list,
                                // which becomes its glTF mesh index.
                                instances.Add(meshInstance.Reference.RefMeshPath, meshes.Count() - 1);
                            }
                            mesh.Node.Mesh = instances[meshInstance.Reference.RefMeshPath];
                            if (meshInstance.Reference.HasMultipleInstances) mesh.Node.Matrix = Geometry.GltfMatrix(meshInstance.Reference.Matrix, Options.SwapYZ);
                        }
                        progress?.Update((++itemsDone) / (double)total);
                    }
                    // A second cancel check catches a cancel made during the last item, before any
                    // file is written.
                    if (progress != null && progress.IsCanceled) throw new ExportCanceledException();
                }
                finally
                {
                    if (progress != null)
                    {
                        Application.EndProgress();
                        progress.Dispose();
                        progress = null;
                    }
                }

                if (meshFactory.TranslationToOrigin != null)
                {
                    // TranslationToOrigin returns a copy converted here to float. Placing it on
                    // the aggregation node moves the centred geometry back to its original
                    // location.
                    var translationVector = meshFactory.TranslationToOrigin.Select(d => (float)d).ToArray();
                    if (Options.SwapYZ) translationVector = Gltf.Utils.SwapVectorYZ(translationVector);
                    aggregationNode.Translation = translationVector;
                }

                g.Meshes = meshes.ToArray();
                g.Materials = Materials.ToArray();
                g.Accessors = bb.GetAccessors();
                g.BufferViews = bb.GetBufferViews();
                // The buffer is referenced by file name only, so the .bin file must stay beside
                // the .gltf file, which BinaryPath ensures.
                g.Buffers = new[] { new Gltf.Schema.Buffer { ByteLength = bb.BufferLength, Uri = Path.GetFileName(Options.BinaryPath) } };
                Interface.SaveModel(g, Options.FilePath);
            }

            string fileHash;
            // The format is "0" with no meshes and "1|geometry@position" with one. With n meshes
            // it is "n|hashA@hashB", where hashA hashes every item's part before '@' and hashB
            // every part after it, each joined by newlines.
            if (sceneHashes.Count == 0) fileHash = "0";
            else if (sceneHashes.Count == 1) fileHash = "1|" + sceneHashes.First();
            else
            {
                var geometryHash = Utils.Hash(string.Join("\n", sceneHashes.Select(h => h.Split('@')[0])));
                var matricesHash = Utils.Hash(string.Join("\n", sceneHashes.Select(h => h.Split('@')[1])));
                fileHash = string.Format("{0}|{1}@{2}", sceneHashes.Count, geometryHash, matricesHash);
            }
            return fileHash;
            }
            finally
            {
                if (progress != null)
                {
                    Application.EndProgress();
                    progress.Dispose();
                }
            }
        }

        /// <summary>
        /// Walks the tree depth-first and appends each accepted item's node to Nodes before its
        /// children, so a parent's index is always lower than its children's. An item rejected by
        /// the filter is skipped together with its whole subtree. Items that have primitives are
        /// queued with their node in walk order. The method returns the Nodes indices of the
        /// accepted items at this level.
        /// </summary>
        private List<int> FetchTreeLists(IEnumerable<ModelItem> Items, List<Node> Nodes, List<MeshNode> MeshItems, ModelItemCollection Filter = null, List<ModelProperty> Properties = null)
        {
            var indices = new List<int>();

            Node node;
            foreach (var item in Items)
            {
                if (Filter == null || Filter.Contains(item))
                {
                    node = new Node() { Name = item.SafeDisplayName() };

                    if (Properties != null)
                    {
                        var extras = GetItemPropertiesExtras(item, Properties);
                        if (extras != null) node.Extras = extras;
                    }

                    if (item.HasGeometry && item.Geometry.PrimitiveCount > 0) MeshItems.Add(new MeshNode(item, node));

                    indices.Add(Nodes.Count);
                    Nodes.Add(node);
                    var childIndices = FetchTreeLists(item.Children, Nodes, MeshItems, Filter, Properties);
                    if (childIndices.Count > 0) node.Children = childIndices.ToArray();
                }
            }
            return indices;
        }

        /// <summary>
        /// Materials are cached by a key made of the colour's hash code and the transparency, e.g.
        /// "12345x0.5". A repeated key returns the existing index without adding a material.
        /// </summary>
        private int GetMaterialIndex(ModelItem mi, ExportOptions Options)
        {
            var color = mi.Geometry.ActiveColor;
            var alpha = mi.Geometry.ActiveTransparency;
            var key = string.Format("{0}x{1}", color.GetHashCode(), mi.Geometry.ActiveTransparency);
            if (MaterialIndices.ContainsKey(key)) return MaterialIndices[key];
            var material = new Material
            {
                PbrMetallicRoughness = new MaterialPbrMetallicRoughness
                {
                    BaseColorFactor = new float[]
                    {
                        (float)color.R, (float)color.G, (float)color.B, (float)alpha
                    },

                    MetallicFactor = Options.MetallicFactor,
                    RoughnessFactor = Options.RoughnessFactor
                }
            };
            var index = Materials.Count;
            Materials.Add(material);
            MaterialIndices.Add(key, index);
            return index;
        }

        private Dictionary<string, object> GetItemPropertiesExtension(ModelItem item, List<ModelProperty> Properties)
        {
            var props = new Dictionary<string, object>();
            foreach (var prop in Properties)
            {
                var foundProperty = item.GetItemProperty(prop, true);
                if (foundProperty != null) props.Add(prop.FullName, foundProperty.Value.AsBaseType());
            }
            if (props.Count > 0) return new Dictionary<string, object> { { "Model Properties", props } };
            return null;
        }

        /// <summary>
        /// Returns null when none of the requested properties is found on the item, so the node
        /// gets no extras.
        /// </summary>
        private Extras GetItemPropertiesExtras(ModelItem item, List<ModelProperty> Properties)
        {
            var props = new Extras();
            foreach (var prop in Properties)
            {
                var foundProperty = item.GetItemProperty(prop, true);
                if (foundProperty != null) props.Add(prop.FullName, foundProperty.Value.AsBaseType());
            }
            if (props.Count > 0) return props;
            return null;
        }
    }
}
