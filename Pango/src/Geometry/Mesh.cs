/*
 * Holds a triangle set and a line set that share one scale factor, plus optional sub-meshes, and
 * answers geometric and named-property queries over them. Elevation and centre queries combine
 * faces and lines, and faces win ties. Outline and cluster queries read from the sub-meshes when
 * there are any, otherwise from this mesh's own faces. GetPropertyValue turns a name from
 * PropertiesDefinitions into a value, multiplying raw units by Scale times a display scale, raised
 * to the power of the quantity's dimension. Union merges a mesh of equal scale into this one and
 * resets the merged sets' caches.
 */
using Pango.Utils;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Pango.Geometry
{
	public class Mesh
	{
		/// <summary>
		/// Fixed for the life of the instance. Id appends the current face and line counts to it,
		/// so the Id string changes whenever either count changes.
		/// </summary>
		private System.Guid _Id = System.Guid.NewGuid();
		private double _Scale = 1;              // Scale used to calculate property values
		/// <summary>
		/// Fragment counters are only copied by the clone constructor and summed by Union here.
		/// </summary>
		public int FaceFragments { get; set; } = 0;
		private string _ItemPath = null;
		public LinesSet Lines { get; } = new LinesSet();
		public int LineFragments { get; set; } = 0;
		/// <summary>
		/// When this list holds any mesh, Outlines and Clusters ignore this mesh's own Faces and
		/// read from the sub-meshes instead.
		/// </summary>
		public List<Mesh> SubMeshes = new List<Mesh>();

		public Mesh(double scale, string itemPath)
		{
			_Scale = scale;
			// Faces gets the mesh's own scale, so the triangle set and the property scaling use
			// the same factor.
			Faces = new TrianglesSet(_Scale);
			_ItemPath = itemPath;
		}
		/// <summary>
		/// Copies faces, lines and fragment counters into fresh sets. SubMeshes is not copied, so
		/// the copy starts with an empty sub-mesh list.
		/// </summary>
		public Mesh(Mesh m)		// clone constructor
		{
			_Scale = m.Scale;
			Faces = new TrianglesSet(_Scale);
			_ItemPath = m.ItemPath;
			Faces.AddRange(m.Faces, false);
			FaceFragments = m.FaceFragments;
			Lines.AddRange(m.Lines, false);
			LineFragments = m.LineFragments;
		}
		// Computed properties
		public string Id { get => $"{_Id}|{Faces.Count()}|{Lines.Count()}"; }
		public double Scale { get => _Scale; }
		public bool HasSubMesh { get => SubMeshes.Count > 0; }
		/// <summary>
		/// True from two sub-meshes upward, while HasSubMesh is true from one.
		/// </summary>
		public bool IsMultiMesh { get => SubMeshes.Count > 1; }
		public bool HasFaces { get => !Faces.IsNullOrEmpty(); }
		public TrianglesSet Faces { get; }
		public string ItemPath { get => _ItemPath; }
		public bool HasLines { get => !Lines.IsNullOrEmpty(); }
		public bool Empty { get => !HasFaces && !HasLines; }
		// Methods
		public void Clear()
		{
			Faces?.Clear();
			// Caches are reset together with the contents, so values such as TopRL or Length are
			// not kept from the removed geometry.
			Faces?.ClearCache();
			Lines?.Clear();
			Lines?.ClearCache();
			SubMeshes.Clear();
		}
		/// <summary>
		/// True only when this mesh has faces and either some sub-mesh's faces have outline edges,
		/// or there are no sub-meshes and this mesh's faces have them.
		/// </summary>
		public bool HasOutline { get => (HasFaces && (SubMeshes.Any(m => !m.Faces.OutlineEdges.IsNullOrEmpty()) || (!HasSubMesh && !Faces.OutlineEdges.IsNullOrEmpty()))); }
		public void Union(Mesh otherMesh)
		{
			// Exact double comparison, so scales such as 0.001 and 0.0010000001 are rejected.
			if (!(otherMesh.Scale == Scale))
				throw new ArgumentException("Meshes must have the same scale to be merged");
			if (otherMesh.HasLines)
			{
				LineFragments += otherMesh.LineFragments;
				Lines.AddRange(otherMesh.Lines, false);
				// Cached values such as Length and TopRL describe the old contents, so they are
				// reset after the lines are appended.
				Lines.ClearCache();
			}
			if (otherMesh.HasFaces)
			{
				FaceFragments += otherMesh.FaceFragments;
				Faces.AddRange(otherMesh.Faces, false);
				Faces.ClearCache();
			}
			if (otherMesh.SubMeshes.Count > 0)
				SubMeshes.AddRange(otherMesh.SubMeshes);
			// Set on every Union, even when the other mesh added nothing.
			_ItemPath = "Mixed";
		}
		public string Outlines(PolygonFormatter format)
		{
			if (SubMeshes.Count > 0)
			{
				// A sub-mesh whose ClustersOutlines is null adds nothing. The rest are joined into
				// one multi-geometry text by MultiWKT.
				var allOutlines = SubMeshes.SelectMany(m=>(m.Faces.ClustersOutlines(format) ?? Enumerable.Empty<string>()));
				return allOutlines.MultiWKT();
			}
			else
				return Faces.Outlines(format);
		}
		public TrianglesSet[] Clusters
		{
			get
			{
				if (SubMeshes.Count > 0)
					return SubMeshes.SelectMany(m => m.Clusters).ToArray();
				else
					return Faces.Clusters;
			}
		}
		public Point Center
		{
			get
			{
				// Face vertices take priority: lines give the centre only when there are no faces,
				// and an empty mesh gives null.
				if (HasFaces)
					return Faces.VerticesCenter;
				else if (HasLines)
					return Lines.Center;
				else
					return null;
			}
		}
		public double? TopRL
		{
			get
			{
				if (HasFaces)
					if (HasLines)
						return Math.Max((double)Lines.TopRL, (double)Faces.TopRL);
					else
						return Faces.TopRL;
				else if (HasLines)
					return Lines.TopRL;
				return null;
			}
		}
		public double? BottomRL
		{
			get
			{
				if (HasFaces)
					if (HasLines)
						return Math.Min((double)Lines.BottomRL, (double)Faces.BottomRL);
					else
						return Faces.BottomRL;
				else if (HasLines)
					return Lines.BottomRL;
				return null;
			}
		}
		public double? DeltaRL
		{
			get
			{
				// Taken from the combined top and bottom. For example, faces spanning 0..10 and
				// lines spanning 5..20 give 20.
				return !Empty ?
					(double)TopRL - (double)BottomRL : (double?)null;
			}
		}
		public Point LowestPoint
		{
			get
			{
				if (Empty) return null;

				if (!HasFaces) return Lines.LowestPoint;
				if (!HasLines) return Faces.LowestPoint;
				// Uses <=, so when both bottoms are equal the face point is returned.
				return (Faces.BottomRL.Value <= Lines.BottomRL) ? Faces.LowestPoint : Lines.LowestPoint;
			}
		}
		public Point HighestPoint
		{
			get
			{
				if (Empty) return null;
				if (!HasFaces) return Lines.HighestPoint;
				if (!HasLines) return Faces.HighestPoint;
				// Uses >=, so ties again go to the face point.
				return (Faces.TopRL >= Lines.TopRL) ? Faces.HighestPoint : Lines.HighestPoint;
			}
		}

		// Property retrieval
		public static List<MeshPropertyDefinition> PropertiesDefinitions = new List<MeshPropertyDefinition>
		{
			new MeshPropertyDefinition("Lines Count",typeof(int),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Triangles Count",typeof(int),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Vertices Count",typeof(int),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Edges Count",typeof(int),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Open Edges Count",typeof(int),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Splinter Edges Count",typeof(int),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoG (X,Y,Z)",typeof(string),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoG (X,Y)",typeof(string),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoG X",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoG Y",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoG Z",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoS (X,Y,Z)",typeof(string),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoS (X,Y)",typeof(string),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoS X",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoS Y",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("CoS Z",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Center (X,Y,Z)",typeof(string),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Center (X,Y)",typeof(string),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Center X",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Center Y",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Center Z",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Wireframe Length",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Area",typeof(double),"m2",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Volume",typeof(double),"m3",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Outline",typeof(string),null,PropertyCalculationInputs.Formatter),
			new MeshPropertyDefinition("Outlines",typeof(string),null,PropertyCalculationInputs.Formatter),
			new MeshPropertyDefinition("Dimensions",typeof(string),null,PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Top RL",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Bottom RL",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Delta RL",typeof(double),"m",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Area Up",typeof(double),"m2",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Area Planar",typeof(double),"m2",PropertyCalculationInputs.None),
			new MeshPropertyDefinition("Chainage",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage Offset",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage Start",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage Start X",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage Start Y",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage Start Offset",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage End",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage End X",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage End Y",typeof(double),"m",PropertyCalculationInputs.Network),
			new MeshPropertyDefinition("Chainage End Offset",typeof(double),"m",PropertyCalculationInputs.Network)
		};
		/// <summary>
		/// Exact, case-sensitive name match. Returns null for an unknown name.
		/// </summary>
		public static MeshPropertyDefinition PropertyDefinition(string PropertyName) => PropertiesDefinitions.FirstOrDefault(p => p.Name == PropertyName);
		public object GetPropertyValue(string propertyName, double displayScale = 1, PolygonFormatter formatter = null, Network network = null)
		{
			// This check runs before the switch, so an empty mesh returns null for any name, even
			// one that would otherwise throw.
			if (Empty)
				return null;
			// For example, a Scale of 0.5 and a displayScale of 2 give a factor of 1, so raw
			// values are reported unchanged.
			var scale = Scale * displayScale;
			switch (propertyName)
			{
				// Counts are returned without scaling.
				case "Lines Count": return HasLines ? Lines.Count : 0;
				case "Triangles Count": return HasFaces ? Faces.Count : 0;
				case "Vertices Count": return HasFaces ? Faces.Vertices.Count() : 0;
				case "Edges Count": return HasFaces ? Faces.Edges.Count() : 0;
				case "Open Edges Count": return HasFaces ? Faces.OpenEdges.Count() : 0;
				case "Splinter Edges Count": return HasFaces ? Faces.Splinters.Count() : 0;
				case "CoG (X,Y,Z)":
					// Face-based properties return null when the mesh has only lines. The combined
					// forms are comma-separated scaled coordinates.
					if (!HasFaces) return null;
					var cog = Faces.SolidCoG;
					return $"{cog.X * scale},{cog.Y * scale},{cog.Z * scale}";
				case "CoG (X,Y)":
					if (!HasFaces) return null;
					cog = Faces.SolidCoG;
					return $"{cog.X * scale},{cog.Y * scale}";
				case "CoG X":
					return !HasFaces ? null : (object)(Faces.SolidCoG.X * scale);
				case "CoG Y":
					return !HasFaces ? null : (object)(Faces.SolidCoG.Y * scale);
				case "CoG Z":
					return !HasFaces ? null : (object)(Faces.SolidCoG.Z * scale);
				case "CoS (X,Y,Z)":
					if (!HasFaces) return null;
					var cos = Faces.SurfaceCoG;
					return $"{cos.X * scale},{cos.Y * scale},{cos.Z * scale}";
				case "CoS (X,Y)":
					if (!HasFaces) return null;
					cos = Faces.SurfaceCoG;
					return $"{cos.X * scale},{cos.Y * scale}";

				case "CoS X":
					return !HasFaces ? null : (object)(Faces.SurfaceCoG.X * scale);
				case "CoS Y":
					return !HasFaces ? null : (object)(Faces.SurfaceCoG.Y * scale);
				case "CoS Z":
					return !HasFaces ? null : (object)(Faces.SurfaceCoG.Z * scale);
				case "Center (X,Y,Z)":
					// No face check is needed here: Center falls back to lines and is non-null
					// because the mesh is not empty.
					Point cc = Center;
					return $"{cc.X * scale},{cc.Y * scale},{cc.Z * scale}";
				case "Center (X,Y)":
					cc = Center;
					return $"{cc.X * scale},{cc.Y * scale}";
				case "Center X":
					return (Center.X * scale);
				case "Center Y":
					return (Center.Y * scale);
				case "Center Z":
					return (Center.Z * scale);
				case "Wireframe Length":
					// Length scales linearly with the factor.
					return !HasLines ? null : (object)(Lines.Length * scale);
				case "Area":
					// Area scales by the square of the factor. For example, a factor of 0.001
					// turns a raw area of 2,000,000 into 2.
					return !HasFaces ? null : (object)(Faces.Area * scale * scale);
				case "Area Up":
					return !HasFaces ? null : (object)(Faces.AreaUp * scale * scale);
				case "Area Planar":
					return !HasFaces ? null : (object)(Faces.AreaPlanar * scale * scale);
				case "Volume":
					// Volume scales by the cube of the factor.
					return !HasFaces ? null : (object)(Faces.Volume * scale * scale * scale);
				case "Top RL":
					// These use nullable arithmetic, but TopRL, BottomRL and DeltaRL are non-null
					// for a non-empty mesh.
					return TopRL * scale;
				case "Bottom RL":
					return BottomRL * scale;
				case "Delta RL":
					return DeltaRL * scale;
				case "Outline":
					// Outline and Outlines throw through ValidFormatter when no formatter is
					// given. Dimensions passes the formatter on without checking it.
					return !HasFaces ? null : Faces.Outline(ValidFormatter(formatter, propertyName));
				case "Outlines":
					return !HasFaces ? null : Outlines(ValidFormatter(formatter, propertyName));
				case "Dimensions":
					return !HasFaces ? null : Faces.MainDimensions(formatter);
				case "Chainage":
					// Every chainage property throws through ValidNetwork unless a network with at
					// least one entry is given. Offsets and coordinates are scaled like lengths.
					return ValidNetwork(network, propertyName).Chainage(this).Chainage * scale;
				case "Chainage Offset":
					return ValidNetwork(network, propertyName).Chainage(this).Offset * scale;
				case "Chainage Start":
					return ValidNetwork(network, propertyName).ChainageRange(this).From.Chainage * scale;
				case "Chainage Start X":
					return ValidNetwork(network, propertyName).ChainageRange(this).From.Point.X * scale;
				case "Chainage Start Y":
					return ValidNetwork(network, propertyName).ChainageRange(this).From.Point.Y * scale;
				case "Chainage Start Offset":
					return ValidNetwork(network, propertyName).ChainageRange(this).From.Offset * scale;
				case "Chainage End":
					return ValidNetwork(network, propertyName).ChainageRange(this).To.Chainage * scale;
				case "Chainage End X":
					return ValidNetwork(network, propertyName).ChainageRange(this).To.Point.X * scale;
				case "Chainage End Y":
					return ValidNetwork(network, propertyName).ChainageRange(this).To.Point.Y * scale;
				case "Chainage End Offset":
					return ValidNetwork(network, propertyName).ChainageRange(this).To.Offset * scale;
				default:
					// Any name outside the cases above, including a misspelling, ends here.
					throw new ArgumentException($"Property '{propertyName}' is not supported in Pango {Application.Version}");
			}
		}
		private PolygonFormatter ValidFormatter(PolygonFormatter f, string forPropery)
		{
			if (f == null)
				throw new Exception("A polygon format is required to calculate '" + forPropery + "'.");
			return f;
		}
		private Network ValidNetwork(Network n, string forProperty)
		{
			// A network with Count 0 is rejected just like a null one.
			if (n == null || n.Count == 0)
				throw new Exception("A Network with at least one Alignment is required to calculate '" + forProperty + "';Create or load one in Pango before extracting this property.");
			return n;
		}
	}
}
