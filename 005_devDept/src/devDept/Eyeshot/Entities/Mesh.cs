/*
 * Builds triangle meshes from planar profiles by extrusion, revolution or sweep along a path, and
 * also builds a parametric sphere. The planar and revolved builders take one of two routes. The
 * first triangulates a closed profile into a cap and then grows that cap in place with ExtrudeMesh
 * or RevolveInPlace. The second tessellates only the side walls of the boundary and of each hole,
 * then concatenates them with MergeLoops. Every side wall is made of rows of vertices spaced
 * nPerRow apart, and AddQuadTriangles adds two triangles per profile edge between two rows. Sweeps
 * build one partial mesh per exploded path segment, plus optional end caps, while shared profile
 * clones are re-aligned from segment to segment; the pieces are then merged and welded.
 */
using devDept.Geometry;
using System;
using System.Collections.Generic;
using System.Drawing;


namespace devDept.Eyeshot.Entities
{
	public partial class Mesh : Entity, IFace, IFaceSelectable
	{
		#region Construction Methods

		#region CreatePlanar

		internal static Mesh CreatePlanarFromPoints(IList<Point3D> boundary, Vector3D normal, bool autoswitchToOptimized, Mesh.natureType meshNature)
		{
			// No holes are passed, so only the boundary is triangulated.
			return CreatePlanarMesh<Mesh>(boundary, null, normal, autoswitchToOptimized, meshNature);
		}

		internal static T CreatePlanarMesh<T>(IList<Point3D> boundary, IList<IList<Point3D>> holes, Vector3D normal, bool autoswitchToOptimized, Mesh.natureType meshNature) where T : Mesh, new()
		{
			// The plane is null because the points are already 3D, and autoswitchToOptimized is
			// passed as both the autoswitch flag and the optimized flag.
			return BuildPlanar<Point3D, T>(null, boundary, holes, normal, autoswitchToOptimized, autoswitchToOptimized, meshNature);
		}

		internal static Mesh CreateFromCurves(ICurve crv, IList<ICurve> holes, double chordTol, Vector3D normal, bool autoswitchToOptimized, Mesh.natureType meshNature)
		{
			int boundaryVertexCount;
			int[] holesVertexCount;

			// The vertex counts produced by the tessellation are discarded here.
			return CreateFromCurvesWithCounts<Mesh>(crv, holes, chordTol, normal, autoswitchToOptimized, autoswitchToOptimized, meshNature, out boundaryVertexCount, out holesVertexCount);
		}

		internal static T CreateFromCurvesWithCounts<T>(ICurve crv, IList<ICurve> holes, double chordTol, Vector3D normal, bool autoswitchToOptimized, bool optimized, Mesh.natureType meshNature, out int boundaryVertexCount, out int[] holesVertexCount) where T : Mesh, new()
		{
			IList<Point3D> ptsBoundary;
			IList<IList<Point3D>> ptsHoles;

			// The curves are tessellated at chordTol, so the counts recorded below are the point
			// counts of the resulting polylines, not curve counts.
			UtilityEx.RegenerateProfiles(crv, holes, chordTol, out ptsBoundary, out ptsHoles, autoswitchToOptimized);

			boundaryVertexCount = ptsBoundary.Count;

			holesVertexCount = new int[ptsHoles.Count];
			for (int i = 0; i < ptsHoles.Count; i++)
			{
				IList<Point3D> hole = ptsHoles[i];

				holesVertexCount[i] = hole.Count;
			}

			return BuildPlanar<Point3D, T>(null, ptsBoundary, ptsHoles, normal, autoswitchToOptimized, optimized, meshNature);
		}

		/// <summary>
		/// In the optimized case with a closed boundary, a planar cap is triangulated first and
		/// checked against normal. With autoswitchToOptimized set, that cap is extruded by normal
		/// with both caps kept. Otherwise AllocatePlanar builds only the side walls and replaces
		/// any cap built earlier. With autoswitchToOptimized set, a boundary that is open, or not
		/// flagged optimized, throws; a null cap makes the method return null.
		/// </summary>
		private static M BuildPlanar<T, M>(Plane plane, IList<T> boundary, IList<IList<T>> holes, Vector3D normal, bool autoswitchToOptimized, bool optimized, Mesh.natureType meshNature) where T : Point2D where M : Mesh, new()
		{
			M mesh = default(M);

			// The flag is true when T is Point3D; it selects the 3D overload of CreatePlanar and
			// skips projection onto plane.
			bool is2DPoints = typeof(T) == typeof(Point3D);

			bool triangulationError = false;

			if (Utility.IsClosedProfile<T>(boundary) && optimized)
			{
				mesh = is2DPoints ? CreatePlanar<M>((IList<Point3D>)boundary, (IList<IList<Point3D>>)holes, meshNature) : CreatePlanar<M>(plane, (IList<Point2D>)boundary, (IList<IList<Point2D>>)holes, meshNature);

				// This holds the IsFacingDirection result and is then negated. So
				// triangulationError ends up true when the cap is null or does not face normal.
				triangulationError = mesh != null && UtilityEx.IsFacingDirection(mesh._triangles, mesh.PointArray, normal); 

				triangulationError = !triangulationError;
			}
			else
			{
				// Without a closed, optimized boundary there is no cap to extrude, so autoswitch
				// mode refuses the profile.
				if (autoswitchToOptimized)
					throw new EyeshotException(NonClosedProfileMessage);
			}

			if (autoswitchToOptimized)
			{
				if (mesh != null)
				{
					if (triangulationError)
					{
						// This runs on the cap triangles only when the facing check set
						// triangulationError, and it happens before they are extruded into bottom
						// and top caps.
						UtilityEx.IsClosedCircularChain(mesh._triangles);
					}

					// The cap triangles stay as the bottom, and a reversed copy shifted by normal
					// becomes the top.
					mesh.ExtrudeMesh(normal, true, true);
				}
			}
			else
			{
				// optimized is passed as false, and the side walls are built from the unmodified
				// boundary and holes.
				mesh = AllocatePlanar<T, M>(boundary, holes, is2DPoints, plane, normal, meshNature, false);

				if (triangulationError)
				{
					UtilityEx.IsClosedCircularChain(mesh._triangles);
				}
			}

			return mesh;
		}

		/// <summary>
		/// Triangulates the side walls of the boundary and of each hole separately, then
		/// concatenates them. Because MergeLoops is called with vertexCountBoundary 0, each hole's
		/// triangle indices are shifted past the vertices of the loops before it.
		/// </summary>
		private static M AllocatePlanar<T, M>(IList<T> boundary, IList<IList<T>> holes, bool is2DPoints, Plane plane, Vector3D normal, Mesh.natureType meshNature, bool optimized) where T : Point2D where M : Mesh, new()
		{
			M mesh = new M();
			mesh.SetNature(meshNature, edgeStyleType.Sharp);

			mesh.RegenMode = regenType.RegenAndCompile;

			// is2DPoints goes into TriangulateProfile's optimized parameter, which chooses the
			// Point3D path over the plane projection.
			TriangulateProfile(is2DPoints, plane, boundary, normal, out mesh.PointArray, out mesh._triangles, meshNature);

			if (holes != null)
			{
				// Slot 0 holds the boundary walls, and slots 1 to holes.Count hold the walls of
				// each hole in order.
				Point3D[][] ptsHoles = new Point3D[holes.Count + 1][];
				IndexTriangle[][] indexesHoles = new IndexTriangle[holes.Count + 1][];

				ptsHoles[0] = mesh.PointArray;
				indexesHoles[0] = mesh._triangles;

				for (int i = 0; i < holes.Count; i++)
				{
					TriangulateProfile(is2DPoints, plane, holes[i], normal, out ptsHoles[i + 1], out indexesHoles[i + 1], meshNature);
				}

				MergeLoops(0, ptsHoles, indexesHoles, out mesh.PointArray, out mesh._triangles);
			}

			return mesh;
		}

		/// <summary>
		/// When optimized is true the points are used as Point3D directly; otherwise they are 2D
		/// and are first placed on plane. Closedness is computed from the list itself, so a
		/// repeated end point decides whether the walls wrap around.
		/// </summary>
		private static void TriangulateProfile<T>(bool optimized, Plane plane, IList<T> boundary, Vector3D normal, out Point3D[] vertices, out IndexTriangle[] triangles, Mesh.natureType meshNature) where T : Point2D
		{
			if (optimized)
			{
				TriangulateExtrusion((IList<Point3D>)boundary, normal, Utility.IsClosedProfile(boundary), out vertices, out triangles, meshNature);
			}
			else
			{
				TriangulatePlanarProfile(plane, (IList<Point2D>)boundary, normal, Utility.IsClosedProfile(boundary), out vertices, out triangles, meshNature);
			}
		}

		private static void TriangulatePlanarProfile(Plane plane, IList<Point2D> profile, Vector3D normal, bool isClosed, out Point3D[] boundaryPts, out IndexTriangle[] boundaryIndexes, Mesh.natureType meshNature)
		{
			// The projected points are cast to IList<Point3D> and then extruded exactly like the
			// 3D path.
			TriangulateExtrusion((IList<Point3D>)Utility.GetPointsOnPlane(plane, profile), normal, isClosed, out boundaryPts, out boundaryIndexes, meshNature);
		}

		#endregion //CreatePlanar

		#region Extrude

		/// <summary>Extrudes this instance in the specified direction.</summary>
		/// <param name="amount">The extrusion direction and amount.</param>
		public void ExtrudePlanar(Vector3D amount)
		{
			// Closed meshes are rejected before any arrays are touched.
			if (IsClosed) throw new EyeshotException(Utility.cannotExtrudeAClosedMesh);

			if(LightWeight) throw new EyeshotException(Utility.cannotCompOptAlgorithmOnLightWeightMesh);

			// Both caps are kept: the existing triangles remain the bottom and a shifted copy
			// becomes the top.
			ExtrudeMesh(amount, true, true);
		}

		/// <summary>Extrudes this instance in the specified direction.</summary>
		/// <param name="dx">X component of the extrusion direction.</param>
		/// <param name="dy">Y component of the extrusion direction.</param>
		/// <param name="dz">Z component of the extrusion direction.</param>
		public void ExtrudePlanar(double dx, double dy, double dz)
		{
			ExtrudePlanar(new Vector3D(dx, dy, dz));
		}

		internal void ExtrudeByOffset(double dx, double dy, double dz, bool top, bool bottom)
		{
			// Unlike ExtrudePlanar, this skips the closed and LightWeight checks and lets the
			// caller choose the caps.
			ExtrudeMesh(new Vector3D(dx, dy, dz), top, bottom);
		}

		/// <summary>Extrudes this instance in the specified direction.</summary>
		/// <param name="amount">The extrusion direction and amount.</param>
		internal void ExtrudeMesh(Vector3D amount, bool top, bool bottom)
		{
			// PointArray is doubled so that vertex i+n is vertex i moved by amount. Each perimeter
			// edge of the current triangles becomes a quad between row 0 and row 1. For example, a
			// quad cap with 4 vertices, 2 triangles and 4 perimeter edges ends with 8 vertices
			// and, with top set, 2*2 + 4*2 = 12 triangles.
			int n = PointArray.Length;
			int i, t;

			int nTri = _triangles.Length;

			Array.Resize<Point3D>(ref PointArray, n * 2);
			for (i = n; i < n * 2; i++)
			{
				PointArray[i] = UtilityEx.CreateVertexForNature(_meshNature, PointArray[i - n].X + amount.X, PointArray[i - n].Y + amount.Y, PointArray[i - n].Z + amount.Z);
			}

			// Perimeter edges are collected before _triangles is resized, so only the original cap
			// triangles are considered.
			IndexLine[] perimeter = CollectEdges(_triangles, true);

			// Top and Bottom Triangles
			int count = nTri;

			// The side walls need two triangles per perimeter edge, and the top cap needs one copy
			// of every original triangle.
			int nTriangles = top ? nTri * 2 + perimeter.Length * 2 : nTri + perimeter.Length * 2;

			Array.Resize<IndexTriangle>(ref _triangles, nTriangles);
			foreach (IndexLine el in perimeter)
			{
				// Row offsets 0 and 1 join each original edge to its shifted twin n vertices
				// later.
				AddQuadTriangles(_triangles, _meshNature, el.V1, el.V2, 0, 1, n, ref count);
			}	   // sides

			if (top)
			{
				for (t = 0; t < nTri; t++)
				{
					IndexTriangle temp = _triangles[t];
					// Swapping V2 and V3 reverses the winding, so the top cap faces the opposite
					// way to the bottom cap.
					_triangles[count++] = UtilityEx.CreateTriangleWithVertices(_meshNature, (temp.V1 + n), (temp.V3 + n), (temp.V2 + n));
				}
			}

			if (bottom)
				if (UtilityEx.IsFacingDirection(_triangles, PointArray, amount)) FlipNormal();

			// Cached normals and edges no longer match the new topology, so they are cleared and
			// rebuilt later.
			_normals = null;
			_edges = null;

			// A Free edge style becomes Sharp after extrusion; any other style is kept.
			if (EdgeStyle == Mesh.edgeStyleType.Free) _edgeStyle = Mesh.edgeStyleType.Sharp;

			RegenMode = regenType.RegenAndCompile;
		}

		/// <summary>
		/// A closed profile repeats its first point at the end, so that duplicate is dropped and n
		/// counts unique points. The first n vertices copy the profile and the next n are shifted
		/// by normal. Each of the Count-1 segments gets two triangles, and modulo n wraps the last
		/// segment back to vertex 0. For example, a closed square of 5 points gives n=4, 8 vertices
		/// and 8 triangles, and segment 3 joins vertices 3 and 0.
		/// </summary>
		internal static void TriangulateExtrusion(IList<Point3D> ptsProfile, Vector3D normal, bool isClosed, out Point3D[] verticesOfMesh, out IndexTriangle[] indexToVerticesOfMesh, Mesh.natureType meshNature)
		{
			int n = isClosed ? ptsProfile.Count - 1 : ptsProfile.Count;

			int i;
			verticesOfMesh = new Point3D[n * 2];
			for (i = 0; i < n; i++) verticesOfMesh[i] = ptsProfile[i];

			int t;
			for (t = 0; t < n; t++) verticesOfMesh[t + n] = UtilityEx.CreateVertexForNature(meshNature, ptsProfile[t].X + normal.X, ptsProfile[t].Y + normal.Y, ptsProfile[t].Z + normal.Z);

			int j;

			int nTri = (ptsProfile.Count - 1) * 2;
			indexToVerticesOfMesh = new IndexTriangle[nTri];	// two triangles for each mesh cell (bottom and top), for each profile pair 
																// of points
			int indexTriangle;
			int count = 0;
            for (j = 0; j < ptsProfile.Count - 1; j++)
			{
				int j2 = j % n;
				indexTriangle = (j2 + 1) % n;
				// Rows are passed as 1 then 0, the reverse of the side-wall calls in ExtrudeMesh,
				// which gives the opposite winding.
				AddQuadTriangles(indexToVerticesOfMesh, meshNature, j2, indexTriangle, 1, 0, n, ref count);
			}
		}

		/// <summary>
		/// Concatenates the vertex and triangle arrays of all loops. nVertex acts as a running
		/// offset that is added to each later loop's indices through the foreach variable. For
		/// example, a boundary with 8 vertices and a hole with 6 gives hole indices shifted by 8
		/// and 14 vertices in total.
		/// </summary>
		private static void MergeLoops(int vertexCountBoundary, Point3D[][] verticesHoles, IndexTriangle[][] trianglesHoles, out Point3D[] vertices, out IndexTriangle[] triangles)
		{
			int i, v, tn, pv;

			int nVertex = verticesHoles[0].Length;

			for (i = 1; i < verticesHoles.Length; i++)
			{
				nVertex -= vertexCountBoundary;
				foreach (var triangle in trianglesHoles[i])
				{
					triangle.V1 = triangle.V1 + nVertex;
					triangle.V2 = triangle.V2 + nVertex;
					triangle.V3 = triangle.V3 + nVertex;
				}
				nVertex += verticesHoles[i].Length;
			}

			vertices = new Point3D[nVertex];

			int nTriangles = 0;

			for (i = 0; i < verticesHoles.Length; i++) nTriangles += trianglesHoles[i].Length;
			triangles = new IndexTriangle[nTriangles];

			// Copy data
			v = 0;
			tn = 0;
			// Loops are copied in order, so vertex positions match the offsets applied above. Both
			// callers pass vertexCountBoundary 0, so every vertex is copied here and the trailing
			// copy adds nothing.
			for (pv = 0; pv < verticesHoles.Length; pv++)
			{
				for (i = 0; i < verticesHoles[pv].Length - vertexCountBoundary; i++)
					vertices[v++] = verticesHoles[pv][i];
				for (i = 0; i < trianglesHoles[pv].Length; i++)
					triangles[tn++] = trianglesHoles[pv][i];
			}
			// Last Profile
			for (i = verticesHoles[verticesHoles.Length - 1].Length - vertexCountBoundary; i < verticesHoles[verticesHoles.Length - 1].Length; i++)
				vertices[v++] = verticesHoles[verticesHoles.Length - 1][i];
		}

		#endregion //Extrude

		#region Revolve

		internal static Mesh CreateRevolved(IList<Point3D> boundary, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, bool top, Mesh.natureType meshNature)
		{
			// Delegates to the generic builder with no holes.
			return CreateRevolved2<Mesh>(boundary, startAngle, deltaAngle, axis, center, slices, top, meshNature);
		}

		internal static T CreateRevolved2<T>(IList<Point3D> boundary, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, bool top, Mesh.natureType meshNature) where T : Mesh, new()
		{
			return CreateRevolvedWithHoles<T>(boundary, null, startAngle, deltaAngle, axis, center, slices, top, meshNature);
		}

		internal static T CreateRevolvedWithHoles<T>(IList<Point3D> boundary, IList<IList<Point3D>> holes, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, bool top, Mesh.natureType meshNature) where T : Mesh, new()
		{
			// The crossing test feeds BuildRevolvedPlanar's autoswitchToOptimized parameter, while
			// top is passed both as top and as optimized.
			bool crossing = UtilityEx.IsLineCrossingClosedProfile(boundary, axis, center, top);

			return BuildRevolvedPlanar<Point3D, T>(null, boundary, holes, startAngle, deltaAngle, axis, center, slices, top, crossing, top, meshNature);
		}

		internal static Mesh CreateRevolvedFromCurves(ICurve profile, IList<ICurve> holes, double chordTol, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, bool top, Mesh.natureType meshNature)
		{
			return CreateRevolvedFromCurves2<Mesh>(profile, holes, chordTol, startAngle, deltaAngle, axis, center, slices, top, meshNature);
		}

		internal static T CreateRevolvedFromCurves2<T>(ICurve profile, IList<ICurve> holes, double chordTol, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, bool top, Mesh.natureType meshNature) where T : Mesh, new()
		{
			IList<Point3D> ptsBoundary;
			IList<IList<Point3D>> ptsHoles;
			bool crossing;

			// Tessellates the curves at chordTol and runs the crossing test in the same call.
			UtilityEx.RegenerateProfilesAndTestLine(profile, holes, axis, center, chordTol, out ptsBoundary, out ptsHoles, out crossing, top);

			return BuildRevolvedPlanar<Point3D, T>(null, ptsBoundary, ptsHoles, startAngle, deltaAngle, axis, center, slices, top, crossing, top, meshNature);
		}

		internal static T CreateRevolvedFromRegion<T>(Region region, double chordTol, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, Mesh.natureType meshNature) where T : Mesh, new()
		{
			ICurve boundaryCurve;
			IList<ICurve> holeCurves;

			// The region is split into boundary and hole curves, and the revolved result is always
			// built with top set.
			region.GetAsOptimizedData(out boundaryCurve, out holeCurves);

			return CreateRevolvedFromCurves2<T>(boundaryCurve, holeCurves, chordTol, startAngle, deltaAngle, axis, center, slices, true, meshNature);
		}

		/// <summary>Revolves this instance about specified axis.</summary>
		/// <param name="startAngle">The start angle of rotation in radians.</param>
		/// <param name="deltaAngle">The total angle of rotation in radians.</param>
		/// <param name="axis">The axis of rotation.</param>
		/// <param name="center">The center of the circle of rotation.</param>
		/// <param name="slices">The number of rotation steps.</param>
		/// <param name="natureType">The mesh nature.</param>
		public void RevolvePlanar(double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, Mesh.natureType natureType)
		{
			// These are the same checks and messages as ExtrudePlanar.
			if (IsClosed) throw new EyeshotException(Utility.cannotExtrudeAClosedMesh);

			if (LightWeight) throw new EyeshotException(Utility.cannotCompOptAlgorithmOnLightWeightMesh);

			// The current vertices act as the profile, and the existing triangles become the caps
			// being revolved.
			RevolveInPlace((IList<Point3D>)PointArray, startAngle, deltaAngle, axis, center, slices, true, natureType);
		}

		/// <summary>
		/// fullRotation is set when |ea| reaches 2π. With top set and a partial turn, the boundary
		/// is closed if needed, triangulated into a cap and revolved in place. Otherwise,
		/// BuildRevolvedMesh builds side walls only from the original ptsBoundary. In autoswitch
		/// mode the result is then rebuilt from CleanTriangles' lists.
		/// </summary>
		internal static M BuildRevolvedPlanar<T, M>(Plane plane, IList<T> ptsBoundary, IList<IList<T>> ptsHoles, double sa, double ea, Vector3D direction, Point3D origin, int slices, bool top, bool autoswitchToOptimized, bool optimized, Mesh.natureType meshNature) where T : Point2D where M : Mesh, new()
		{
			bool is2DPoint = typeof(T) == typeof(Point3D);

			bool fullRotation = Math.Abs(ea) >= 2 * Math.PI;

			IList<T> boundary = ptsBoundary;

			//Repair Contour
			if (top && !fullRotation && (Point2D)ptsBoundary[0] != (Point2D)ptsBoundary[ptsBoundary.Count - 1] && autoswitchToOptimized)
			{
				// CloseProfile returns a copy with the first point appended. Only the cap path
				// uses this repaired list; the side-wall branch below still uses ptsBoundary.
				boundary = CloseProfile(ptsBoundary);
			}

			M mesh = default(M);

			bool triangleInverted = false;
			
			if (Utility.IsClosedProfile<T>(boundary) && optimized)
			{
				mesh = is2DPoint ? CreatePlanar<M>((IList<Point3D>)boundary, (IList<IList<Point3D>>)ptsHoles, meshNature) : CreatePlanar<M>(plane, (IList<Point2D>)boundary, (IList<IList<Point2D>>)ptsHoles, meshNature);

				if (mesh != null) //closed profile algorithm working
				{
					// The full vertex count of the cap is passed, and the result decides whether
					// the cap triangles are processed before revolving.
					triangleInverted = UtilityEx.IsExtremeOnNegativeSide(mesh._triangles, mesh.PointArray, mesh.PointArray.Length, direction, origin, is2DPoint);
				}
			}

			if (top && !fullRotation)
			{
				if (mesh != null) //closed profile algorithm working
				{
					if (triangleInverted)
						UtilityEx.IsClosedCircularChain(mesh._triangles);

					// The cap's own vertices serve as the profile ring, so its triangles are
					// copied to the last ring by RevolveInPlace.
					mesh.RevolveInPlace(mesh.PointArray, sa, ea, direction, origin, slices, top, meshNature);
					mesh.RegenMode = regenType.RegenAndCompile;
				}
			}
			else
			{
				// This branch covers a full turn or no top. It builds side walls only, and it
				// replaces any cap built above.
				mesh = BuildRevolvedMesh<T, M>(plane, ptsBoundary, ptsHoles, is2DPoint, sa, ea, direction, origin, slices, meshNature);

				if (triangleInverted)
					UtilityEx.IsClosedCircularChain(mesh._triangles);
			}

			if (autoswitchToOptimized)
			{
				//Twin Vertex Cleaning
				List<IndexTriangle> cleanTriangles;
				List<Point3D> cleanVertices;

				// The outputs are lists, so they are converted back into the mesh's arrays.
				Utility.CleanTriangles(mesh._triangles, mesh.PointArray, out cleanTriangles, out cleanVertices);

				mesh.PointArray = cleanVertices.ToArray();
				mesh._triangles = cleanTriangles.ToArray();
			}

			return mesh;
		}

		/// <summary>
		/// Copies the list and appends its first point, leaving the input unchanged; for example
		/// [A,B,C] becomes [A,B,C,A].
		/// </summary>
		private static IList<T> CloseProfile<T>(IList<T> ptsBoundary) where T : Point2D
		{
			List<T> boundary = new List<T>(ptsBoundary.Count + 1);
			for (int i = 0; i < ptsBoundary.Count; i++)
			{
				boundary.Add(ptsBoundary[i]);
			}
			boundary.Add(ptsBoundary[0]);
			return boundary;
		}

		private static M BuildRevolvedMesh<T, M>(Plane plane, IList<T> boundary, IList<IList<T>> holes, bool is2DPoint, double sa, double ea, Vector3D direction, Point3D origin, int slices, Mesh.natureType meshNature) where T : Point2D where M : Mesh, new()
		{
			// This follows the same structure as AllocatePlanar, with revolution in place of
			// extrusion for every loop.
			M mesh = new M();
			mesh.SetNature(meshNature, edgeStyleType.Sharp);
	  
			mesh.RegenMode = regenType.RegenAndCompile;

			TriangulateRevolvedProfile(is2DPoint, plane, boundary, sa, ea, direction, origin, slices, out mesh.PointArray, out mesh._triangles, meshNature);

			if (holes != null)
			{
				Point3D[][] ptsHoles = new Point3D[holes.Count + 1][];
				IndexTriangle[][] indexHoles = new IndexTriangle[holes.Count + 1][];

				ptsHoles[0] = mesh.PointArray;
				indexHoles[0] = mesh._triangles;

				for (int i = 0; i < holes.Count; i++)
				{
					TriangulateRevolvedProfile(is2DPoint, plane, holes[i], sa, ea, direction, origin, slices, out ptsHoles[i + 1], out indexHoles[i + 1], meshNature);
				}

				MergeLoops(0, ptsHoles, indexHoles, out mesh.PointArray, out mesh._triangles);
			}

			return mesh;
		}

		private static void TriangulateRevolvedProfile<T>(bool is2DPoint, Plane plane, IList<T> boundary, double sa, double ea, Vector3D direction, Point3D origin, int slices, out Point3D[] vertices, out IndexTriangle[] triangles, Mesh.natureType meshNature) where T : Point2D
		{
			// Closedness decides whether the repeated end point is dropped from each ring.
			bool isClosedProfile = Utility.IsClosedProfile(boundary);

			if (is2DPoint)
			{
				TriangulateRevolution((IList<Point3D>)boundary, sa, ea, direction, origin, slices, isClosedProfile, meshNature, out vertices, out triangles);
			}
			else
			{
				TriangulateRevolution((IList<Point3D>)Utility.GetPointsOnPlane(plane, (IList<Point2D>)boundary), sa, ea, direction, origin, slices, isClosedProfile, meshNature, out vertices, out triangles);
			}
		}

		/// <summary>
		/// Replaces PointArray with slices+1 rings of nVertexBase points each, where ring k starts
		/// at k*nVertexBase. Every perimeter edge gets one quad per slice between rings t and t+1.
		/// With top set, a reversed copy of the original triangles is placed on the last ring. For
		/// example, 2 cap triangles, 4 perimeter edges and 8 slices give 2*2 + 4*8*2 = 68
		/// triangles.
		/// </summary>
		private void RevolveInPlace(IList<Point3D> ptsProfile, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, bool top, natureType natureType)
		{
			int nVertexBase = ptsProfile.Count;

			// A null triangle array counts as zero triangles to revolve.
			int nTrianglesToBeRevolved = _triangles != null ? _triangles.Length : 0;

			int slPlus1 = slices + 1;

			PointArray = GenerateRevolutionPoints(ptsProfile, startAngle, deltaAngle, axis, center, slices, nVertexBase, slPlus1, natureType,
					true);

			// The perimeter is taken from the original triangles before resizing, just as in
			// ExtrudeMesh.
			IndexLine[] perimeter = CollectEdges(_triangles, true);

			// Top and Bottom Triangles
			int nTriangles = top ? nTrianglesToBeRevolved * 2 + perimeter.Length * slices * 2 : nTrianglesToBeRevolved + perimeter.Length * slices * 2;
			Array.Resize<IndexTriangle>(ref _triangles, nTriangles);

			// sides
			
			int count = nTrianglesToBeRevolved;

			foreach (IndexLine el in perimeter)
			{
				for (int t = 0; t < slices; t++)
				{
					AddQuadTriangles(_triangles, natureType, el.V1, el.V2, t, t + 1, nVertexBase, ref count);
				}
			}	   

			if (top)
			{
				for (int to = 0; to < nTrianglesToBeRevolved; to++)
				{
					IndexTriangle temp = _triangles[to];
					// Indices are shifted by slices*nVertexBase to reach the last ring, and V2/V3
					// are swapped to reverse the winding.
					_triangles[count++] = UtilityEx.CreateTriangleWithVertices(natureType, (temp.V1 + slices * nVertexBase), (temp.V3 + slices * nVertexBase), (temp.V2 + slices * nVertexBase));
				}

				// After the end cap is added, the whole mesh is flipped when the orientation test
				// against the axis reports the negative side.
				if (UtilityEx.IsExtremeOnNegativeSide(_triangles, PointArray, PointArray.Length, axis, center, true)) FlipNormal();
			}
		}

		/// <summary>
		/// For a full turn there are only slices rings, and the last slice wraps to ring 0 through
		/// modulo; a partial turn has slices+1 rings. For example, an open 3-point profile with 4
		/// slices gives 5 rings, 15 vertices and 2*4*2 = 16 triangles on a partial turn. On a full
		/// turn it gives 4 rings, and s=3 joins ring 3 to ring 0.
		/// </summary>
		internal static void TriangulateRevolution(IList<Point3D> ptsProfile, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, bool closeIsNotToBeRevolved, Mesh.natureType natureType, out Point3D[] verticesOfMesh, out IndexTriangle[] indexToVerticesOfMesh)
		{
			bool fullRotation = Math.Abs(deltaAngle) >= 2 * Math.PI;

			int nVertexPerSlice = closeIsNotToBeRevolved ? ptsProfile.Count - 1 : ptsProfile.Count;
			int nvertices = fullRotation ? slices : slices + 1;

			verticesOfMesh = GenerateRevolutionPoints(ptsProfile, startAngle, deltaAngle, axis, center, slices, nVertexPerSlice, nvertices, natureType,
				false);

			int s, t;

			// The count is based on Count-1 profile segments even when a closed profile drops its
			// repeated point, because the wrap below reuses vertex 0.
			int nTrian = (ptsProfile.Count - 1) * slices * 2;
			indexToVerticesOfMesh = new IndexTriangle[nTrian];
			int indexSlice;
			int indexSlicePlus;

			int sL = fullRotation ? nvertices : nvertices - 1;
			int count = 0;
            for (s = 0; s < sL; s++)
			{
				indexSlice = (s + 1) % nvertices;

				for (t = 0; t < ptsProfile.Count - 1; t++)
				{
					// For a closed profile the last segment wraps from vertex n-1 back to vertex
					// 0.
					int t2 = t % nVertexPerSlice;
					indexSlicePlus = (t2 + 1) % nVertexPerSlice;
					AddQuadTriangles(indexToVerticesOfMesh, natureType, t2, indexSlicePlus, s, indexSlice, nVertexPerSlice, ref count);
				}
			}
		}

		/// <summary>
		/// Each profile point is projected onto the axis line through center to get svp and a
		/// radius. The radius direction and axis × radius form a basis in the plane of rotation,
		/// and ring f places the point at svp + rad·(cos·radVec + sin·axisCrossRad). Angles start
		/// at range.Min and advance by range.Length/slices. Ring 0 is first filled with the profile
		/// itself.
		/// </summary>
		internal static Point3D[] GenerateRevolutionPoints(IList<Point3D> ptsProfile, double startAngle, double deltaAngle, Vector3D axis, Point3D center, int slices, int nVertexBase, int nvertices, Mesh.natureType natureType, bool close)
		{
			Interval range = Utility.FixRevAngle(startAngle, deltaAngle);
			
			Point3D[] vertices = new Point3D[nVertexBase * nvertices];
			for (int t = 0; t < nVertexBase; t++)
			{
				vertices[t] = ptsProfile[t];
			}

			// The axis must be unit length so that axisCrossRad has the same length as radVec and
			// the circle is not distorted.
			axis.Normalize();
			
			// precalculate arrays
			double[] cost = new double[slices + 1];
			double[] sint = new double[slices + 1];
			double fi = range.Min;
			double dfi = range.Length / slices;
			for (int p = 0; p < nvertices; p++)
			{
				cost[p] = Math.Cos(fi);
				sint[p] = Math.Sin(fi);
				fi += dfi;
			}

			Segment3D seg = new Segment3D(center, center + axis);

			int f;

			// With close set and a range starting at 0, ring 0 keeps the original profile points;
			// otherwise ring 0 is recomputed at range.Min.
			int root = (!close || range.Min != 0) ? 0 : 1;

			for (int pointIndex = 0; pointIndex < nVertexBase; pointIndex++)
			{
				Point3D currPnt = ptsProfile[pointIndex];

				Point3D svp = currPnt.ProjectTo(seg);

				Vector3D radVec = Vector3D.Subtract(currPnt, svp);

				double rad = radVec.Length;
				// A point on the axis has radius 0, so its direction is zeroed and every ring
				// repeats the projected point.
				if (rad > 0)
					radVec.Normalize(); 
				else
					radVec.Zero();

				Vector3D axisCrossRad = Vector3D.Cross(axis, radVec);

				for (f = root; f < nvertices; f++)
				{
					int index = f * nVertexBase + pointIndex;

					vertices[index] = UtilityEx.CreateVertexForNature(natureType,
															  svp.X + rad * cost[f] * radVec.X + rad * sint[f] * axisCrossRad.X,
															  svp.Y + rad * cost[f] * radVec.Y + rad * sint[f] * axisCrossRad.Y,
															  svp.Z + rad * cost[f] * radVec.Z + rad * sint[f] * axisCrossRad.Z);
				}
			}

			return vertices;
		}

		#endregion //Revolve

		#region Sweep

		/// <summary>
		/// A vertex in row r at position x has index x + r*nPerRow. The two triangles share the
		/// diagonal from x1 in row r1 to x2 in row r2. count advances by 2, so the caller must size
		/// itris in advance. For example, x1=2, x2=3, r1=0, r2=1 and nPerRow=4 give (2,7,3) and
		/// (2,6,7).
		/// </summary>
		internal static void AddQuadTriangles(IndexTriangle[] itris, Mesh.natureType meshNature, int x1, int x2, int r1, int r2, int nPerRow, ref int count)
		{
			// Create two triangles to fill in the surface between two row of points starting at x1, x2
			//
			//   r1 -  o - - - - o  k : Second Row
			//		   |	   |     
			//   r2 -  o - - - - o  : First Row
			//

			itris[count++] = UtilityEx.CreateTriangleWithVertices(meshNature, x1 + r1 * nPerRow, x2 + r2 * nPerRow, x2 + r1 * nPerRow);
			itris[count++] = UtilityEx.CreateTriangleWithVertices(meshNature, x1 + r1 * nPerRow, x1 + r2 * nPerRow, x2 + r2 * nPerRow);
		}

		#endregion //Sweep
		#endregion //Construction Methods

		#region CreateSphere

		/// <summary>Creates a Sphere in the XZ plane with center in x = y = z = 0.</summary>
		/// <param name="radius">The radius of the sphere.</param>
		/// <param name="slices">The number of equally spaced vertical splices. Minimum 3.</param>
		/// <param name="stacks">The number of equally spaced horizontal splices. Minimum 2.</param>
		/// <returns>The generated mesh</returns>
		public static Mesh CreateSphere(double radius, int slices, int stacks)
		{
			return CreateSphere<Mesh>(radius, slices, stacks);
		}

		/// <summary>Creates a Sphere in the XZ plane with center in x = y = z = 0.</summary>
		/// <param name="radius">The radius of the sphere.</param>
		/// <param name="slices">The number of equally spaced vertical splices. Minimum 3.</param>
		/// <param name="stacks">The number of equally spaced horizontal splices. Minimum 2.</param>
		/// <param name="meshNature">Nature of mesh.</param>
		/// <returns>The generated mesh</returns>
		public static Mesh CreateSphere(double radius, int slices, int stacks, Mesh.natureType meshNature)
		{
			return CreateSphere<Mesh>(radius, slices, stacks, meshNature);
		}

		/// <summary>Creates a Sphere in the XZ plane with center in x = y = z = 0.</summary>
		/// <param name="radius">The radius of the sphere.</param>
		/// <param name="slices">The number of equally spaced vertical splices. Minimum 3.</param>
		/// <param name="stacks">The number of equally spaced horizontal splices. Minimum 2.</param>
		/// <returns>The generated mesh</returns>
		public static T CreateSphere<T>(double radius, int slices, int stacks) where T : Mesh, new()
		{
			// Smooth is the default nature when none is given.
			return CreateSphere<T>(radius, slices, stacks, natureType.Smooth);
		}

		/// <summary>Creates a Sphere in the XZ plane with center in x = y = z = 0.</summary>
		/// <param name="radius">The radius of the sphere.</param>
		/// <param name="slices">The number of equally spaced vertical splices. Minimum 3.</param>
		/// <param name="stacks">The number of equally spaced horizontal splices. Minimum 2.</param>
		/// <param name="meshNature">Nature of mesh.</param>
		/// <returns>The generated mesh</returns>
		public static T CreateSphere<T>(double radius, int slices, int stacks, Mesh.natureType meshNature) where T : Mesh, new()
		{
			T item = new T();
			// Spheres use the Automatic edge style, whereas extrusions and revolutions use Sharp.
			item.SetNature(meshNature, edgeStyleType.Automatic);

			// When BuildSphere rejects the parameters, a general Exception is thrown rather than
			// an EyeshotException.
			if (!item.BuildSphere(radius, slices, stacks))
				throw new Exception(Utility.wrongParameters);
			else
				return item;
		}
		#endregion //CreateSphere

		/// <summary>
		/// Rejects a radius below 1e-9, fewer than 3 slices or fewer than 2 stacks without touching
		/// the mesh. Coarse, Default, Plastic and PlasticNoEdges are built as not smooth, and their
		/// normals are recomputed with UpdateNormals after generation. The texture coordinates are
		/// discarded, and the bounding box is refreshed before RegenMode is set to CompileOnly.
		/// </summary>
		internal bool BuildSphere(double radius, int slices, int stacks)
		{
			if (radius < 1e-9 || slices < 3 || stacks < 2)
				return false;

			bool smooth = true;
			switch (_meshNature)
			{
				case natureType.Coarse:
				case natureType.Default:
				case natureType.Plastic:
				case natureType.PlasticNoEdges:
					smooth = false;
					break;
				default:
					break;
			}

			PointF[] texCoord;

			UtilityEx.GenerateParametricMesh(_meshNature, radius, slices, stacks, smooth, false, out PointArray, out _triangles, out _normals, out texCoord);

			if (!smooth)
				UpdateNormals();

			UpdateBoundingBox(null);
			RegenMode = regenType.CompileOnly;

			return true;
		}

		#region CreateSweep

		/// <summary>
		/// Validates the profile and every hole against the path profile0, then explodes the path
		/// into segments. Each segment is swept through Line, Arc or general Curve handling. After
		/// each segment, the shared profile and hole clones are aligned to the next segment, so
		/// each sweep starts where the previous one ended. When autoSwitchToOptimized is set and
		/// the path is open, planar caps go in slot 0 and in slot bdrys.Length+1.
		/// </summary>
		internal static T CreateSweep<T>(ICurve profile0, ICurve profile1, IList<ICurve> holes, double chordTol, bool autoSwitchToOptimized, sweepMethodType sweepType, Mesh.natureType meshNature) where T : Mesh, new()
		{
			UtilityEx.ValidateCurveLoop(profile1, profile0, chordTol, autoSwitchToOptimized, false);
			
			if (holes != null)
			{
				foreach (ICurve hole in holes)
				{
					UtilityEx.ValidateCurveLoop(hole, profile0, chordTol, autoSwitchToOptimized, false);
				}
			}

			ICurve[] bdrys;

			UtilityEx.ExplodeCurves(profile0, chordTol, true, out bdrys);

			// The path counts as closed only when the first segment's start point equals the last
			// segment's end point.
			bool isClosedProfile = bdrys[0].StartPoint == bdrys[bdrys.Length - 1].EndPoint;

			bool cap = autoSwitchToOptimized && !isClosedProfile;

			T[] partialMeshes;

			if (cap)
			{
				partialMeshes = new T[bdrys.Length + 2];
				// front: start cap
				T m = CreatePlanar<T>(profile1, holes, chordTol, meshNature);

				// The start cap is flipped if it faces along the path's start tangent.
				if (UtilityEx.IsFacingDirection(m._triangles, m.PointArray, profile0.StartTangent)) m.FlipNormal();

				partialMeshes[0] = m;
			}
			else
				partialMeshes = new T[bdrys.Length];

			ICurve p0, p1;

			double minW = UtilityEx.GetQuadrupleLength(profile1);
			// Alignment moves clones, so the caller's profile1 and holes are left where they are.
			ICurve profile = (ICurve)((Entity)profile1).Clone();

			ICurve[] holesCrv = null;
			if (holes != null)
			{
				holesCrv = new ICurve[holes.Count];
				for (int i = 0; i < holes.Count; i++)
				{
					holesCrv[i] = (ICurve)((Entity)holes[i]).Clone();
				}
			}

			Plane exPlane = null;

			int startInd = cap ? 1 : 0;

			// With caps, i runs from 1 to bdrys.Length and segment i-1 is used. For example, 3
			// segments give i = 1..3, an array of length 5 and the end cap at index 4.
			for (int i = startInd; i < bdrys.Length + (cap ? 1 : 0); i++)
			{
				p0 = bdrys[cap ? i - 1 : i];

				T partitionMesh = default(T);

				if ((p0 as Line) != null)
					partitionMesh = BuildLineSweep<T>(bdrys, cap ? i - 1 : i, profile, holesCrv, minW, chordTol, autoSwitchToOptimized, isClosedProfile, meshNature);
				else if ((p0 as Arc) != null)
					partitionMesh = BuildArcSweep<T>(bdrys, cap ? i - 1 : i, profile, holesCrv, chordTol, autoSwitchToOptimized, meshNature, isClosedProfile);
				else if (p0 as Curve != null)
					partitionMesh = BuildSweptMesh<T>(bdrys, cap ? i - 1 : i, profile, holesCrv, minW, chordTol, autoSwitchToOptimized, isClosedProfile, sweepType, meshNature);

				p1 = null;
				// p1 stays null on the last segment.
				if (i + 1 < bdrys.Length + (cap ? 1 : 0))
					p1 = bdrys[cap ? i : i + 1];

				if (holes != null)
				{
					for (int h = 0; h < holes.Count; h++)
					{
						UtilityEx.AlignSweepProfile(holesCrv[h], p0, p1, ref exPlane, sweepType, false);
					}
				}

				// exPlane is shared by reference across the holes, the profile and every
				// iteration, and the holes are aligned before the profile.
				UtilityEx.AlignSweepProfile(profile, p0, p1, ref exPlane, sweepType, true);

				// The end cap is built on the last iteration from the profile as it is after the
				// final alignment.
				if (cap && i == bdrys.Length)
				{
					//cap surface
					T fin = CreatePlanar<T>(profile, holesCrv, chordTol, meshNature);

					Vector3D End = p0.EndTangent;
					End.Negate();
					// The end cap is checked against the reversed end tangent of the last segment.
					if (UtilityEx.IsFacingDirection(fin.Triangles, fin.PointArray, End)) UtilityEx.IsClosedCircularChain(fin._triangles);
					partialMeshes[bdrys.Length + 1] = fin;
				}

				// Segments that are not a Line, Arc or Curve leave their slot null, and
				// MergeMeshes skips null slots.
				if (partitionMesh != null)
					partialMeshes[i] = partitionMesh;
			}

			return MergeMeshes(partialMeshes);
		}

		/// <summary>
		/// The first non-null mesh is modified to absorb each later one and is then welded. The
		/// result is null when every slot is null.
		/// </summary>
		private static T MergeMeshes<T>(T[] partialMeshes) where T : Mesh, new()
		{
			T toRet = null;

			foreach (T t in partialMeshes)
			{
				if (t != null)
				{
					if (toRet == null)
					{
						toRet = t;
					}
					else
					{
						toRet.MergeWith(t, false, false);
					}
				}
			}

			if (toRet != null)
				toRet.Weld();

			return toRet;
		}

		#endregion //CreateSweep
	}
}
