// Stand-in for the glTF 2.0 schema library (Gltf.Schema and Gltf.Interface) that the glTF
// exporter is written against: plain classes named like the glTF properties, and SaveModel,
// which writes them as a real .gltf JSON file.
using System.Collections.Generic;
using System.IO;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Newtonsoft.Json.Serialization;

namespace Gltf.Schema
{
    public class Gltf
    {
        public Asset Asset { get; set; }
        public int? Scene { get; set; }
        public Scene[] Scenes { get; set; }
        public Node[] Nodes { get; set; }
        public Mesh[] Meshes { get; set; }
        public Material[] Materials { get; set; }
        public Accessor[] Accessors { get; set; }
        public BufferView[] BufferViews { get; set; }
        public Buffer[] Buffers { get; set; }
    }

    public class Asset
    {
        public string Generator { get; set; }
        public string Version { get; set; }
        public string Copyright { get; set; }
    }

    public class Scene
    {
        public string Name { get; set; }
        public int[] Nodes { get; set; }
    }

    public class Node
    {
        public string Name { get; set; }
        public int[] Children { get; set; }
        public int? Mesh { get; set; }
        /// <summary>Column-major 4x4 matrix.</summary>
        public float[] Matrix { get; set; }
        public float[] Translation { get; set; }
        public object Extras { get; set; }
    }

    public class Mesh
    {
        public string Name { get; set; }
        public MeshPrimitive[] Primitives { get; set; }
    }

    public class MeshPrimitive
    {
        public enum ModeEnum { POINTS = 0, LINES = 1, LINE_LOOP = 2, LINE_STRIP = 3, TRIANGLES = 4, TRIANGLE_STRIP = 5, TRIANGLE_FAN = 6 }
        public Dictionary<string, int> Attributes { get; set; }
        public int? Indices { get; set; }
        public int? Material { get; set; }
        public ModeEnum Mode { get; set; } = ModeEnum.TRIANGLES;
    }

    public class Material
    {
        public string Name { get; set; }
        public MaterialPbrMetallicRoughness PbrMetallicRoughness { get; set; }
    }

    public class MaterialPbrMetallicRoughness
    {
        public float[] BaseColorFactor { get; set; }
        public float MetallicFactor { get; set; } = 1;
        public float RoughnessFactor { get; set; } = 1;
    }

    public class Buffer
    {
        public string Uri { get; set; }
        public int ByteLength { get; set; }
    }

    public class BufferView
    {
        public enum TargetEnum { ARRAY_BUFFER = 34962, ELEMENT_ARRAY_BUFFER = 34963 }
        public int Buffer { get; set; }
        public int ByteOffset { get; set; }
        public int ByteLength { get; set; }
        public TargetEnum? Target { get; set; }
    }

    public class Accessor
    {
        public enum ComponentTypeEnum { BYTE = 5120, UNSIGNED_BYTE = 5121, SHORT = 5122, UNSIGNED_SHORT = 5123, UNSIGNED_INT = 5125, FLOAT = 5126 }
        public enum TypeEnum { SCALAR, VEC2, VEC3, VEC4, MAT2, MAT3, MAT4 }
        public int? BufferView { get; set; }
        public int ByteOffset { get; set; }
        public ComponentTypeEnum ComponentType { get; set; }
        public int Count { get; set; }
        [JsonConverter(typeof(StringEnumConverter))]
        public TypeEnum Type { get; set; }
        public float[] Min { get; set; }
        public float[] Max { get; set; }
    }
}

namespace Gltf
{
    public static class Interface
    {
        /// <summary>Writes the model as glTF JSON: camel-case names, unset values left out.</summary>
        public static void SaveModel(Schema.Gltf model, string path)
        {
            // Only null values are left out here, so defaults such as byteOffset 0, mode 4 and the
            // factors of 1 are still written; the glTF schema library's classes leave out their
            // default values.
            var settings = new JsonSerializerSettings
            {
                NullValueHandling = NullValueHandling.Ignore,
                Formatting = Formatting.Indented,
                ContractResolver = new DefaultContractResolver { NamingStrategy = new CamelCaseNamingStrategy(false, true) },
            };
            File.WriteAllText(path, JsonConvert.SerializeObject(model, settings));
        }
    }
}
