/*
 * Defines part of a boundary-represented solid: arrays of vertices, edges and faces plus sets of
 * inner faces, the constructors that build, copy and deserialize them, and modelling operations
 * that change the body in place. Each feature method builds a tool solid (an extruded or revolved
 * region, a grid or circular pattern of extrusions, or several solids merged by CombineSolids). It
 * then calls Union or Difference with this solid. If a result comes back, the method takes over
 * the first result's vertices, edges, faces and inners and sets RegenMode to RegenAndCompile.
 * Merging relies on index offsets: edges point into the vertex array by index and loop segments
 * point into the edge array by CurveIndex, so each appended block is shifted by the counts already
 * present. The selection helpers at the end map per-index selection flags onto the current edge,
 * face and vertex arrays.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Collections.Concurrent;

using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
	/// <summary>Represents a solid body defined by the Boundary representation (BREP) model that contains faces, loops, edges and vertices.</summary>
	[Serializable()]
	public partial class Solid3D : Entity, IFace, ISolidBody, IFaceSelectable
	{
		#region Fields

		/// <summary>
		/// Edges refer to entries of Vertices by StartPointIndex and EndPointIndex, so reordering
		/// Vertices without renumbering these indices breaks the edges.
		/// </summary>
		Edge[] _edges;
		/// <summary>
		/// Face loops refer to entries of _edges through Segments[].CurveIndex, so the same index
		/// coupling holds between faces and edges.
		/// </summary>
		private Face[] _faces;
		/// <summary>
		/// Starts as an empty jagged array rather than null, because the copy constructor and the
		/// feature methods read or replace it without a null check; the constructors only overwrite
		/// it when a non-null value is given.
		/// </summary>
		private Face[][] _inners = new Face[0][];
		ConcurrentBag<EntityGraphicsData[]> subEntityGraphicsDataList;
		Mesh _convexHull;

		private selectionFilterType _selectionMode = selectionFilterType.Entity;
		static bool isInitialized;

		bool suspendFaceColor;

		private silhouettesDrawingType _silhouettesDrawingMode = silhouettesDrawingType.SkipInwardPrimitives;
		/// <summary>
		/// Tolerance passed to every extrusion, revolution and solid merge that the feature methods
		/// below perform on this solid.
		/// </summary>
		private double _rebuildTol = 0.001;

		#endregion

		#region Constructors

		/// <summary>
		/// Stores the arrays as given, without copying them, before the tolerance is set. Adjacent
		/// faces are computed first and coincident edges second, so both are ready before the
		/// optional seam-edge split runs on the finished topology.
		/// </summary>
		public Solid3D(Point3D[] vertices, Edge[] edges, Face[] faces, Face[][] inners = null, bool splitEdgesOnSeams = false, double tolerance = 0.001) : base(entityNatureType.Generic)
		{
			Vertices = vertices;
			_edges = edges;
			_faces = faces;

			if (inners != null)
				_inners = inners;

			RebuildTolerance = tolerance;

			ComputeAdjacentFaces();
			ComputeAdjacentCoincidentEdges();

			if (splitEdgesOnSeams)
				UtilityEx.SplitSeamEdges(this);
		}

		/// <summary>
		/// Only stores faces and inner faces. It sets no vertices or edges and computes no
		/// adjacency, so callers must complete the topology themselves.
		/// </summary>
		protected internal Solid3D(Face[] faces, Face[][] inners) : base(entityNatureType.Generic)
		{
			this._faces = faces;
			if (inners != null)
				this._inners = inners;
		}

		/// <summary>
		/// Unlike the public constructor, this one takes no tolerance and skips the adjacency pass
		/// when buildAdj is false. That suits callers that have adjacency data already or will
		/// compute it later.
		/// </summary>
		internal Solid3D(Point3D[] vertexStore, Edge[] wireframeIndexes, Face[] faceStore, bool buildAdj) : base(entityNatureType.Generic)
		{
			Vertices = vertexStore;
			_edges = wireframeIndexes;
			_faces = faceStore;

			if (buildAdj)
			{
				ComputeAdjacentFaces();
				ComputeAdjacentCoincidentEdges();
			}
		}

		/// <summary>Copy constructor</summary>
		protected Solid3D(Solid3D another) : base(another)
		{
			// The tolerance is copied first so the clone's later feature operations use the same
			// value as the source.
			_rebuildTol = another._rebuildTol;

			#region Cloning Vertices

			// A new array is filled with a per-element Clone, so the copy does not share the
			// source's vertex array.
			Vertices = new Point3D[another.Vertices.Length];
			for (int i = 0; i < another.Vertices.Length; i++)
				Vertices[i] = (Point3D)((Point2D)another.Vertices[i]).Clone();

			#endregion

			#region Cloning Edges

			// Edges are cloned one by one. Later index shifts on a clone's edges, such as those
			// done by the pattern and merge builders, then leave the source's array alone.
			_edges = new Edge[another._edges.Length];
			for (int i = 0; i < another._edges.Length; i++)
				_edges[i] = (Edge)another._edges[i].Clone();

			#endregion

			_faces = CloneFaces(another._faces);

			// Each inner face set is cloned separately, keeping the outer array length equal to
			// the source's.
			_inners = new Face[another._inners.Length][];
			for (int i = 0; i < another._inners.Length; i++)
				_inners[i] = CloneFaces(another._inners[i]);

			SilhouettesDrawingMode = another.SilhouettesDrawingMode;
		}

		/// <summary>Deserialization Constructor</summary>
		public Solid3D(SerializationInfo info, StreamingContext ctxt) : base(info, ctxt)
		{
			// Each value is read by the key name shown. SerializationInfo.GetValue throws
			// SerializationException when the stored data lacks that key.
			Vertices = (Point3D[])info.GetValue("Vertices", typeof(Point3D[]));
			_edges = (Edge[] )info.GetValue("Edges", typeof(Edge[]));
			_faces = (Face[])info.GetValue("Faces", typeof(Face[]));
			_inners = (Face[][])info.GetValue("Inners", typeof(Face[][]));
			SilhouettesDrawingMode = (silhouettesDrawingType)info.GetValue("SilhouettesDrawingMode", typeof(silhouettesDrawingType));
		}

		#endregion

		#region Methods

		/// <summary>
		/// Extrudes the region once and then lays numberX by numberY copies on a grid along the
		/// pattern plane's X and Y axes; the plane's origin is not used. The base extrusion takes
		/// grid slot (0,0), so it stays in the result even when a count is zero.
		/// </summary>
		static Solid3D BuildExtrudePattern(Region region, Interval amount, double angleInRadians, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY, double tolerance)
		{
			Vector3D dirX = patternPln.AxisX;
			Vector3D dirY = patternPln.AxisY;

			Solid3D addition = region.ExtrudeAsSolid3D(amount, angleInRadians, tolerance);
			// Clears the visited flags of the base extrusion before it is cloned, so every copy
			// starts with cleared flags.
			ResetVisitedFlags(addition.Vertices, addition.Edges, addition.Faces, new Face[0][], true);

			// Capacities are sized for the full grid (base size × numberX × numberY), so the lists
			// do not grow while the copies are appended.
			var vertices = new List<Point3D>(addition.Vertices.Length * numberX * numberY);
			var edges = new List<Edge>(addition.Edges.Length * numberX * numberY);
			var faces = new List<Face>(addition.Faces.Length * numberX * numberY);

			vertices.AddRange(addition.Vertices);
			edges.AddRange(addition.Edges);
			faces.AddRange(addition.Faces);

			int incrementVertex = addition.Vertices.Length;
			int incrementEdge = addition.Edges.Length;

			Solid3D s;

			int counter = 0;
			for (int m = 0; m < numberX; m++)
			{
				for (int k = 0; k < numberY; k++)
				{
					// Slot (0,0) is skipped because the base extrusion was already added above.
					if (m != 0 || k != 0)
					{
						// counter numbers the copies in loop order. For numberY = 3 the slots
						// (0,1), (0,2), (1,0) get counter values 1, 2, 3.
						counter++;

						s = (Solid3D)addition.Clone();
						// Copy (m,k) is moved by spacingX·m along the plane's X axis and by
						// spacingY·k along its Y axis.
						s.Translate(spacingX * m * dirX);
						s.Translate(spacingY * k * dirY);

						vertices.AddRange(s.Vertices);

						#region Edge stuff

						for (int w = 0; w < s.Edges.Length; w++)
						{
							// The copy's vertices land after counter earlier blocks. With 8
							// vertices per extrusion, copy 3 shifts its edge endpoints by 24, so
							// index 0 becomes 24.
							s.Edges[w].StartPointIndex += incrementVertex * counter;
							s.Edges[w].EndPointIndex += incrementVertex * counter;

							edges.Add(s.Edges[w]);
						}

						#endregion

						#region Face stuff

						for (int a = 0; a < s.Faces.Length; a++)
						{
							foreach (Loop l in s.Faces[a].Loops)
							{
								for (int b = 0; b < l.Segments.Length; b++)
								{
									// Loop segments are shifted by the same number of edge blocks.
									// With 12 edges per extrusion, copy 3 adds 36 to each
									// CurveIndex.
									l.Segments[b].CurveIndex += incrementEdge * counter;
								}
							}

							faces.Add(s.Faces[a]);
						}

						#endregion
					}
				}
			}

			// The merged arrays go through the public constructor, so adjacency is recomputed over
			// all copies together; no seam split is done.
			return new Solid3D(vertices.ToArray(), edges.ToArray(), faces.ToArray(), null, false, tolerance);
		}

		/// <summary>
		/// Builds a circular pattern of number extrusions of the region. Copy m is rotated by
		/// arrayAngle·m about the axis through center.
		/// </summary>
		static Solid3D BuildRevolvePattern(Region region, Interval amount, double angleInRadians, Vector3D axis, Point3D center, double arrayAngle, int number, double tolerance)
		{
			// The whole sweep must fit in one turn. For example, number = 4 with arrayAngle = π/2
			// gives exactly 2π and passes, while number = 5 throws.
			if (arrayAngle * number > Math.PI * 2)
				throw new EyeshotException("Array angle is greater than 2π.");

			Solid3D addition = region.ExtrudeAsSolid3D(amount, angleInRadians, tolerance);
			ResetVisitedFlags(addition.Vertices, addition.Edges, addition.Faces, new Face[0][], true);

			Solid3D s;

			var vertices = new List<Point3D>(addition.Vertices.Length * number);
			var edges = new List<Edge>(addition.Edges.Length * number);
			var faces = new List<Face>(addition.Faces.Length * number);

			vertices.AddRange(addition.Vertices);
			edges.AddRange(addition.Edges);
			faces.AddRange(addition.Faces);

			int incrementVertex = addition.Vertices.Length;
			int incrementEdge = addition.Edges.Length;

			int counter = 0;
			// The loop starts at 1 because the unrotated extrusion already fills slot 0, so
			// counter always equals m here.
			for (int m = 1; m < number; m++)
			{
				counter++;

				s = (Solid3D)addition.Clone();
				s.Rotate(arrayAngle * m, axis, center);

				vertices.AddRange(s.Vertices);

				#region Edge stuff

				for (int w = 0; w < s.Edges.Length; w++)
				{
					// Same block offsets as the grid builder: copy m shifts vertex indices by
					// m·incrementVertex and curve indices by m·incrementEdge.
					s.Edges[w].StartPointIndex += incrementVertex * counter;
					s.Edges[w].EndPointIndex += incrementVertex * counter;

					edges.Add(s.Edges[w]);
				}

				#endregion

				#region Face stuff

				for (int a = 0; a < s.Faces.Length; a++)
				{
					foreach (Loop l in s.Faces[a].Loops)
					{
						for (int b = 0; b < l.Segments.Length; b++)
						{
							l.Segments[b].CurveIndex += incrementEdge * counter;
						}
					}

					faces.Add(s.Faces[a]);
				}

				#endregion
			}

			return new Solid3D(vertices.ToArray(), edges.ToArray(), faces.ToArray(), null, false, tolerance);
		}

		public bool ExtrudeRemove(Region reg, double amount)
		{
			// A plain amount is passed straight to the extrusion with zero draft, and the tool
			// solid uses this solid's rebuild tolerance.
			Solid3D remove = reg.ExtrudeAsSolid3D(amount, 0, _rebuildTol);

			// When Difference returns null, this solid's topology is left unchanged and false is
			// returned.
			Solid3D[] results = Difference(this, remove);

			if (results != null)
			{
				// Only the first result body is kept; any further bodies returned by Difference
				// are dropped.
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				// The graphics are marked for regeneration because the topology arrays have just
				// been replaced.
				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}
		public bool ExtrudeRemove(Region reg, Interval amount)
		{
			Solid3D remove = reg.ExtrudeAsSolid3D(amount, 0, _rebuildTol);

			Solid3D[] results = Difference(this, remove);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}
		public bool ExtrudeRemove(Region reg, double amount, double angleInRadians)
		{
			// With a draft angle, the amount becomes a vector along the region plane's Z axis. A
			// negative amount therefore points the extrusion the opposite way.
			Solid3D remove = reg.ExtrudeAsSolid3D(reg.Plane.AxisZ * amount, angleInRadians, _rebuildTol);

			Solid3D[] results = Difference(this, remove);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool ExtrudeRemovePattern(Region region, double amount, double spacingX, int numberX, double spacingY, int numberY)
		{
			// Overloads without a pattern plane use the region's own plane, and those without a
			// draft angle pass zero.
			return ExtrudeRemovePattern(region, amount, 0, region.Plane, spacingX, numberX, spacingY, numberY);
		}
		public bool ExtrudeRemovePattern(Region region, Interval amount, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeRemovePattern(region, amount, 0, region.Plane, spacingX, numberX, spacingY, numberY);
		}

		public bool ExtrudeRemovePattern(Region region, double amount, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeRemovePattern(region, amount, 0, patternPln, spacingX, numberX, spacingY, numberY);
		}
		public bool ExtrudeRemovePattern(Region region, Interval amount, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeRemovePattern(region, amount, 0, patternPln, spacingX, numberX, spacingY, numberY);
		}

		public bool ExtrudeRemovePattern(Region region, double amount, double angleInRadians, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeRemovePattern(region, amount, angleInRadians, region.Plane, spacingX, numberX, spacingY, numberY);
		}
		public bool ExtrudeRemovePattern(Region region, Interval amount, double angleInRadians, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeRemovePattern(region, amount, angleInRadians, region.Plane, spacingX, numberX, spacingY, numberY);
		}

		public bool ExtrudeRemovePattern(Region region, double amount, double angleInRadians, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY)
		{
			// A scalar amount becomes an interval that starts at zero. For example, 5 gives [0,
			// 5], −5 gives [−5, 0] and 0 gives [0, 0].
			return ExtrudeRemovePattern(region, amount > 0 ? new Interval(0, amount) : new Interval(amount, 0), angleInRadians, patternPln, spacingX, numberX, spacingY, numberY);
		}

		/// <summary>
		/// All grid-pattern removal overloads end here. The whole pattern is cut in a single
		/// Difference call.
		/// </summary>
		public bool ExtrudeRemovePattern(Region region, Interval amount, double angleInRadians, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY)
		{
			Solid3D remove = BuildExtrudePattern(region, amount, angleInRadians, patternPln, spacingX, numberX, spacingY, numberY, _rebuildTol);

			Solid3D[] results = Difference(this, remove);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool ExtrudeAddPattern(Region region, double amount, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeAddPattern(region, amount, 0, region.Plane, spacingX, numberX, spacingY, numberY);
		}
		public bool ExtrudeAddPattern(Region region, Interval amount, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeAddPattern(region, amount, 0, region.Plane, spacingX, numberX, spacingY, numberY);
		}

		public bool ExtrudeAddPattern(Region region, double amount, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeAddPattern(region, amount, 0, patternPln, spacingX, numberX, spacingY, numberY);
		}
		public bool ExtrudeAddPattern(Region region, Interval amount, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeAddPattern(region, amount, 0, patternPln, spacingX, numberX, spacingY, numberY);
		}

		public bool ExtrudeAddPattern(Region region, double amount, double draftAngleInRadians, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeAddPattern(region, amount, draftAngleInRadians, region.Plane, spacingX, numberX, spacingY, numberY);
		}
		public bool ExtrudeAddPattern(Region region, Interval amount, double draftAngleInRadians, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeAddPattern(region, amount, draftAngleInRadians, region.Plane, spacingX, numberX, spacingY, numberY);
		}

		public bool ExtrudeAddPattern(Region region, double amount, double draftAngleInRadians, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY)
		{
			return ExtrudeAddPattern(region, amount > 0 ? new Interval(0, amount) : new Interval(amount, 0), draftAngleInRadians, patternPln, spacingX, numberX, spacingY, numberY);
		}

		/// <summary>
		/// All grid-pattern addition overloads end here. The whole pattern is merged in a single
		/// Union call.
		/// </summary>
		public bool ExtrudeAddPattern(Region region, Interval amount, double draftAngleInRadians, Plane patternPln, double spacingX, int numberX, double spacingY, int numberY)
		{
			Solid3D addition = BuildExtrudePattern(region, amount, draftAngleInRadians, patternPln, spacingX, numberX, spacingY, numberY, _rebuildTol);

			Solid3D[] results = Union(this, addition);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool ExtrudeRemovePattern(Region region, double amount, Point3D center, double angleInRadians, int number)
		{
			// When no axis is given, circular patterns turn about the region plane's Z axis
			// through center.
			return ExtrudeRemovePattern(region, amount, 0, region.Plane.AxisZ, center, angleInRadians, number);
		}
		public bool ExtrudeRemovePattern(Region region, Interval amount, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeRemovePattern(region, amount, 0, region.Plane.AxisZ, center, angleInRadians, number);
		}

		public bool ExtrudeRemovePattern(Region region, double amount, Vector3D axis, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeRemovePattern(region, amount, 0, axis, center, angleInRadians, number);
		}
		public bool ExtrudeRemovePattern(Region region, Interval amount, Vector3D axis, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeRemovePattern(region, amount, 0, axis, center, angleInRadians, number);
		}

		public bool ExtrudeRemovePattern(Region region, double amount, double draftAngleInRadians, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeRemovePattern(region, amount, draftAngleInRadians, region.Plane.AxisZ, center, angleInRadians, number);
		}
		public bool ExtrudeRemovePattern(Region region, Interval amount, double draftAngleInRadians, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeRemovePattern(region, amount, draftAngleInRadians, region.Plane.AxisZ, center, angleInRadians, number);
		}

		public bool ExtrudeRemovePattern(Region region, double amount, double draftAngleInRadians, Vector3D axis, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeRemovePattern(region, amount > 0 ? new Interval(0, amount) : new Interval(amount, 0), draftAngleInRadians, axis, center, angleInRadians, number);
		}
		/// <summary>
		/// All circular-pattern removal overloads end here. Here angleInRadians is the step between
		/// copies, and the draft angle goes to each extrusion.
		/// </summary>
		public bool ExtrudeRemovePattern(Region region, Interval amount, double draftAngleInRadians, Vector3D axis, Point3D center, double angleInRadians, int number)
		{
			Solid3D remove = BuildRevolvePattern(region, amount, draftAngleInRadians, axis, center, angleInRadians, number, _rebuildTol);

			Solid3D[] results = Difference(this, remove);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool ExtrudeAddPattern(Region region, double amount, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeAddPattern(region, amount, 0, region.Plane.AxisZ, center, angleInRadians, number);
		}
		public bool ExtrudeAddPattern(Region region, Interval amount, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeAddPattern(region, amount, 0, region.Plane.AxisZ, center, angleInRadians, number);
		}

		public bool ExtrudeAddPattern(Region region, double amount, Vector3D axis, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeAddPattern(region, amount, 0, axis, center, angleInRadians, number);
		}
		public bool ExtrudeAddPattern(Region region, Interval amount, Vector3D axis, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeAddPattern(region, amount, 0, axis, center, angleInRadians, number);
		}

		public bool ExtrudeAddPattern(Region region, double amount, double draftAngleInRadians, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeAddPattern(region, amount, draftAngleInRadians, region.Plane.AxisZ, center, angleInRadians, number);
		}
		public bool ExtrudeAddPattern(Region region, Interval amount, double draftAngleInRadians, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeAddPattern(region, amount, draftAngleInRadians, region.Plane.AxisZ, center, angleInRadians, number);
		}

		public bool ExtrudeAddPattern(Region region, double amount, double draftAngleInRadians, Vector3D axis, Point3D center, double angleInRadians, int number)
		{
			return ExtrudeAddPattern(region, amount > 0 ? new Interval(0, amount) : new Interval(amount, 0), draftAngleInRadians, axis, center, angleInRadians, number);
		}
		/// <summary>
		/// Circular-pattern counterpart of the grid addition: every rotated copy is joined to this
		/// solid in one Union call.
		/// </summary>
		public bool ExtrudeAddPattern(Region region, Interval amount, double draftAngleInRadians, Vector3D axis, Point3D center, double angleInRadians, int number)
		{
			Solid3D addition = BuildRevolvePattern(region, amount, draftAngleInRadians, axis, center, angleInRadians, number, _rebuildTol);

			Solid3D[] results = Union(this, addition);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool ExtrudeAdd(Region reg, double amount)
		{
			Solid3D add = reg.ExtrudeAsSolid3D(amount, 0, _rebuildTol);

			Solid3D[] results = Union(this, add);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}
		public bool ExtrudeAdd(Region reg, double amount, double angleInRadians)
		{
			// Draft variant: the extrusion vector is the region plane's Z axis scaled by amount,
			// just like the matching ExtrudeRemove.
			Solid3D add = reg.ExtrudeAsSolid3D(reg.Plane.AxisZ * amount, angleInRadians, _rebuildTol);

			Solid3D[] results = Union(this, add);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}
		public bool ExtrudeAdd(Region reg, Interval amount)
		{
			Solid3D add = reg.ExtrudeAsSolid3D(amount, 0, _rebuildTol);

			Solid3D[] results = Union(this, add);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool RevolveRemove(Region reg, double angle, Vector3D axis, Point3D center)
		{
			// Revolves the region from start angle zero through the given angle about the axis
			// through center, then subtracts it.
			Solid3D remove = reg.RevolveAsSolid3D(0, angle, axis, center, _rebuildTol);

			Solid3D[] results = Difference(this, remove);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}
		public bool RevolveRemove(Region reg, double startAngle, double deltaAngle, Vector3D axis, Point3D center)
		{
			// Uses an explicit start angle, so the revolved tool covers startAngle to startAngle +
			// deltaAngle.
			Solid3D remove = reg.RevolveAsSolid3D(startAngle, deltaAngle, axis, center, _rebuildTol);

			Solid3D[] results = Difference(this, remove);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool RevolveAdd(Region reg, double angle, Vector3D axis, Point3D center)
		{
			Solid3D add = reg.RevolveAsSolid3D(0, angle, axis, center, _rebuildTol);

			Solid3D[] results = Union(this, add);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}
		public bool RevolveAdd(Region reg, double startAngle, double deltaAngle, Vector3D axis, Point3D center)
		{
			Solid3D add = reg.RevolveAsSolid3D(startAngle, deltaAngle, axis, center, _rebuildTol);

			Solid3D[] results = Union(this, add);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool Remove(params Solid3D[] solids)
		{
			// The tool solids are first merged into one body without inner sets, so a single
			// Difference removes them all.
			Solid3D solidsUnion = CombineSolids(solids, _rebuildTol, false);

			Solid3D[] results = Difference(this, solidsUnion);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}
		/// <summary>
		/// Works like Remove, but bodies after the first result are returned through leftOvers
		/// instead of being dropped.
		/// </summary>
		public bool Remove(IList<Solid3D> solids, out Solid3D[] leftOvers)
		{
			Solid3D solidsUnion = CombineSolids(solids, _rebuildTol, false);

			// leftOvers stays null when the operation fails or yields a single body.
			leftOvers = null;

			Solid3D[] results = Difference(this, solidsUnion);

			if (results != null && results.Length > 1)
			{
				// Every result after index 0 is handed back. For example, three result bodies give
				// a leftOvers array of length 2.
				leftOvers = new Solid3D[results.Length - 1];
				Array.Copy(results, 1, leftOvers, 0, leftOvers.Length);
			}

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		public bool Add(params Solid3D[] solids)
		{
			// The given solids are merged into one body, which is then joined with this one in one
			// Union call.
			Solid3D solidsUnion = CombineSolids(solids, _rebuildTol, false);

			Solid3D[] results = Union(this, solidsUnion);

			if (results != null)
			{
				Vertices = results[0].Vertices;
				_edges = results[0]._edges;
				_faces = results[0]._faces;
				_inners = results[0]._inners;

				RegenMode = regenType.RegenAndCompile;
				return true;
			}

			return false;
		}

		/// <summary>
		/// Concatenates the solids' topology into one Solid3D without any Boolean operation. Each
		/// input is cloned first, so the index shifts and flag resets do not touch the caller's
		/// solids.
		/// </summary>
		static Solid3D CombineSolids(IList<Solid3D> solids, double tolerance, bool splitEdgesOnCrease)
		{
			Solid3D curr;

			var vertices = new List<Point3D>();
			var edges = new List<Edge>();
			var faces = new List<Face>();

			// With the flag set, every solid after the first becomes one inner face set, so one
			// slot is needed per extra solid. Without the flag, inners stays null and the
			// constructor keeps its empty default.
			Face[][] inners = splitEdgesOnCrease ? new Face[solids.Count - 1][] : null;

			// With inputs of 8 and 6 vertices, the second solid's edges are shifted by 8 and a
			// third solid's edges by 14.
			int offsetV = 0; // Offset applied to vertices index.
			int offsetE = 0; // Offset applied to curves index.

			for (int i = 0; i < solids.Count; ++i)
			{
				curr = (Solid3D)solids[i].Clone();
				ResetVisitedFlags(curr.Vertices, curr.Edges, curr.Faces, curr.Inners, true);

				vertices.AddRange(curr.Vertices);

				for (int z = 0; z < curr.Edges.Length; z++)
				{
					curr.Edges[z].StartPointIndex += offsetV;
					curr.Edges[z].EndPointIndex += offsetV;

					// Parent links are cleared because they describe the edge's place in its
					// source solid.
					curr.Edges[z].Parents = null;

					edges.Add(curr.Edges[z]);
				}

				// The first solid, or every solid when the flag is off, contributes ordinary outer
				// faces.
				if (i == 0 || !splitEdgesOnCrease)
				{
					for (int j = 0; j < curr.Faces.Length; j++)
					{
						foreach (Loop l in curr.Faces[j].Loops)
						{
							for (int k = 0; k < l.Segments.Length; k++)
							{
								l.Segments[k].CurveIndex += offsetE;
							}
						}

						faces.Add(curr.Faces[j]);
					}
				}
				else
				{
					inners[i - 1] = new Face[curr.Faces.Length];

					for (int j = 0; j < curr.Faces.Length; j++)
					{
						foreach (Loop l in curr.Faces[j].Loops)
						{
							// Inner faces get both their loop sense and their face sense flipped,
							// which reverses their orientation compared with the source solid.
							l.Sense = !l.Sense;

							for (int k = 0; k < l.Segments.Length; k++)
							{
								l.Segments[k].CurveIndex += offsetE;
							}
						}

						curr.Faces[j].Sense = !curr.Faces[j].Sense;

						inners[i - 1][j] = curr.Faces[j];
					}
				}

				// Offsets grow only after the current solid is fully processed, so all of its
				// indices share one shift value.
				offsetV += curr.Vertices.Length;
				offsetE += curr.Edges.Length;
			}

			// An empty list with the flag off yields a solid with empty arrays. The result is
			// built with adjacency computed but no seam split.
			return new Solid3D(vertices.ToArray(), edges.ToArray(), faces.ToArray(), inners, false, tolerance);
		}

		#region IFaceSelectable

		/// <summary>
		/// One list per selectable kind (faces, edges, vertices). The internal getters below return
		/// these live lists, not copies.
		/// </summary>
		readonly List<ViewportLayout.SelectionInfoSubItems> faceSelectionItems = new List<ViewportLayout.SelectionInfoSubItems>();
		readonly List<ViewportLayout.SelectionInfoSubItemsArray> selectionItemArrays = new List<ViewportLayout.SelectionInfoSubItemsArray>();
		readonly List<ViewportLayout.SelectionInfoSubItems> edgeSelectionItems = new List<ViewportLayout.SelectionInfoSubItems>();
		readonly List<ViewportLayout.SelectionInfoSubItems> vertexSelectionItems = new List<ViewportLayout.SelectionInfoSubItems>();

		internal List<ViewportLayout.SelectionInfoSubItems> GetFaceSelectionItems()
		{
			return faceSelectionItems;
		}

		internal List<ViewportLayout.SelectionInfoSubItemsArray> GetSelectionItemArrays()
		{
			return selectionItemArrays;
		}

		internal List<ViewportLayout.SelectionInfoSubItems> GetEdgeSelectionItems()
		{
			return edgeSelectionItems;
		}

		internal List<ViewportLayout.SelectionInfoSubItems> GetVertexSelectionItems()
		{
			return vertexSelectionItems;
		}

		public Edge[] GetSelectedEdges(Stack<BlockReference> parents = null)
		{
			// Looks up selection info for this entity under the given chain of block references. A
			// null chain is passed through to the lookup as is.
			var sel = ViewportLayout.SelectionInfoItemBase.FindSelectionInfo<ViewportLayout.SelectionInfoSubItems>(parents, this, null, this.GetEdgeSelectionItems());
			
			var selEdges = new List<Edge>();
			// Returns null, not an empty array, when no selection info exists for this entity. An
			// empty array means info exists but nothing is selected.
			if (sel == null)
				return null;
			
			// Flag i maps to Edges[i], so the info array must not be longer than the current edge
			// array; the result keeps edge index order.
			for (int i = 0; i < sel.Info.Length; ++i)
			{
				if (sel.Info[i].IsSelected())
					selEdges.Add(Edges[i]);
			}

			return selEdges.ToArray();
		}

		public Face[] GetSelectedFaces(Stack<BlockReference> parents = null)
		{
			var sel = ViewportLayout.SelectionInfoItemBase.FindSelectionInfo<ViewportLayout.SelectionInfoSubItems>(parents, this, null, this.GetFaceSelectionItems());

			var selFaces = new List<Face>();
			if (sel == null)
				return null;

			// Flag i maps to Faces[i] in the same way; faces come back in index order.
			for (int i = 0; i < sel.Info.Length; ++i)
			{
				if (sel.Info[i].IsSelected())
					selFaces.Add(Faces[i]);
			}

			return selFaces.ToArray();
		}

		public Point3D[] GetSelectedVertices(Stack<BlockReference> parents = null)
		{
			var sel = ViewportLayout.SelectionInfoItemBase.FindSelectionInfo<ViewportLayout.SelectionInfoSubItems>(parents, this, null, this.GetVertexSelectionItems());

			var selVertices = new List<Point3D>();
			if (sel == null)
				return null;

			// Flag i maps to Vertices[i]. The same Point3D objects are returned, not copies, so
			// moving one moves the solid's vertex.
			for (int i = 0; i < sel.Info.Length; ++i)
			{
				if (sel.Info[i].IsSelected())
					selVertices.Add(Vertices[i]);
			}

			return selVertices.ToArray();
		}

		#endregion

		#endregion
	}
}
