/*
 * Splits and merges the faces and shells of a boundary-representation solid. SnapVertexToEdge and
 * BuildFaceLoops, with SplitSurfaceByCurves, work on shared collections: a point list, edge
 * split-point lists, and maps from old to new vertex and edge indices. Split points recorded while
 * snapping are consumed when face loops are rebuilt from the trimmed surface pieces.
 * SplitIntoShells copies each connected group of faces into its own Solid3D. MergeFaces joins face
 * pairs across certain edges, then compacts the vertex, edge and face arrays and remaps every
 * cross-reference.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    public partial class Solid3D : Entity, IFace, IFaceHost, IFaceSelectable
    {

		#region Splitting related
		/// <summary>
		/// Returns the solid vertex index when the vertex lands on an edge end, and -1 in every
		/// other case, including after an interior split point is recorded. The out pointIndex is
		/// the vertex's slot in points; it can stay set even when -1 is returned.
		/// </summary>
		private int SnapVertexToEdge(Solid3D.Edge edge, Solid3D.Vertex vertex, List<Point3D> points, Dictionary<int, List<int>> splitPoints, int edgeIndex, Dictionary<int, int> vertexMap, out int pointIndex, double tolerance) {
			int i;
			double t = 0d;
			pointIndex = -1;
			// The tolerance argument is used only for this search; the first point within it is
			// reused and replaces the vertex for the projection below.
			for (i = 0; i < points.Count; i++) {
				if (Point3D.Distance((Point3D)points[i], vertex) >= tolerance)
					continue;
				pointIndex = i;
				vertex = (Solid3D.Vertex)(object)points[pointIndex];
				break;
			}
			// The projection tolerance scales with the edge. For example, a curve of length 100
			// with RebuildTolerance 0.001 gives 100 * 0.001 / 10 = 0.01.
			tolerance = edge.Curve.Length() * RebuildTolerance / 10.0;
			edge.Curve.ClosestPointTo(vertex, out t);
			// The vertex is too far from the curve, so the edge is left untouched.
			if (Point3D.Distance((Point3D)vertex, edge.Curve.PointAt(t)) > tolerance) {
				return -1;
			}
			else if (edge.Curve.Domain.Includes(t, true) && !devDept.Geometry.Utility.AreEqual(t, edge.Curve.Domain.Low, edge.Curve.Domain.Length) && !devDept.Geometry.Utility.AreEqual(t, edge.Curve.Domain.High, edge.Curve.Domain.Length)) {
				// Interior hit: the point is added only if the search found no match, so a point
				// shared by several edges keeps one index.
				if (pointIndex == -1) {
					pointIndex = points.Count;
					points.Add((Point3D)vertex);
				}
				if (edge.SplitStatus == SplitEdgeStatus.NotSplit) {
					edge.SplitStatus = SplitEdgeStatus.NeedToTrim;
				}
				// Both faces bordering the edge are flagged so their loops are rebuilt later.
				this._faces[edge.Parents[0]].hasEdgesToSplit = true;
				if (edge.Parents.Length > 1) {
					this._faces[edge.Parents[1]].hasEdgesToSplit = true;
				}
				List<int> value;
				// Split points per edge are kept without duplicates, in the order they were found.
				if (splitPoints.TryGetValue(edgeIndex, out value)) {
					if (!value.Contains(pointIndex)) {
						value.Add(pointIndex);
					}
				}
				else {
					splitPoints.Add(edgeIndex, new List<int>() { pointIndex });
				}
			}
			else if (pointIndex == -1 && devDept.Geometry.Utility.AreEqual(t, edge.Curve.Domain.Low, edge.Curve.Domain.Length)) {
				((Solid3D.Vertex)(object)this.Vertices[edge.StartPointIndex]).Visited = true;
				// At the start end, a parent-less copy of the existing vertex becomes the new
				// point, and vertexMap records old vertex index to new point index (first mapping
				// wins).
				if (pointIndex == -1) {
					pointIndex = points.Count;
					Solid3D.Vertex vertex1 = (Solid3D.Vertex)((Point2D)this.Vertices[edge.StartPointIndex]).Clone();
					vertex1.Parents = null;
					points.Add((Point3D)vertex1);
				}
				if (!vertexMap.ContainsKey(edge.StartPointIndex)) {
					vertexMap.Add(edge.StartPointIndex, pointIndex);
				}
				// Ends are only snapped when no nearby point was found, since both end branches
				// require pointIndex to be -1.
				return edge.StartPointIndex;
			}
			else if (pointIndex == -1 && devDept.Geometry.Utility.AreEqual(t, edge.Curve.Domain.High, edge.Curve.Domain.Length)) {
				((Solid3D.Vertex)(object)this.Vertices[edge.EndPointIndex]).Visited = true;
				if (pointIndex == -1) {
					pointIndex = points.Count;
					Solid3D.Vertex vertex2 = (Solid3D.Vertex)((Point2D)this.Vertices[edge.EndPointIndex]).Clone();
					vertex2.Parents = null;
					points.Add((Point3D)vertex2);
				}
				if (!vertexMap.ContainsKey(edge.EndPointIndex)) {
					vertexMap.Add(edge.EndPointIndex, pointIndex);
				}
				return edge.EndPointIndex;
			}
			// Reached after an interior split or when t falls outside the domain.
			return -1;
		}

        /// <summary>
        /// Rebuilds the loops of a face from the pieces its surface is split into. It returns one
        /// array of loops per piece and sets surfaces to those pieces. An empty array means the cut
        /// curves all coincide with existing trims, and null means a failure anywhere, including in
        /// a recursive split of a neighbouring face. Each trim curve of a piece's contours is
        /// matched to a face-loop segment by edge index and turned into an oriented edge through
        /// AddSplitEdgeToLoop.
        /// </summary>
        internal Solid3D.Loop[][] BuildFaceLoops(int faceIndex, int level, List<Solid3D.Edge> splitEdges, List<Solid3D.Edge> newEdges, Dictionary<int, List<int>> edgeSplitPoints, Dictionary<int, int> edgeMap, Dictionary<int, int> vertexMap, List<Point3D> newPoints, List<Solid3D.Face> newFaces, Dictionary<int, List<ICurve>> faceCurves, out Surface[] surfaces, bool fromBoolean)
        {
            Solid3D.Loop[][] array = new Solid3D.Loop[0][];
            surfaces = new Surface[0];
            double x;
            List<ICurve> list;
            // list stays null when the face has no cut curves, and SplitSurfaceByCurves then
            // returns the surface whole.
            faceCurves.TryGetValue(faceIndex, out list);
            Face face = this.Faces[faceIndex];

            // Each surface of the face replaces surfaces and array, so the returned values come
            // from the surface handled last.
            for (int i = 0; i < face.Parametric.Length; i++)
            {
                List<Surface> value;
                int j = this.SplitSurfaceByCurves(face.Parametric[i], list, edgeMap, out x, out value);
                // SplitSurfaceByCurves returns -1 when all curves matched existing trims and at
                // least one match set its flag, and -2 when the split itself failed.
                if (j == -1)
                {
                    return new Solid3D.Loop[0][];
                }

                if (j == -2)
                {
                    return null;
                }

                surfaces = value.ToArray();
                array = new Solid3D.Loop[value.Count][];
                for (int k = 0; k < value.Count; k++)
                {
                    Region trimming = value[k].Trimming;
                    List<Solid3D.Loop> list2 = new List<Solid3D.Loop>(trimming.ContourList.Count);
                    for (int l = 0; l < trimming.ContourList.Count; l++)
                    {
                        ICurve[] individualCurves = trimming.ContourList[l].GetIndividualCurves();
                        List<Solid3D.OrientedEdge> list3 = new List<Solid3D.OrientedEdge>(individualCurves.Length);
                        int num = 0;
                        int num2 = 0;
                        // num2 walks the trim curves of the contour, and num walks the face loops
                        // searched for each curve. If a curve's edge is in no face loop, num
                        // reaches the loop count and the remaining curves are not processed.
                        while (num2 < individualCurves.Length && num < face.Loops.Length)
                        {
                            bool flag = false;
                            Solid3D.OrientedEdge[] segments = face.Loops[num].Segments;
                            TrimCurve trimCurve = (TrimCurve)individualCurves[num2];
                            int edgeIndex = trimCurve.EdgeIndex;
                            // A trim curve with no edge is accepted only if it is shorter than the
                            // rebuild tolerance, and it is then skipped as degenerate.
                            if (trimCurve.EdgeIndex == -1)
                            {
                                if (trimCurve.Edge.Length() > this._rebuildTol)
                                {
                                    return null;
                                }

                                num2++;
                                num = 0;
                                continue;
                            }

                            // For intersection curves the edge index points into newEdges, not
                            // into this solid's edges.
                            if (trimCurve.FromBooleanIntersection)
                            {
                                int num3 = edgeIndex;
                                // The edge keeps its direction when the trim curve starts at the
                                // new edge's start point, within the split tolerance x, with a
                                // coincident tangent. Otherwise it is reversed.
                                bool sense = Point3D.Distance(trimCurve.Edge.StartPoint, newPoints[newEdges[num3].StartPointIndex]) < x && Vector3D.AreCoincident(trimCurve.Edge.StartTangent, newEdges[num3].Curve.StartTangent);
                                list3.Add(new Solid3D.OrientedEdge(num3, sense));
                                flag = true;
                                trimCurve.FromBooleanIntersection = false;
                            }
                            else
                            {
                                // Scans the current face loop for the segment that carries this
                                // trim curve's edge.
                                int num4 = 0;
                                while (num4 < segments.Length)
                                {
                                    if (segments[num4].CurveIndex == edgeIndex)
                                    {
                                        Solid3D.OrientedEdge orientedEdge = segments[num4];
                                        segments[num4] = orientedEdge;
                                        flag = true;
                                        // An edge that is not split, or only included, on a
                                        // two-face edge causes the neighbouring face to be split
                                        // too, before this loop uses the edge.
                                        if (this.Edges[orientedEdge.CurveIndex].SplitStatus == Solid3D.SplitEdgeStatus.Included || this.Edges[orientedEdge.CurveIndex].SplitStatus == Solid3D.SplitEdgeStatus.NotSplit)
                                        {
                                            if (this.Edges[orientedEdge.CurveIndex].Parents.Length > 1)
                                            {
                                                int num5 = ((this.Edges[orientedEdge.CurveIndex].Parents[0] == faceIndex) ? this.Edges[orientedEdge.CurveIndex].Parents[1] : this.Edges[orientedEdge.CurveIndex].Parents[0]);
                                                if (!this.SplitFaceLoops(num5, newFaces, faceCurves, true, newPoints, vertexMap, newEdges, edgeMap, fromBoolean))
                                                {
                                                    return null;
                                                }
                                            }
                                        }

                                        List<int> value2;
                                        edgeSplitPoints.TryGetValue(edgeIndex, out value2);
                                        // AddSplitEdgeToLoop returns -1 on failure. Returning 1
                                        // means it changed the contour, so the curve list is read
                                        // again before the walk goes on.
                                        int num6 = this.AddSplitEdgeToLoop(orientedEdge, edgeIndex, splitEdges, newEdges, value2, edgeMap, newPoints, vertexMap, value[k], list3, l, num2);
                                        if (num6 == 1)
                                        {
                                            individualCurves = trimming.ContourList[l].GetIndividualCurves();
                                            break;
                                        }

                                        if (num6 != -1)
                                        {
                                            break;
                                        }

                                        return null;
                                    }

                                    num4++;
                                }
                            }

                            // A matched curve moves the walk to the next trim curve and restarts
                            // the loop search at loop 0.
                            if (flag)
                            {
                                num2++;
                                num = 0;
                            }
                            else
                            {
                                num++;
                            }
                        }

                        // Contours that produced no oriented edges add no loop.
                        if (list3.Count > 0)
                        {
                            list2.Add(new Solid3D.Loop(list3.ToArray(), true));
                        }

                        // Assigned once per contour, so after the last contour the piece holds all
                        // of its loops.
                        array[k] = list2.ToArray();
                    }
                }
            }

            return array;
        }

        /// <summary>
        /// Splits a surface by those curves that do not already match one of its trim curves. The
        /// surface is cut in a normalized parameter space and each piece is recomposed onto a clone
        /// of the source. It returns 0 after a split, 1 when nothing needed cutting, -1 when every
        /// curve matched and a match set its flag, and -2 when the split failed.
        /// </summary>
        private int SplitSurfaceByCurves(Surface surfaceToSplit, List<ICurve> curves, Dictionary<int, int> edgeMap, out double tolerance, out List<Surface> pieces)
        {
            Surface.SurfaceParts parts = default(Surface.SurfaceParts);
            parts.Source = surfaceToSplit;
            Surface.Decompose(parts.Source, out parts.UData, out parts.VData, out parts.Normalized);
            // The tolerance follows the size of the parameter domain. For example, a unit-square
            // domain has a diagonal of about 1.414, which gives about 1.414e-5.
            tolerance = parts.Normalized.GetDomainBox().Diagonal * 1E-05;
            pieces = new List<Surface>();
            int result = 0;
            int i;
            int j;
            List<ICurve> list;
            if (curves != null)
            {
                bool flag = false;
                list = new List<ICurve>();
                for (i = 0; i < curves.Count; i++)
                {
                    bool flag2;
                    // The matching tolerance is this value times the rebuild tolerance. flag2 is
                    // read whether or not the curve matched.
                    if (parts.Normalized.MatchTrimCurve(curves[i], tolerance * this._rebuildTol, out flag2, out j))
                    {
                        // A matched trim j whose curve carries an edge marks edge j as a new edge,
                        // and edgeMap keeps the first edge index mapped to j.
                        if (j != -1 && curves[i].EdgeIndex != -1)
                        {
                            this._edges[j].SplitStatus = SplitEdgeStatus.NewEdge;
                            this._edges[j].Visited = true;
                            if (!edgeMap.ContainsKey(j))
                            {
                                edgeMap.Add(j, curves[i].EdgeIndex);
                            }
                        }
                    }
                    else
                    {
                        list.Add(curves[i]);
                    }

                    // One set flag2 among all the curves is enough to make an all-matched result
                    // -1 instead of 1.
                    if (flag2)
                    {
                        flag = true;
                    }
                }

                // When every curve matched, nothing is cut, and pieces ends up holding only the
                // normalized surface.
                if (list.Count == 0)
                {
                    if (flag)
                    {
                        result = -1;
                    }
                    else
                    {
                        result = 1;
                    }
                }
                else
                {
                    // Before cutting, any existing trim with no edge that is longer than the
                    // rebuild tolerance stops the operation with an exception.
                    for (j = 0; j < parts.Normalized.Trimming.ContourList.Count; j++)
                    {
                        ICurve[] individualCurves = parts.Normalized.Trimming.ContourList[j].GetIndividualCurves();
                        foreach (ICurve item in individualCurves)
                        {
                            if (((TrimCurve)item).EdgeIndex == -1 && ((TrimCurve)item).Edge.Length() > this._rebuildTol)
                            {
                                throw new EyeshotException(MessageCatalog.GetString(-510416958));
                            }
                        }
                    }

                    // On failure the method returns before recomposition, so pieces still holds
                    // normalized parameter-space surfaces.
                    if (!parts.Normalized.SplitByCurves((IList<ICurve>)list, false, pieces))
                    {
                        return -2;
                    }
                }
            }
            else
            {
                result = 1;
            }

            // The normalized surface is appended after any pieces the split produced, so the whole
            // surface is always the last entry.
            pieces.Add(parts.Normalized);
            for (i = 0; i < pieces.Count; i++)
            {
                // Each piece is mapped back to the source's parameterization on a fresh clone of
                // the source, and the piece is replaced in the list.
                Surface surface = (Surface)parts.Source.Clone();
                Surface.Recompose(surface, parts.UData, parts.VData, parts.WData, pieces[i], parts.Mapping);
                pieces[i] = surface;
            }

            return result;
        }

		/// <summary>
		/// Splits a solid into one Solid3D per group of faces connected through shared edges. It
		/// returns null if any group fails to build. Faces, edges and vertices are cloned, and
		/// indices are renumbered within each group.
		/// </summary>
		internal static Solid3D[] SplitIntoShells(Solid3D solid) {
			// Marks faces already placed in a group, and drives both the queue and the search for
			// the next group's seed face.
			bool[] flagArray = new bool[solid.Faces.Length];
			Dictionary<int, int> dictionary = new Dictionary<int, int>(solid.Edges.Length);
			for (int i = 0; i < solid.Edges.Length; i++) {
				dictionary.Add(i, -1);
			}
			// Old vertex index to new vertex index. Like the edge dictionary, it is filled across
			// all groups and never reset.
			int[] numArray = new int[solid.Vertices.Length];
			for (int j = 0; j < (int)numArray.Length; j++) {
				numArray[j] = -1;
			}
			List<Solid3D> solid3Ds = new List<Solid3D>();
			int num = 0;

			// each pass collects one connected component of faces into a new Solid3D
			do {
				List<Solid3D.Face> faces = new List<Solid3D.Face>(solid.Faces.Length);
				List<Solid3D.Edge> edges = new List<Solid3D.Edge>(solid.Edges.Length);
				List<Solid3D.Vertex> vertices = new List<Solid3D.Vertex>(solid.Vertices.Length);
				List<int> nums = new List<int>(solid.Faces.Length);

				// Breadth-first walk: the queue head is processed and then removed, and the faces
				// sharing its edges are queued once each.
				if (!flagArray[num]) {
					nums.Add(num);
					flagArray[num] = true;

					// this loop calculates the faces connected to the previous ones
					for (; nums.Count > 0; nums.RemoveAt(0)) {
						Solid3D.Face face = (Solid3D.Face)solid.Faces[nums[0]].Clone();
						// The Parametric array is cloned so the copy owns its own array of
						// surfaces.
						if (solid.Faces[nums[0]].Parametric != null) {
							face.Parametric = (Surface[])solid.Faces[nums[0]].Parametric.Clone();
						}
						for (int k = 0; k < face.Loops.Length; k++) {
							Solid3D.Loop loop = face.Loops[k];
							for (int l = 0; l < loop.Segments.Length; l++) {
								Solid3D.OrientedEdge orientedEdge = loop.Segments[l];
								// The first time an edge is met, it gets the next index in this
								// group, its end vertices are copied if new, and every parent face
								// not yet seen is queued.
								if (dictionary[orientedEdge.CurveIndex] == -1) {
									dictionary[orientedEdge.CurveIndex] = edges.Count;
									Solid3D.Edge edge = (Solid3D.Edge)solid.Edges[orientedEdge.CurveIndex];
									if (numArray[edge.StartPointIndex] == -1) {
										numArray[edge.StartPointIndex] = vertices.Count;
										vertices.Add((Solid3D.Vertex)((Point2D)solid.Vertices[edge.StartPointIndex]).Clone());
									}
									if (numArray[edge.EndPointIndex] == -1) {
										numArray[edge.EndPointIndex] = vertices.Count;
										vertices.Add((Solid3D.Vertex)((Point2D)solid.Vertices[edge.EndPointIndex]).Clone());
									}
									Solid3D.Edge edge1 = (Solid3D.Edge)edge.Clone();
									edge1.StartPointIndex = numArray[edge.StartPointIndex];
									edge1.EndPointIndex = numArray[edge.EndPointIndex];
									edges.Add(edge1);
									// An edge's parents include the face being processed, which is
									// already flagged, so only neighbouring faces are queued.
									for (int m = 0; m < (int)edge.Parents.Length; m++) {
										if (!flagArray[edge.Parents[m]]) {
											nums.Add(edge.Parents[m]);
											flagArray[edge.Parents[m]] = true;
										}
									}
								}
								// Every segment is rewritten to the group-local edge index,
								// whether the edge is new or already mapped.
								loop.Segments[l] = new Solid3D.OrientedEdge(dictionary[orientedEdge.CurveIndex], orientedEdge.Sense);
							}
						}
						if (face.Parametric != null) {
							// Trim curves refer to edges by index, so they are remapped with the
							// same dictionary.
							face.RemapTrimEdges(dictionary, solid._rebuildTol);
						}
						faces.Add(face);
					}
				}
				Point3D[] points = vertices.ToArray();
				Solid3D.Edge[] edgeArray = edges.ToArray();
				Solid3D.Face[] faceArray = faces.ToArray();
				Solid3D.Face[][] inners = new Solid3D.Face[0][];
				// Any failure while building a group discards all groups and returns null.
				try {
					ResetVisitedFlags(points, edgeArray, faceArray, inners, true);
					Solid3D solid3D = new Solid3D(points, edgeArray, faceArray, (Solid3D.Face[][])null, false, solid.RebuildTolerance);
					solid3D.CopyAttributes(solid);
					solid3Ds.Add(solid3D);
				}
				catch (Exception) {
					return null;
				}

				faces.Clear();
				edges.Clear();
				vertices.Clear();

				// look for a face not visited yet; if there is one, repeat the do loop
				for (int num1 = 0; num1 < flagArray.Length; num1++) {
					// The lowest face not yet placed seeds the next group. When none is left, num
					// is set to the face count so the loop ends.
					if (!flagArray[num1]) {
						num = num1;
						break;
					}
					else if (num1 != (int)flagArray.Length - 1) {
						continue;
					}
					// A solid with a single face runs the loop once, because of the face-count
					// condition on the while.
					num = solid.Faces.Length;
					break;
				}
			}
			while (num < solid.Faces.Length && solid.Faces.Length > 1);
			return solid3Ds.ToArray();
		}

		/// <summary>
		/// Merges face sharing same plane and z axis to reduce total number of faces.
		/// </summary>
		/// <returns>-1 if merging failed, 0 if no faces were joined, otherwise a positive number greater than 0 and less than the initial number of faces of the Solid3D.</returns>
        public int MergeFaces()
        {
			// Number of faces removed; each merge nulls exactly one face, which later sizes the
			// compacted face array.
			int count = 0;

			// set originalFpft to -1
			int[] originalFpft = new int[this._faces.Length];
			// originalFpft maps a removed face to the face it was merged into, and -1 means the
			// face was kept.
			for (int h = 0; h < originalFpft.Length; h++)
			{
				originalFpft[h] = -1;
			}

			// Counters
			bool[] visitedEdgesHash = new bool[this._edges.Length];
			// visitedCount counts edges that will be dropped, and must match the skipped entries
			// when the edge array is compacted.
			int visitedCount = 0;

			// for each edge
			int j;
			// Only edges for which IsBetweenNonCoplanarFaces returns true start a merge. Each such
			// edge is dropped and detached from its vertices.
			for (int i = 0; i < this._edges.Length; i++)
			{
				Solid3D.Edge currentEdge = this._edges[i];

				if (visitedEdgesHash[i] || !currentEdge.IsBetweenNonCoplanarFaces(this._faces, this._inners)) continue;
				visitedEdgesHash[i] = true;
				visitedCount++;

				((Vertex)this._vertices[currentEdge.StartPointIndex]).RemoveParent(i);
				((Vertex)this._vertices[currentEdge.EndPointIndex]).RemoveParent(i);

				// Get parents
				int f1 = currentEdge.Parents[0];
				int f2 = currentEdge.Parents[1];

				Face face1 = this._faces[f1];
				Face face2 = this._faces[f2];
				// An edge whose face was already merged away is still counted as dropped.
				if (face1 == null || face2 == null) continue;

				List<Loop> loops = new List<Loop>(1);
				List<OrientedEdge> unique = new List<OrientedEdge>(face1.Loops[0].Segments.Length);

				// Setup loop status
				int previousEndPoint = -1;
				int nextEdge = -1;
				// The walk below alternates between the loops of face 1 and face 2, collecting
				// edges that are not shared into unique and switching faces at each shared edge.
				// nextEdge passes the crossing edge from face 1 to face 2, and previousEndPoint
				// passes it back.
				bool isLoop1Active = true;
				bool isLoop2Active = false;
				int currentStartPoint = -1;
				int currentEndPoint = -1;

				int l_j1 = 0; int l_j2 = 0;
				int currentL1 = 0;
				int currentL2 = 0;
				int circEdgeL_j1 = -1;
				int circEdgeL_j2 = -1;

				// Runs until the last collected chain closed, no edges are pending, at least one
				// loop exists, and every loop of both faces has been reached.
				do
				{
					nextEdge = -1;
					if (isLoop1Active || previousEndPoint != -1)
					{
						// this part of the code executes only on the loops of face 1
						for (j = 0; j < (int)face1.Loops.Length; j++)
						{
							if (currentL1 <= j) currentL1++;
							// A closed chain was already stored as a loop, so the collector starts
							// fresh.
							if (currentStartPoint == currentEndPoint) unique.Clear();

							Solid3D.OrientedEdge[] segments1 = face1.Loops[j].GetSegmentsOriented();
							l_j1 = 0;
							for (int k1 = 0; k1 < segments1.Length; k1++)
							{
								Solid3D.OrientedEdge orientedEdge1 = segments1[k1];
								// Segments already taken have their edge index set to -1 and only
								// add to the count of used segments.
								if (orientedEdge1.CurveIndex == -1) {
									l_j1++;
									continue;
								}

								// if we are in another Loop
								if (circEdgeL_j1 != -1 && j != circEdgeL_j1)
								{
									// we add the curve to the unique list
									unique.Add(orientedEdge1);

									// set curveIndex to -1
									segments1[k1].CurveIndex = -1;
									continue;
								}

								var curveIndex = orientedEdge1.CurveIndex;
								// Found the edge handed back from face 2, so collection resumes in
								// this loop after it. From then on, segments of face 1's other
								// loops are taken whole.
								if (curveIndex == previousEndPoint)
								{
									previousEndPoint = -1;
									circEdgeL_j1 = j;
									isLoop1Active = true;
									continue;
								}

								if (!isLoop1Active) continue;

								// A shared edge that directly follows another shared edge, or that
								// comes before any collected edge, is passed over. Otherwise it is
								// where the walk crosses to face 2.
								if (visitedEdgesHash[curveIndex])
								{
									if (this._edges[curveIndex].ConnectsFaces(f1, f2))
									{
										if (k1 > 0 && segments1[k1 - 1].CurveIndex != -1 && visitedEdgesHash[segments1[k1 - 1].CurveIndex] || unique.Count == 0) {
											l_j1++;
										}
										else
										{
											nextEdge = curveIndex;
											break;
										}
									}
								}
								else
								{
									// An edge that is not shared is kept for the merged face and
									// consumed.
									if (!this._edges[curveIndex].ConnectsFaces(f1, f2))
									{
										unique.Add(orientedEdge1);
										segments1[k1].CurveIndex = -1;
										continue;
									}
									else
									{
										if (k1 > 0 && segments1[k1 - 1].CurveIndex != -1 && visitedEdgesHash[segments1[k1 - 1].CurveIndex] || unique.Count == 0) {
											l_j1++;
											continue;
										}

										visitedCount++;
										visitedEdgesHash[curveIndex] = true;
										((Vertex)this._vertices[this._edges[curveIndex].StartPointIndex]).RemoveParent(curveIndex);
										((Vertex)this._vertices[this._edges[curveIndex].EndPointIndex]).RemoveParent(curveIndex);
										nextEdge = curveIndex;
										break;
									}
								}
							}

							// Chain endpoints follow the sense of each edge. When the first start
							// vertex equals the last end vertex, the chain is stored as a closed
							// loop.
							if (unique.Count > 0)
							{
								OrientedEdge firstEdge = unique.First();
								OrientedEdge lastEdge = unique.Last();
								currentStartPoint = firstEdge.Sense ? this._edges[firstEdge.CurveIndex].StartPointIndex : this._edges[firstEdge.CurveIndex].EndPointIndex;
								currentEndPoint = lastEdge.Sense ? this._edges[lastEdge.CurveIndex].EndPointIndex : this._edges[lastEdge.CurveIndex].StartPointIndex;
								if (currentStartPoint == currentEndPoint)
								{
									loops.Add(new Solid3D.Loop(unique.ToArray()));
								}
							}
							// While this face is active and the loop still has unused segments,
							// the same loop is scanned again.
							if (isLoop1Active && l_j1 < (int)segments1.Length) j--;
							if (nextEdge != -1)
							{
								isLoop2Active = false;
								break;
							}
						}
					}

					// this part of the code executes only on the loops of face 2
					if (nextEdge != -1 || isLoop2Active || currentL1 == face1.Loops.Length && currentL2 < face2.Loops.Length)
					{
						// Face 2 is scanned when the walk crossed over, is already active, or face
						// 1 is exhausted while loops of face 2 are still unreached.
						previousEndPoint = -1;
						for (j = 0; j < face2.Loops.Length; j++)
						{
							if (currentL2 <= j) currentL2++;
							if (currentStartPoint == currentEndPoint) unique.Clear();

							Solid3D.OrientedEdge[] segments2 = face2.Loops[j].GetSegmentsOriented();
							l_j2 = 0;
							for (int k2 = 0; k2 < segments2.Length; k2++)
							{
								Solid3D.OrientedEdge orientedEdge2 = segments2[k2];
								if (orientedEdge2.CurveIndex == -1) {
									l_j2++;
									continue;
								}

								if (circEdgeL_j2 != -1 && j != circEdgeL_j2)
								{
									unique.Add(orientedEdge2);
									segments2[k2].CurveIndex = -1;
									if (this._edges[orientedEdge2.CurveIndex].Parents[0] == f2) this._edges[orientedEdge2.CurveIndex].Parents[0] = f1;
									if (this._edges[orientedEdge2.CurveIndex].Parents[1] == f2) this._edges[orientedEdge2.CurveIndex].Parents[1] = f1;
									continue;
								}

								// Edges of face 2 that move to the merged face are reparented from
								// f2 to f1.
								int num8 = orientedEdge2.CurveIndex;
								if (num8 == nextEdge)
								{
									nextEdge = -1;
									circEdgeL_j2 = j;
									isLoop2Active = true;
									continue;
								}
								if (!isLoop2Active) continue;

								if (visitedEdgesHash[num8])
								{
									if (this._edges[num8].ConnectsFaces(f1, f2))
									{
										if (k2 > 0 && segments2[k2 - 1].CurveIndex != -1 && visitedEdgesHash[segments2[k2 - 1].CurveIndex] || unique.Count == 0) {
											l_j2++;
										}
										else
										{
											// A shared edge that has already been dropped can
											// still be the crossing point back to face 1.
											previousEndPoint = num8;
											break;
										}
									}

									continue;
								}

								if (!this._edges[num8].ConnectsFaces(f1, f2))
								{
									unique.Add(orientedEdge2);
									segments2[k2].CurveIndex = -1;
									// Same rules as on face 1, except that edges taken over from
									// f2 now name f1 as their parent.
									if (this._edges[num8].Parents[0] == f2) this._edges[num8].Parents[0] = f1;
									if (this._edges[num8].Parents[1] == f2) this._edges[num8].Parents[1] = f1;
									continue;
								}

								if (k2 > 0 && segments2[k2 - 1].CurveIndex != -1 && visitedEdgesHash[segments2[k2 - 1].CurveIndex] || unique.Count == 0) {
									l_j2++;
									continue;
								}

								visitedCount++;
								visitedEdgesHash[num8] = true;
								((Vertex)this._vertices[this._edges[num8].StartPointIndex]).RemoveParent(num8);
								((Vertex)this._vertices[this._edges[num8].EndPointIndex]).RemoveParent(num8);
								previousEndPoint = num8;
								break;
							}

							if (unique.Count > 0)
							{
								OrientedEdge firstEdge = unique.First();
								OrientedEdge lastEdge = unique.Last();
								currentStartPoint = firstEdge.Sense ? this._edges[firstEdge.CurveIndex].StartPointIndex : this._edges[firstEdge.CurveIndex].EndPointIndex;
								currentEndPoint = lastEdge.Sense ? this._edges[lastEdge.CurveIndex].EndPointIndex : this._edges[lastEdge.CurveIndex].StartPointIndex;
								if (currentStartPoint == currentEndPoint)
								{
									loops.Add(new Solid3D.Loop(unique.ToArray()));
								}
							}

							if (isLoop2Active && l_j2 < (int)segments2.Length) j--;
							if (previousEndPoint != -1)
							{
								isLoop1Active = false;
								break;
							}
						}
					}
				} while (currentStartPoint != currentEndPoint || unique.Count > 0 || loops.Count == 0 || currentL1 < face1.Loops.Length || currentL2 < face2.Loops.Length);

				// Joining faces
				this._faces[f1].Surface = new PlanarSurf(this._faces[f1].plane.Origin, this._faces[f1].plane.AxisZ, this._faces[f1].plane.AxisX, f1);
				this._faces[f1].Sense = true;
				this._faces[f1].Loops = loops.ToArray();
				// With several loops, the loop that FindContainingCurveIndex picks goes first and
				// the others keep their order, so the containing loop is always loop 0.
				if (loops.Count > 1)
				{
					int item;
					FindContainingCurveIndex(GetLoopCurves(this._faces[f1], (IList<Solid3D.Edge>)this._edges), out item, this._faces[f1].plane, this._rebuildTol * 10.0);
					this._faces[f1].Loops[0] = loops[item];
					int k3 = 1;
					for (j = 0; j < loops.Count; j++)
					{
						if (j != item)
						{
							this._faces[f1].Loops[k3] = loops[j];
							k3++;
						}
					}
				}

				// Parametric data and tessellation no longer fit the new loops and are cleared.
				// Face 1 keeps its colour, or takes face 2's colour if it has none.
				this._faces[f1].Parametric = null;
				this._faces[f1].Tessellation = null;
				Solid3D.Face face3 = this._faces[f1];
				Color? color = this._faces[f1].Color;
				face3.Color = color ?? this._faces[f2].Color;
				// The removed face is nulled, and originalFpft records where it went so edge
				// parents can be redirected later.
				this._faces[f2] = null;
				count++;
				originalFpft[f2] = f1;
			}

			// When no face was merged, the arrays are left as they are and nothing is compacted.
			if (count == 0) return 0;

			// Its result is added to visitedCount, so it must equal the number of edges it removed
			// for the compacted edge array to fit.
			int efk = this.MergeEdgesAtVertices();
			if (efk == -1) return -1;
			visitedCount += efk;

			List<Point3D> vertices = new List<Point3D>(this._vertices.Length);
			int num13 = 0;
			for (int n = 0; n < this._vertices.Length; n++)
			{
				Solid3D.Vertex vertex = (Solid3D.Vertex)this._vertices[n];
				// Vertices left with no parent edges are dropped. Each kept vertex shifts down by
				// the number dropped before it; for example, with vertex 1 dropped, vertex 3
				// becomes 2.
				if (vertex.Parents == null || vertex.Parents.Length == 0)
				{
					num13++;
					continue;
				}

				// Edges are updated to the new vertex index before edge compaction, which reads
				// the new vertex list.
				int num14 = n - num13;
				vertices.Add(vertex);
				int[] parents = vertex.Parents;
				foreach (int num15 in parents)
				{
					if (this._edges[num15] != null)
					{
						this._edges[num15].ReplacePointIndex(n, num14);
					}
				}
			}

			// Edge compaction works the same way. Dictionary maps old edge index to new and is
			// reused to remap trim curves.
			Solid3D.Edge[] edges = new Solid3D.Edge[this._edges.Length - visitedCount];
			Dictionary<int, int> dictionary = new Dictionary<int, int>();
			int num17 = 0;
			for (int num18 = 0; num18 < this._edges.Length; num18++)
			{
				if (visitedEdgesHash[num18] || this._edges[num18] == null)
				{
					num17++;
					continue;
				}

				int num16 = num18 - num17;
				edges[num16] = this._edges[num18];
				((Solid3D.Vertex)vertices[edges[num16].StartPointIndex]).ReplaceParent(num18, num16);
				((Solid3D.Vertex)vertices[edges[num16].EndPointIndex]).ReplaceParent(num18, num16);
				dictionary.Add(num18, num16);
				for (int num19 = 0; num19 < edges[num16].Parents.Length; num19++)
				{
					// A face merged into a face that was itself merged later is reached by
					// following originalFpft until a kept face is found; for example, 5 goes to 2,
					// then 2 goes to 0.
					while (this._faces[edges[num16].Parents[num19]] == null)
					{
						edges[num16].Parents[num19] = originalFpft[edges[num16].Parents[num19]];
					}

					int num20 = this._edges[num18].Parents[num19];
					this._faces[num20].ReplaceCurveIndex(num18, num16);
				}
			}

			// Faces are compacted last. Each face whose index shifted has that index updated in
			// the parents of all edges in its loops.
			Solid3D.Face[] faces = new Solid3D.Face[this._faces.Length - count];

			int num21 = 0;
			for (int num22 = 0; num22 < this._faces.Length; num22++)
			{
				if (this._faces[num22] == null)
				{
					continue;
				}

				faces[num21] = this._faces[num22];
				if (num21 != num22)
				{
					for (int num16 = 0; num16 < this._faces[num22].Loops.Length; num16++)
					{
						for (int num23 = 0; num23 < this._faces[num22].Loops[num16].Segments.Length; num23++)
						{
							edges[this._faces[num22].Loops[num16].Segments[num23].CurveIndex].ReplaceParent(num22, num21);
						}
					}
				}

				// Trim curves take the same edge renumbering as the loops.
				faces[num21].RemapTrimEdges(dictionary, this._rebuildTol);
				num21++;
			}

			// The three arrays are swapped in together, so indices stay consistent only after all
			// of the remapping above.
			this._vertices = vertices.ToArray();
			this._edges = edges;
			this._faces = faces;

			return count;
		}
		#endregion

    }
}
