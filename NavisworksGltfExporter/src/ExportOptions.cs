/*
 * Holds the settings for one export, which the plugin fills and Exporter reads. The directory and
 * .bin paths are recomputed from FilePath on every read, so they always follow it. ModelProperty
 * names one category/property pair to copy into node extras.
 */
using System;
using System.Collections.Generic;
using System.IO;

namespace NavisworksGltfExporter
{
    public class ExportOptions
    {
        public string SavingDirectory { get => Path.GetDirectoryName(FilePath); }
        /// <summary>
        /// For example, "C:\out\Tower.gltf" gives "C:\out\Tower.bin", which puts the buffer beside
        /// the glTF file.
        /// </summary>
        public string BinaryPath { get => Path.Combine(SavingDirectory, Path.GetFileNameWithoutExtension(FilePath)) + ".bin"; }
        public bool IncludeNormals { get; set; } = false;
        public bool IncludeMaterials { get; set; } = false;
        public bool OutputHash { get; set; } = true;
        public float MetallicFactor { get; set; } = 0;
        public float RoughnessFactor { get; set; } = 1;
        public bool SwapYZ { get; set; } = false;
        public string FilePath { get; set; } = "Export.gltf";
        /// <summary>
        /// The property has no setter, but the list itself can be changed; by default it requests
        /// only Element.Id.
        /// </summary>
        public List<ModelProperty> IncludedModelProperties { get; } = new List<ModelProperty> { new ModelProperty("Element", "Id") };
    }

    public class ModelProperty
    {
        public readonly String Category, Property;

        public ModelProperty(String Category, String Property)
        {
            this.Category = Category;
            this.Property = Property;
        }

        /// <summary>
        /// This is used as the key in node extras, e.g. "Element.Id".
        /// </summary>
        public String FullName { get => Category + "." + Property; }
    }
}
