using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
	public partial class Solid3D : Entity, IFace, IFaceSelectable
	{
		#region Serialization and Subdivision management

		/// <summary>
		/// Merges the pairs of partial edges that meet at a removable vertex.
		/// </summary>
		/// <returns>Number of partial edges merged, -1 if a closed curve could not be rebuilt.</returns>
		/// <remarks>
		/// This scenario can happen when a Solid has been split by other solids.
		/// </remarks>
		int MergeEdgesAtVertices()
		{
			Edge edge1, edge2;
			int startPointIdx2;
			int endPointIdx2;
			ICurve mergedCurve;

			int countMerged = 0;

			// Maps each edge removed by a merge to the edge that absorbed it; -1 means the edge
			// was never merged into another one.
			int[] mergeIndices = new int[_edges.Length];
			for (int i = 0; i < mergeIndices.Length; i++)
				mergeIndices[i] = -1;

			for (int startPointIdx1 = 0; startPointIdx1 < StarPoints.Length; startPointIdx1++)
			{
				Vertex vertex = (Vertex)StarPoints[startPointIdx1];

				if (vertex.IsMergeable(startPointIdx1, _edges, _faces))
				{
					int edgeIdxToMerge1 = vertex.Parents[0];
					int edgeIdxToMerge2 = vertex.Parents[1];

					// An earlier merge at another vertex may already have removed this edge, so
					// the chain in mergeIndices is followed until it reaches an edge that still
					// exists.
					while (_edges[edgeIdxToMerge1] == null)
						edgeIdxToMerge1 = mergeIndices[edgeIdxToMerge1];

					while (_edges[edgeIdxToMerge2] == null)
						edgeIdxToMerge2 = mergeIndices[edgeIdxToMerge2];

					edge1 = _edges[edgeIdxToMerge1];
					edge2 = _edges[edgeIdxToMerge2];

					// Clearing the parents marks the vertex as no longer joining two edges.
					vertex.Parents = null;
					countMerged++;

					// Take care of reassigning edge startPointIndex and endPointIndex
					if (edge1.StartPointIndex == startPointIdx1)
					{
						// Has to become startPointIdx2
						startPointIdx2 = edge2.StartPointIndex == startPointIdx1 ? edge2.EndPointIndex : edge2.StartPointIndex;

						endPointIdx2 = edge1.EndPointIndex;

						// Assign new start index
						edge1.StartPointIndex = startPointIdx2;
						((Vertex)StarPoints[startPointIdx2]).ReplaceParent(edgeIdxToMerge2, edgeIdxToMerge1);
					}
					else
					{
						// Has to become endPointIdx2
						startPointIdx2 = edge1.StartPointIndex;
						// Mirrors the start case: the far end of edge2 becomes the new end of
						// edge1.
						endPointIdx2 = edge2.StartPointIndex == startPointIdx1 ? edge2.EndPointIndex : edge2.StartPointIndex;

						edge1.EndPointIndex = endPointIdx2;
						((Vertex)StarPoints[endPointIdx2]).ReplaceParent(edgeIdxToMerge2, edgeIdxToMerge1);
					}


					// Merging performed assuming no intersection between the two curves

					if (edge1.Curve is Line)
					{
						mergedCurve = new Line((Point3D)((Point2D)StarPoints[startPointIdx2]).Clone(), (Point3D)((Point2D)StarPoints[endPointIdx2]).Clone());
					}
					else if (edge1.Curve is Arc)
					{
						// Equal end indices mean the two arcs close on themselves, so the merged
						// curve is a full circle and not an arc.
						if (startPointIdx2 == endPointIdx2)
						{
							// Same as for CircularArc
							Circle tmp = (Circle)edge1.Curve;
							mergedCurve = new Circle(tmp.Plane, tmp.Center, tmp.Radius);

							// Circle created starting with the same startpoint
							if (!mergedCurve.StartPoint.Equals(StarPoints[startPointIdx2]))
							{
								// A full circle that does not start exactly at the old shared point
								// cannot be given the wanted seam, so the whole merge is abandoned
								// with -1 and the merges already done are left in place.
								return -1;
							}
						}
						else
						{
							Arc tmp = (Arc)edge1.Curve;
							mergedCurve = new Arc(tmp.Plane, tmp.Center, tmp.Radius, (Point3D)((Point2D)StarPoints[startPointIdx2]).Clone(), (Point3D)((Point2D)StarPoints[endPointIdx2]).Clone(), false);
						}
					}
					else if (edge1.Curve is EllipticalArc)
					{
						if (startPointIdx2 == endPointIdx2)
						{
							// Same as for Ellipse
							Ellipse tmp = (Ellipse)edge1.Curve;
							mergedCurve = new Ellipse(tmp.Plane, tmp.Center, tmp.RadiusX, tmp.RadiusY);

							// Ellipse created starting with the same startpoint
							if (!mergedCurve.StartPoint.Equals(StarPoints[startPointIdx2]))
							{
								// Same early exit as the circle case; edges merged before this
								// point stay merged.
								return -1;
							}
						}
						else
						{
							EllipticalArc tmp = (EllipticalArc)edge1.Curve;
							mergedCurve = new EllipticalArc(tmp.Plane, tmp.Center, tmp.RadiusX, tmp.RadiusY, (Point3D)((Point2D)StarPoints[startPointIdx2]).Clone(), (Point3D)((Point2D)StarPoints[endPointIdx2]).Clone(), false);
						}
					}
					else
					{
						// Any curve that is not a line, arc or elliptical arc is merged as a
						// general Curve, so the cast throws if some other ICurve type reaches this
						// branch.
						Curve c1 = (Curve)edge1.Curve;
						Curve c2 = (Curve)edge2.Curve;
						var curvesToMerge = new List<ICurve>() { c1, c2 };

						// Sorting and orienting is skipped for a closed result, where both pieces
						// share both end points and no order can be derived from them.
						if (startPointIdx2 != endPointIdx2)
						{
							UtilityEx.SortAndOrient(curvesToMerge);
						}

						mergedCurve = Curve.Merge(curvesToMerge[0], curvesToMerge[1]);
						
						// Curve.Merge may return the curve in either direction, so it is reversed
						// to run from the new start vertex.
						if(!mergedCurve.StartPoint.Equals(StarPoints[startPointIdx2]))
						{
							mergedCurve.Reverse();
						}
					}

					edge1.Curve = mergedCurve;

					// The absorbed edge slot is nulled and not compacted, so every edge index
					// stays valid; callers must cope with null entries in _edges.
					_edges[edgeIdxToMerge2] = null;

					mergeIndices[edgeIdxToMerge2] = edgeIdxToMerge1;
				}
			}


			// Marks edges whose faces have already had their loops updated, so each face is
			// processed once per merge chain.
			bool[] merged = new bool[_edges.Length];

			Edge f1;

			for (int i = 0; i < _edges.Length; i++)
			{
				if (merged[i])
					continue;

				int currentEdgeIndex = i;

				int c = 0;

				// Walks the merge chain to the surviving edge; c counts the hops, and c stays 0
				// for edges never merged.
				while (mergeIndices[currentEdgeIndex] != -1)
				{
					c++;

					merged[currentEdgeIndex] = true;

					// index of the next merged edge
					currentEdgeIndex = mergeIndices[currentEdgeIndex];
				}


				if (c != 0)
				{
					f1 = _edges[currentEdgeIndex];

					for (int j = 0; j < f1.Parents.Length; j++)
					{
						var face = _faces[f1.Parents[j]];
						// The face boundary has changed, so its parametric data is cleared.
						face.Parametric = null;

						for (int k = 0; k < face.Loops.Length; k++)
						{
							List<OrientedEdge> remaining = face.Loops[k].Segments.ToList();

							// Iterates backwards so that RemoveAt does not shift the indices still
							// to be visited.
							for (int l = remaining.Count - 1; l >= 0; l--)
							{
								// Segments pointing at removed edges are dropped; the surviving
								// edge already covers their span.
								if (_edges[remaining[l].CurveIndex] == null)
								{
									remaining.RemoveAt(l);
								}
								else
								{
									merged[remaining[l].CurveIndex] = true;
								}
							}

							face.Loops[k].Segments = remaining.ToArray();
						}
					}
				}
			}

			return countMerged;
		}

        /// <summary>
        /// Finds the first curve whose projected polyline contains the start point of the following curve.
        /// </summary>
        /// <param name="curve">The curves to test.</param>
        /// <param name="index">The index of the containing curve, -1 if none is found.</param>
        /// <param name="plane">The plane on which the curves are projected.</param>
        /// <param name="rebuildTol">The tolerance used to regenerate the curves.</param>
        internal static void FindContainingCurveIndex(ICurve[] curve, out int index, Plane plane, double rebuildTol)
		{
			index = -1;

			// Holds the projected polyline of each curve.
			Point2D[][] polyIndex = new Point2D[curve.Length][];

			for (int i = 0; i < curve.Length; i++)
			{	
				Entity e = (Entity)curve[i];

				// Regen fills Vertices at the given tolerance; the polygon test below depends on
				// them.
				e.Regen(rebuildTol);

				polyIndex[i] = new Point2D[e.Vertices.Length];
				
				for (int j = 0; j < e.Vertices.Length; j++)
				{
					polyIndex[i][j] = plane.Project(e.Vertices[j]);
				}

				// The start of the next curve is tested, wrapping to the first curve after the
				// last, so only the first match is reported.
				if (Utility.PointInPolygon<Point2D>(plane.Project(curve[(i + 1) % curve.Length].StartPoint), polyIndex[i]))
				{
					index = i;
					break;
				}
			}
		}

		/// <summary>
		/// Adds to the loop the oriented edge of the new solid that corresponds to the given edge.
		/// </summary>
		/// <returns>-1 if something went wrong, 1 if the trimming contour has been split, 0 otherwise.</returns>
		int AddSplitEdgeToLoop(OrientedEdge oe, int edgeIndex, List<Edge> _edgeList1, List<Edge> _edgeList, List<int> oedgeIndices, Dictionary<int, int> edgeIndicesVisited, List<Point3D> _starPointsList, Dictionary<int, int> starPointIndicesVisited, Surface srf, List<OrientedEdge> loopEdges, int count, int curveIndex)
		{
			int newEdgeIndex = -1;
			Edge e;
			double vertexTolerance;
			TrimCurve tc, tcToEdit;
			bool needInsert = false;

			e = _edgeList1[edgeIndex];

			ICurve contour = srf.Trimming.ContourList[count];

			// A contour is either a single trim curve or a composite whose pieces are addressed by
			// curveIndex.
			tc = (TrimCurve)(contour is CompositeCurve ? ((CompositeCurve)contour).CurveList[curveIndex] : contour);
			// The clone is the copy that may be split; tc stays as it is so its end points and
			// tangent can still be compared below.
			tcToEdit = (TrimCurve)tc.Clone();

			// RebuildTolerance is relative to the edge length (if the edge is very small then the tolerance shouldn't be as big as the edge)
			vertexTolerance = Math.Min(RebuildTolerance, tcToEdit.Edge.Length() / 100.0);

			List<ICurve> parentCurves = srf.Trimming.ContourList[count].GetIndividualCurves().ToList();

			switch (e.SplitStatus)
			{

				case SplitEdgeStatus.NeedToTrim:

					newEdgeIndex = FindMatchingSplitEdge(tcToEdit, oedgeIndices, edgeIndicesVisited, _edgeList1, _edgeList, _starPointsList, starPointIndicesVisited, vertexTolerance, ref edgeIndex, ref e);
					// No split edge matches the whole trim curve, so the trim curve is split at
					// the split edge end points and the match is tried again on the first piece.
					if (newEdgeIndex == -1)
					{
						if (SplitTrimCurveAtEdges(_edgeList1, oedgeIndices, curveIndex, parentCurves, false, ref tcToEdit, ref needInsert))
						{
							newEdgeIndex = FindMatchingSplitEdge(tcToEdit, oedgeIndices, edgeIndicesVisited, _edgeList1, _edgeList, _starPointsList, starPointIndicesVisited, vertexTolerance, ref edgeIndex, ref e);
						}
						else
							return -1;
					}

					break;

				case SplitEdgeStatus.NotAssigned:
				case SplitEdgeStatus.Included:
				case SplitEdgeStatus.OnBothEdges:

					// Edges reached here for the first time become Included; edges that already
					// have a status keep it.
					e.SplitStatus = e.SplitStatus == SplitEdgeStatus.NotAssigned ? SplitEdgeStatus.Included : e.SplitStatus;

					// Sense decides which end of the edge is mapped first, following the direction
					// the loop runs along it.
					if (oe.Sense)
					{
						newEdgeIndex = MapEndSplitEdge(edgeIndex, _edgeList, edgeIndicesVisited, _starPointsList, starPointIndicesVisited, e, vertexTolerance);
					}
					else
					{
						newEdgeIndex = MapStartSplitEdge(edgeIndex, _edgeList, edgeIndicesVisited, _starPointsList, starPointIndicesVisited, e, vertexTolerance);
					}
					break;

				case SplitEdgeStatus.EndToVertex:
					newEdgeIndex = MapEndSplitEdge(edgeIndex, _edgeList, edgeIndicesVisited, _starPointsList, starPointIndicesVisited, e, vertexTolerance);
					break;

				case SplitEdgeStatus.StartFromVertex:
					newEdgeIndex = MapStartSplitEdge(edgeIndex, _edgeList, edgeIndicesVisited, _starPointsList, starPointIndicesVisited, e, vertexTolerance);
					break;

				case SplitEdgeStatus.MiddleSubEdge:
					newEdgeIndex = GetOrAddEdgeIndex(edgeIndex, _edgeList, edgeIndicesVisited, e, vertexTolerance);
					break;

				case SplitEdgeStatus.NewEdge:
					// Edges of this status are expected to be mapped already, so the lookup throws
					// if no entry exists.
					newEdgeIndex = edgeIndicesVisited[edgeIndex];
					break;
			}

			if (newEdgeIndex == -1)
			{
				return -1; // Something wrong
			}

			_edgeList1[edgeIndex].Visited = true;

			// if sense of the edge in the loop is true
			// I have to project from start to end

			// if sense of the edge in the loop is false
			// I have to project from end to start

			bool sense = Point3D.Distance(tc.Edge.StartPoint, _starPointsList[_edgeList[newEdgeIndex].StartPointIndex]) < vertexTolerance && Vector3D.AreCoincident(tc.Edge.StartTangent, _edgeList[newEdgeIndex].Curve.StartTangent);

			OrientedEdge newOe = new OrientedEdge(newEdgeIndex, sense);

			loopEdges.Add(newOe);

			// Need to assign at the moment trim curves are connected to their linear segment
			tc.EdgeIndex = newEdgeIndex;
			tcToEdit.EdgeIndex = newEdgeIndex;

			if (needInsert)
			{
				// When a split inserted new pieces, the contour is rebuilt as a composite holding
				// them.
				srf.Trimming.ContourList[count] = new CompositeCurve(parentCurves);
			}

			return needInsert ? 1 : 0;
		}

		/// <summary>
		/// Splits the trim curve at the end points of the given edges and replaces it with the resulting pieces in the list of curves.
		/// </summary>
		/// <returns>True if the trim curve has been split.</returns>
		static bool SplitTrimCurveAtEdges(List<Edge> _edgeList1, List<int> oedgeIndices, int count, List<ICurve> parentCurves, bool useEdgeOrder, ref TrimCurve tc, ref bool outputInsert)
		{

			if (oedgeIndices == null || count == -1)
				return false;

			List<double> indexInEdgeStartList = new List<double>();

			// Stores the parameter we need to increment if we have done a insertion in the polycurve
			List<double> newIndexInTrimCurveAssociatedList = new List<double>();

			bool trimmedDifference = false;

			ICurve firstCurve = null;

			#region Parameters controls

			double u;
			double uPar;
			Interval domain;

			// Parameter of the edge or sub sub curve inside the trim curve 
			for (int l = 0; l < oedgeIndices.Count; l++)
			{
				int edg = oedgeIndices[l];

				Point3D endPoint = _edgeList1[edg].Curve.EndPoint;

				// u is the parameter on the 3D edge of the trim curve closest to the end point of
				// this split edge.
				tc.Edge.Project(endPoint, out u);

				// A parameter smaller than the first one stored means the split edges run against
				// the trim curve, so later parameters are put at the front to keep the list
				// ascending.
				if (!trimmedDifference && indexInEdgeStartList.Count > 0 && u < indexInEdgeStartList[0])
				{
					trimmedDifference = true;
				}

				domain = tc.Edge.Domain;

				// Points outside the edge or on its ends are skipped
				if (!domain.Includes(u, true) || Utility.AreEqual(u, domain.Low, domain.Length) || Utility.AreEqual(u, domain.High, domain.Length))
					continue;

				// Maps the edge parameter linearly into the trim curve domain. Example: edge
				// domain [0,10], u = 2.5, trim domain [0,1] gives uPar = 0.25.
				uPar = (u - domain.Low) / domain.Length * tc.Domain.Length + tc.Domain.Low;

				domain = tc.Domain;

				// The mapped parameter must also fall strictly inside the trim domain, otherwise
				// no split is made there.
				if (domain.Includes(uPar, true) && !Utility.AreEqual(uPar, domain.Low, domain.Length) && !Utility.AreEqual(uPar, domain.High, domain.Length))
				{
					if (trimmedDifference)
					{
						indexInEdgeStartList.Insert(0, u);
						newIndexInTrimCurveAssociatedList.Insert(0, uPar);
					}
					else
					{
						indexInEdgeStartList.Add(u);
						newIndexInTrimCurveAssociatedList.Add(uPar);
					}

					outputInsert = true;
				}
			}

			#endregion


			if (!outputInsert)
				return false;

			List<ICurve> crvsB = new List<ICurve>();

			List<ICurve> trimmedCurveBList = new List<ICurve>();

			#region Trim Curve B

			UtilityEx.SplitCurveRecursive(tc.Edge, indexInEdgeStartList, crvsB);
			UtilityEx.SplitCurveRecursive(tc, newIndexInTrimCurveAssociatedList, trimmedCurveBList);

			#endregion


			#region Control pieces before and after InEdgeParam and update the lists with new CurveA

			// The 3D pieces and the 2D trim pieces must pair one to one; if the counts differ,
			// nothing is changed.
			if (trimmedCurveBList.Count != crvsB.Count)
				return false;

			for (int i = 0; i < trimmedCurveBList.Count; i++)
			{
				// With useEdgeOrder, each piece takes the index of its split edge, read in reverse
				// when the edges run against the curve; otherwise every piece keeps the original
				// edge index.
				int index = useEdgeOrder ? (trimmedDifference ? oedgeIndices[oedgeIndices.Count - i - 1] : oedgeIndices[i]) : tc.EdgeIndex;

				crvsB[i].EdgeIndex = index;
				trimmedCurveBList[i] = (ICurve)((Curve)trimmedCurveBList[i]).CreateTrimCurve(crvsB[i]);

				if (i == 0)
				{
					// The first piece replaces the original curve in place and the others are
					// inserted just after it, so their order in the contour is kept.
					parentCurves[count] = trimmedCurveBList[i];
					firstCurve = parentCurves[count];
				}
				else
				{
					parentCurves.Insert(count + i, trimmedCurveBList[i]);
				}
			}
			#endregion

			if (firstCurve != null)
			{
				tc = (TrimCurve)firstCurve;
				return true;
			}

			return false;
		}

		/// <summary>
		/// Looks for the split edge that matches the edge of the trim curve and maps it to the new list of edges.
		/// </summary>
		/// <returns>The index of the edge in the new list, -1 if not found.</returns>
		int FindMatchingSplitEdge(TrimCurve tc, List<int> oedgeIndices, Dictionary<int, int> edgeIndicesVisited, List<Edge> _edgeList1, List<Edge> _edgeList, List<Point3D> _starPointsList, Dictionary<int, int> starPointIndicesVisited, double tolerance, ref int edgeIndex, ref Edge edge)
		{
			int newEdgeIndex = -1;

			foreach (int edgeIndOther in oedgeIndices)
			{
				// Edge and his curve
				Edge tempEdgeOth = _edgeList1[edgeIndOther];

				bool reversed = false;
				// A result of 0 from CompareCurves is taken as a match; when several edges match,
				// the last one wins.
				if (UtilityEx.CompareCurves(tempEdgeOth.Curve, tc.Edge, tolerance, ref reversed) == 0)
				{
					edge = tempEdgeOth;
					edgeIndex = edgeIndOther;

					if (tempEdgeOth.SplitStatus == SplitEdgeStatus.StartFromVertex)
						newEdgeIndex = MapStartSplitEdge(edgeIndex, _edgeList, edgeIndicesVisited, _starPointsList, starPointIndicesVisited, edge, tolerance);

					if (tempEdgeOth.SplitStatus == SplitEdgeStatus.EndToVertex)
						newEdgeIndex = MapEndSplitEdge(edgeIndex, _edgeList, edgeIndicesVisited, _starPointsList, starPointIndicesVisited, edge, tolerance);

					if (tempEdgeOth.SplitStatus == SplitEdgeStatus.MiddleSubEdge)
						newEdgeIndex = GetOrAddEdgeIndex(edgeIndex, _edgeList, edgeIndicesVisited, edge, tolerance);
				}
			}

			return newEdgeIndex;
		}

		int GetOrAddEdgeIndex(int originalEdgeIndex, List<Edge> _edgeList, Dictionary<int, int> edgeIndicesVisited, Edge tempEdge, double tolerance)
		{
			int edgeIndex;

			// An edge already visited was mapped before, so its recorded index is reused and it is
			// not added twice.
			if (!tempEdge.Visited)
			{
				Edge newEdge = new Edge(tempEdge.Curve, tempEdge.StartPointIndex, tempEdge.EndPointIndex);

				edgeIndex = AddEdgeIfNew(newEdge, _edgeList, tolerance);
				// Dictionary.Add throws if this original index was already recorded, so the
				// Visited flag must stay in step with edgeIndicesVisited.
				edgeIndicesVisited.Add(originalEdgeIndex, edgeIndex);
			}
			else
			{
				// Take the associated index
				edgeIndex = edgeIndicesVisited[originalEdgeIndex];
			}

			return edgeIndex;
		}

		int MapStartSplitEdge(int originalEdgeIndex, List<Edge> _edgeList, Dictionary<int, int> edgeIndicesVisited, List<Point3D> _starPointsList, Dictionary<int, int> starPointIndicesVisited, Edge tempEdge, double tolerance)
		{
			int edgeIndex;

			if (!tempEdge.Visited)
			{
				Edge newEdge = (Edge)tempEdge.Clone();

				newEdge.StartPointIndex = GetOrAddVertexIndex(tempEdge.StartPointIndex, _starPointsList, starPointIndicesVisited, tolerance);

				// An edge starting from a vertex keeps its end index as copied, since only its
				// start vertex is mapped here.
				if (tempEdge.SplitStatus != SplitEdgeStatus.StartFromVertex)
				{
					newEdge.EndPointIndex = GetOrAddVertexIndex(tempEdge.EndPointIndex, _starPointsList, starPointIndicesVisited, tolerance);
				}

				// Parents refer to the source solid, so they are cleared before the edge goes into
				// the new list.
				newEdge.Parents = null;

				// The edge needs to be added in the list 
				edgeIndex = AddEdgeIfNew(newEdge, _edgeList, tolerance);
				edgeIndicesVisited.Add(originalEdgeIndex, edgeIndex);
			}
			else
			{
				// Take the associated index
				edgeIndex = edgeIndicesVisited[originalEdgeIndex];
			}


			return edgeIndex;
		}

		int MapEndSplitEdge(int originalEdgeIndex, List<Edge> _edgeList, Dictionary<int, int> edgeIndicesVisited, List<Point3D> _starPointsList, Dictionary<int, int> starPointIndicesVisited, Edge tempEdge, double tolerance)
		{
			int edgeIndex;

			if (!tempEdge.Visited)
			{
				Edge newEdge = (Edge)tempEdge.Clone();

				newEdge.EndPointIndex = GetOrAddVertexIndex(tempEdge.EndPointIndex, _starPointsList, starPointIndicesVisited, tolerance);

				// An edge ending at a vertex keeps its start index as copied, since only its end
				// vertex is mapped here.
				if (tempEdge.SplitStatus != SplitEdgeStatus.EndToVertex)
				{
					newEdge.StartPointIndex = GetOrAddVertexIndex(tempEdge.StartPointIndex, _starPointsList, starPointIndicesVisited, tolerance);
				}

				newEdge.Parents = null;

				// The edge needs to be added in the list 
				edgeIndex = AddEdgeIfNew(newEdge, _edgeList, tolerance);
				edgeIndicesVisited.Add(originalEdgeIndex, edgeIndex);
			}
			else
			{
				// Take the associated index
				edgeIndex = edgeIndicesVisited[originalEdgeIndex];
			}


			return edgeIndex;
		}

		static int AddEdgeIfNew(Edge newEdge, List<Edge> _edgeList, double tolerance)
		{
			bool reversed;
			int edgeIndex = -1;

			// Control if it is already in the list (since I am visiting both edges of the face containing solidsA and solidB) of the edge to be added in the list

			bool alreadyAdded = false;

			for (int j = 0; j < _edgeList.Count; j++)
			{
				reversed = false;

				// A match needs the same end points in either direction and a coincident curve.
				if ((_edgeList[j].StartPointIndex == newEdge.StartPointIndex && _edgeList[j].EndPointIndex == newEdge.EndPointIndex) || (_edgeList[j].StartPointIndex == newEdge.EndPointIndex && _edgeList[j].EndPointIndex == newEdge.StartPointIndex))
				{
					if (UtilityEx.CompareCurves(_edgeList[j].Curve, newEdge.Curve, tolerance, ref reversed) == 0)
					{
						edgeIndex = j;
						alreadyAdded = true;
						break;
					}
				}
			}

			// Only new edges are appended, so the returned index is either an existing match or
			// the old list count.
			if (!alreadyAdded)
			{
				edgeIndex = _edgeList.Count;

				// Add curve to the list of solidA edge
				_edgeList.Add(newEdge);
			}

			return edgeIndex;
		}

		bool SplitFaceLoops(int index, List<Face> _faceList, Dictionary<int, List<ICurve>> edgesToSplit, bool first, List<Point3D> _starPointsList, Dictionary<int, int> starPointIndicesVisited, List<Edge> _edgeList, Dictionary<int, int> edgeIndicesVisited, bool reverse)
		{

			#region Edges to split control

			// Faces with pending splits, already visited faces and faces flagged for splitting are
			// skipped and count as a success.
			if (edgesToSplit.ContainsKey(index))
				return true;

			if (_faces[index].Visited)
				return true;

			if (_faces[index].hasEdgesToSplit)
				return true;
			#endregion


			#region Definitions

			Edge e;
			Face f;
			Loop l;

			int c, vi, oei, ta;

			double tol;

			Plane plane;

			// On the first pass edges are marked NeedToTrim, on the next pass Included.
			SplitEdgeStatus toControl = first ? SplitEdgeStatus.NeedToTrim : SplitEdgeStatus.Included;

			#endregion


			Loop[] newLoops = new Loop[_faces[index].Loops.Length];

			for (oei = 0; oei < _faces[index].Loops.Length; oei++)
			{
				l = _faces[index].Loops[oei];

				OrientedEdge[] newOes = new OrientedEdge[l.Segments.Length];

				#region Loop

				for (c = 0; c < l.Segments.Length; c++)
				{
					e = Edges[l.Segments[c].CurveIndex];

					// An edge is going to be added two times
					if (e.Visited && e.SplitStatus != toControl && e.SplitStatus != SplitEdgeStatus.NewEdge && e.SplitStatus != SplitEdgeStatus.OnBothEdges)
					{
						return false;
					}

					// The face is marked before the recursion below, so faces that reach each
					// other through shared edges do not loop forever.
					_faces[index].Visited = true;

					if (first)
					{
						if (!e.Visited)
						{
							// If not already visited add a copy of the edge from one solid to the other
							tol = e.Curve.Length() * 0.00001;

							vi = GetOrAddVertexIndex(e.StartPointIndex, _starPointsList, starPointIndicesVisited, tol);
							int viEndP = GetOrAddVertexIndex(e.EndPointIndex, _starPointsList, starPointIndicesVisited, tol);
							Edge newEdge = (Edge)e.Clone();
							newEdge.StartPointIndex = vi;
							newEdge.EndPointIndex = viEndP;

							// Add edge
							newEdge.Parents = null;

							// The edge needs to be added in the list 
							ta = AddEdgeIfNew(newEdge, _edgeList, tol);

							edgeIndicesVisited.Add(l.Segments[c].CurveIndex, ta);
						}
						else
						{
							// If already visited take existing index
							ta = edgeIndicesVisited[l.Segments[c].CurveIndex];
						}

						//======================================
						// Control ordering of the added edge
						//======================================
						bool sense = Vector3D.AreCoincident(e.Curve.StartTangent, _edgeList[ta].Curve.StartTangent);

						newOes[c] = new OrientedEdge(ta, sense ? l.Segments[c].Sense : !l.Segments[c].Sense);
					}

					e.Visited = true;
					e.SplitStatus = e.SplitStatus == SplitEdgeStatus.NotAssigned ? toControl : e.SplitStatus;

					// The walk spreads across both faces of each edge, collecting every face
					// reachable without crossing a split edge.
					if (e.SplitStatus != SplitEdgeStatus.NewEdge && e.SplitStatus != SplitEdgeStatus.OnBothEdges)
					{
						if (!SplitFaceLoops(e.Parents[0], _faceList, edgesToSplit, first, _starPointsList, starPointIndicesVisited, _edgeList, edgeIndicesVisited, reverse))
						{
							return false;
						}

						if (e.Parents.Length > 1)
						{
							if (!SplitFaceLoops(e.Parents[1], _faceList, edgesToSplit, first, _starPointsList, starPointIndicesVisited, _edgeList, edgeIndicesVisited, reverse))
							{
								return false;
							}
						}

					}
				}
				#endregion

				newLoops[oei] = new Loop(newOes, reverse ? !l.Sense : l.Sense);

			}


			if (first)
			{
				// make the copy from the face
				f = (Face)_faces[index].Clone();
				// Reverse flips the face, its plane and its tessellation normals, so that a face
				// taken from a subtracted solid turns the other way.
				f.Sense = reverse ? !f.Sense : f.Sense;

				f.Loops = newLoops;

				f.planeAlreadySet = _faces[index].planeAlreadySet;

				plane = _faces[index].plane != null ? (Plane)_faces[index].plane.Clone() : null;

				if (reverse && plane != null)
					plane.Flip();

				f.plane = plane;

				CopyFaceSurfaces(_faces[index], f, reverse, edgeIndicesVisited, _rebuildTol);

				// When the clone has a tessellation, it gets its own mesh copies, so flipping
				// normals leaves the source face unchanged.
				if (f.Tessellation != null)
				{
					f.Tessellation = new Mesh[_faces[index].Tessellation.Length];

					for (int i = 0; i < _faces[index].Tessellation.Length; i++)
					{
						f.Tessellation[i] = (Mesh)_faces[index].Tessellation[i].Clone();
						if (reverse)
						{
							f.Tessellation[i].FlipNormal();
						}
					}
				}


				_faceList.Add(f);
			}

			return true;
		}

		/// <summary>
		/// Adds the vertex to the list of star points when not already added, otherwise returns the index it already has in the list.
		/// </summary>
		int GetOrAddVertexIndex(int originalIndexInEntity, List<Point3D> _starPointsList, Dictionary<int, int> starPointIndicesVisited, double tolerance)
		{
			int newStarPointIndex;

			// Need to be added to the list or taken from the list?
			if (!((Vertex)Vertices[originalIndexInEntity]).Visited)
			{

				// Check if it already exists
				// Avoid adding the same vertex multiple times. 
				newStarPointIndex = _starPointsList.FindIndex(p => Point3D.Distance(p, Vertices[originalIndexInEntity]) <= tolerance);

				if (newStarPointIndex == -1)
				{
					newStarPointIndex = _starPointsList.Count;

					Vertex addedVertex = (Vertex)((Point2D)Vertices[originalIndexInEntity]).Clone();
					addedVertex.Parents = null;
					_starPointsList.Add(addedVertex);
				}

				starPointIndicesVisited.Add(originalIndexInEntity, newStarPointIndex);

				((Vertex)Vertices[originalIndexInEntity]).Visited = true;
			}
			else
			{
				// Take the associated index
				newStarPointIndex = starPointIndicesVisited[originalIndexInEntity];
			}

			return newStarPointIndex;
		}

		/// <summary>
		/// Splits a single Edge at the given star points, from the start point of the original Edge through the given points to its end point.
		/// </summary>
		/// <param name="edge"></param>
		/// <param name="_starPointsList"></param>
		/// <param name="starPoints"></param>
		/// <returns></returns>
		static Edge[] SplitEdgeAtPoints(Edge edge, List<Point3D> _starPointsList, List<int> starPoints)
		{
			Edge newEdge;

			double[] parameters;

			int start;
			int end;

			Dictionary<double, int> parameterPairedToStPoint = new Dictionary<double, int>();

			List<Edge> newEdges = new List<Edge>();


			ICurve crvToAdd;

			foreach (int strapoint in starPoints)
			{
				double u;
				edge.Curve.ClosestPointTo(_starPointsList[strapoint], out u);

				// Dictionary.Add throws when two points map to the same parameter.
				parameterPairedToStPoint.Add(u, strapoint);
			}



			// Split in more than one point since two or three intersection points are possible in this case this works...
			parameters = parameterPairedToStPoint.Keys.ToArray<double>();
			// Ascending parameters make the pieces run from start to end along the curve.
			Array.Sort(parameters);

			start = edge.StartPointIndex;
			end = parameterPairedToStPoint[parameters[0]];

			edge.Curve.SubCurve(edge.Curve.Domain.Low, parameters[0], out crvToAdd);

			newEdge = (Edge)edge.Clone();
			newEdge.Curve = crvToAdd;
			newEdge.StartPointIndex = start;
			newEdge.EndPointIndex = end;
			newEdge.SplitStatus = SplitEdgeStatus.StartFromVertex;

			// Avoid problems by neglecting if the point has index -1 (case in which the vertex hasn't been trimmed)
			if (start != -1)
				newEdges.Add(newEdge);

			for (int i = 0; i < parameters.Length - 1; i++)
			{
				start = parameterPairedToStPoint[parameters[i]];
				end = parameterPairedToStPoint[parameters[i + 1]];

				edge.Curve.SubCurve(parameters[i], parameters[i + 1], out crvToAdd);

				newEdge = (Edge)edge.Clone();
				newEdge.Curve = crvToAdd;
				newEdge.StartPointIndex = start;
				newEdge.EndPointIndex = end;
				newEdge.SplitStatus = SplitEdgeStatus.MiddleSubEdge;

				newEdges.Add(newEdge);
			}

			start = parameterPairedToStPoint[parameters[parameters.Length - 1]];
			end = edge.EndPointIndex;

			edge.Curve.SubCurve(parameters[parameters.Length - 1], edge.Curve.Domain.High, out crvToAdd);

			newEdge = (Edge)edge.Clone();
			newEdge.Curve = crvToAdd;
			newEdge.StartPointIndex = start;
			newEdge.EndPointIndex = end;
			newEdge.SplitStatus = SplitEdgeStatus.EndToVertex;

			// Avoid problems by neglecting if the point has index -1 (case in which the vertex hasn't been trimmed)
			if (end != -1)
				newEdges.Add(newEdge);

			return newEdges.ToArray();
		}

		/// <summary>
		/// Resets the traversal state before a new boolean pass; clearParents also drops the
		/// adjacency lists.
		/// </summary>
		static void ResetVisitedFlags(Point3D[] starPoints, Edge[] _edges, Face[] _faces, Face[][] innerFaces, bool clearParents)
		{
			for (int i = 0; i < starPoints.Length; i++)
			{
				((Vertex)starPoints[i]).Visited = false;
				if (clearParents)
					((Vertex)starPoints[i]).Parents = null;
			}

			for (int i = 0; i < _edges.Length; i++)
			{
				_edges[i].Visited = false;

				// Track if they need to be splitted or not
				_edges[i].SplitStatus = SplitEdgeStatus.NotAssigned;

				if (clearParents)
					_edges[i].Parents = null;
			}

			for (int i = 0; i < _faces.Length; i++)
			{
				_faces[i].Visited = false;

				_faces[i].coplanarFacesIndices = null;
				_faces[i].coplanarFacesOpposite = null;
			}

			for (int j = 0; j < innerFaces.Length; j++)
			{
				for (int i = 0; i < innerFaces[j].Length; i++)
				{
					innerFaces[j][i].Visited = false;

					innerFaces[j][i].coplanarFacesIndices = null;
					innerFaces[j][i].coplanarFacesOpposite = null;
				}
			}
		}

		/// <summary>
		/// Control if the NurbsSurface is closed by u and at the same time if the TrimCurve is crossing the seam line of the Nurbs.
		/// </summary>
		/// <param name="periodic"></param>
		/// <param name="tc"></param>
		/// <returns></returns>
		static bool IsSeamTrimCurveU(Surface periodic, TrimCurve tc)
		{
			if (periodic.IsClosedU)
			{
				if (Utility.AreEqual(tc.StartPoint.Y, tc.EndPoint.Y, periodic.DomainV.Length))
				{

					// The trim runs along the seam when it has the same V at both ends and goes
					// from the low U bound to the high one, in either direction.
					if (Utility.AreEqual(tc.StartPoint.X, periodic.DomainU.Low, periodic.DomainU.Length) && Utility.AreEqual(tc.EndPoint.X, periodic.DomainU.High, periodic.DomainU.Length)
					|| Utility.AreEqual(tc.EndPoint.X, periodic.DomainU.Low, periodic.DomainU.Length) && Utility.AreEqual(tc.StartPoint.X, periodic.DomainU.High, periodic.DomainU.Length))
					{
						return true;

					}
				}

				if (Utility.AreEqual(tc.StartPoint.X, tc.EndPoint.X, periodic.DomainV.Length))
				{
					if (Utility.AreEqual(tc.StartPoint.Y, periodic.DomainU.Low, periodic.DomainU.Length) && Utility.AreEqual(tc.EndPoint.Y, periodic.DomainU.High, periodic.DomainU.Length)
					|| Utility.AreEqual(tc.EndPoint.Y, periodic.DomainU.Low, periodic.DomainU.Length) && Utility.AreEqual(tc.StartPoint.Y, periodic.DomainU.High, periodic.DomainU.Length))
					{
						return true;
					}
				}
			}

			return false;
		}

		/// <summary>
		/// Control if the NurbsSurface is closed by v and at the same time if the TrimCurve is crossing the seam line of the Nurbs.
		/// </summary>
		/// <param name="periodic"></param>
		/// <param name="tc"></param>
		/// <returns></returns>
		static bool IsSeamTrimCurveV(Surface periodic, TrimCurve tc)
		{
			if (periodic.IsClosedV)
			{
				if (Utility.AreEqual(tc.StartPoint.Y, tc.EndPoint.Y, periodic.DomainU.Length))
				{

					if (Utility.AreEqual(tc.StartPoint.X, periodic.DomainV.Low, periodic.DomainV.Length) && Utility.AreEqual(tc.EndPoint.X, periodic.DomainV.High, periodic.DomainV.Length)
					|| Utility.AreEqual(tc.EndPoint.X, periodic.DomainV.Low, periodic.DomainV.Length) && Utility.AreEqual(tc.StartPoint.X, periodic.DomainV.High, periodic.DomainV.Length))
					{
						return true;

					}
				}

				if (Utility.AreEqual(tc.StartPoint.X, tc.EndPoint.X, periodic.DomainU.Length))
				{
					if (Utility.AreEqual(tc.StartPoint.Y, periodic.DomainV.Low, periodic.DomainV.Length) && Utility.AreEqual(tc.EndPoint.Y, periodic.DomainV.High, periodic.DomainV.Length)
					|| Utility.AreEqual(tc.EndPoint.Y, periodic.DomainV.Low, periodic.DomainV.Length) && Utility.AreEqual(tc.StartPoint.Y, periodic.DomainV.High, periodic.DomainV.Length))
					{
						return true;
					}
				}
			}

			return false;
		}


		/// <summary>
		/// Adds startIndex link to the star point indicated by the index provided, i.e. show the parents of a star point, i.e. the edges adjacent to the star point.
		/// </summary>
		/// <param name="_starPoints"></param>
		/// <param name="index"></param>
		/// <param name="startIndex"></param>
		static void AddParentIndex(List<Point3D> _starPoints, int index, int startIndex)
		{
			int[] parents = ((Vertex)_starPoints[index]).Parents;

			if (parents == null)
			{
				((Vertex)_starPoints[index]).Parents = new int[] { startIndex };
			}
			else
			{
				Array.Resize(ref parents, parents.Length + 1);
				// Writes slot 1 only, so this expects a vertex to gain at most two parents.
				parents[1] = startIndex;
				((Vertex)_starPoints[index]).Parents = parents;
			}
		}

		/// <summary>
		/// Projects the point on the plane (or on the surface tangent plane for non planar surfaces) and verifies on which side of it the point lies.
		/// </summary>
		bool IsPointOnSurfaceSide(Surface x, Point3D point, bool inner, bool reversed)
		{
			Plane pl;

			if (x is PlanarSurface)
			{
				pl = ((PlanarSurface)x).Plane;
			}
			else
			{
				double u, v;

				x.Project(point, out u, out v);

				Point3D pt = x.PointAt(u, v);
				Vector3D v3d = x.Normal(u, v);
				pl = new Plane(pt, v3d);
			}

			// Example: with inner true, a signed distance of -0.5 gives true and +0.5 gives false;
			// inner false mirrors the test, and points within 1e-9 of the plane count as on the
			// side.
			return pl.DistanceTo(point) * (inner ? 1 : -1) < 1e-9;
		}




		#endregion
	}
}
