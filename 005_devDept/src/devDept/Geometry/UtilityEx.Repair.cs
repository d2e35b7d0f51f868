/*
 * Reorders and reorients curve chains and solid face loops, and repairs the topology of Solid3D
 * objects. Curve chaining works on clones tagged with their input index, so that a closed loop can
 * be rotated back to start at the original first curve. Oriented-edge loops are rebuilt by
 * prepending the nearest edge, flipping its Sense where needed. Solid repair visits the outer
 * shell (Faces) and then each inner shell (Inners): RepairFaceLoops reorders loops and snaps line
 * endpoints to the vertex table, NormalizePlanarFaceLoops moves each planar face's outer loop to
 * slot 0, and SplitSeamEdges cuts curved edges at surface seams, adding vertices, edges and loop
 * segments. The grid and control-point helpers compute Euclidean bounds of homogeneous points.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Graphics;
using devDept.Eyeshot.Entities;
using static devDept.Eyeshot.Entities.Solid3D;
using Edge = devDept.Eyeshot.Entities.Solid3D.Edge;

namespace devDept.Geometry
{
	/// <summary>
	/// Misc utilities.
	/// </summary>
	public partial class UtilityEx : Utility
	{
		/// <summary>
		/// Improved version to try to orient curves even if they intersect each other
		/// </summary>
		public static void SortAndOrient(IList<ICurve> curveList, bool reverseVertices, bool assumeClosed, double closureTol = 0)
		{
			int i, n = curveList.Count;
			if (n == 0)
				return;

			// Makes local copy to ensure sorting doesn't change the starting and ending curves of closed loops
			// which se need to be the original ones to make curve orientation work
			List<ICurve> list = new List<ICurve>(curveList.Count);
			Point3D[] vertices;
			Entity ent;
			// Each clone's EntityData is wrapped in a Tuple of (input index, old EntityData). The
			// index lets the closed-loop rotation below find the curve that came first, and the
			// old data is unwrapped again when results are written back.
			for (i = 0; i < n; i++)
			{
				ent = (Entity)((Entity)curveList[i]).Clone();
				ent.EntityData = new Tuple<int, object>(i, ((Entity)curveList[i]).EntityData);
				((ICurve)ent).EdgeIndex = curveList[i].EdgeIndex;
				((ICurve)ent).FromBooleanIntersection = curveList[i].FromBooleanIntersection;

				// With reverseVertices the clone gets a fresh copy of the source vertex array, so
				// any in-place reversal in ReverseCurveDirection works on that copy rather than on
				// the array read from the input curve.
				if (reverseVertices && ((Entity)curveList[i]).Vertices != null)
				{
					vertices = ((Entity)curveList[i]).Vertices;
					ent.Vertices = new Point3D[vertices.Length];
					Array.Copy(vertices, ent.Vertices, vertices.Length);
				}

				list.Add((ICurve)ent);
			}

			// ChainCurves empties list while building its result, so list must not be reused after
			// this call.
			List<ICurve> sorted = ChainCurves(n, list, reverseVertices);
			// assumeClosed skips the gap test. Otherwise the chain counts as closed when its first
			// start and last end are within closureTol, which is 0 by default and so needs the two
			// points to coincide exactly.
			bool isClosed = assumeClosed || (Point3D.Distance(sorted[0].StartPoint, sorted[sorted.Count - 1].EndPoint) <= closureTol);

			ICurve[] results = sorted.ToArray();

			#region rotate left

			// rotate left to find initial curve if closed loop.
			if (isClosed)
			{
				// Example: input A,B,C chained as C,A,B (tags 2,0,1) is rotated until the tag-0
				// curve A leads, giving A,B,C. Open chains keep the order that chaining produced.
				while (((Tuple<int, object>)((Entity)results[0]).EntityData).Item1 != 0)
					RotateLeft(results);
			}
			#endregion

			// The input list entries are replaced by the reoriented clones, and each clone gets
			// back the EntityData of the curve at its original index.
			for (i = 0; i < curveList.Count; i++)
			{
				curveList[i] = results[i];
				((Entity)curveList[i]).EntityData = ((Tuple<int, object>)((Entity)curveList[i]).EntityData).Item2;
			}
		}

		/// <summary>
		/// Grows a chain from unsorted[0] in both directions. Each pass takes the closest candidate
		/// to the chain's start and the closest to its end, and attaches whichever is nearer,
		/// reversing it first if its flip flag is set. Ties go to the end because the test is
		/// strict. orient is passed on so vertex arrays and tangents are reversed along with the
		/// curve.
		/// </summary>
		static List<ICurve> ChainCurves(int n, List<ICurve> unsorted, bool orient)
		{
			List<ICurve> results = new List<ICurve>(n);
			results.Add(unsorted[0]);
			unsorted.RemoveAt(0);

			int inext, iprev;
			double dnext, dprev;
			bool nextFlip, prevFlip;

			Point3D crStartPoint = results[0].StartPoint;
			Point3D crEndPoint = results[0].EndPoint;

			while (unsorted.Count > 0)
			{
				inext = FindClosestCurve(crStartPoint, unsorted, true, out dnext, out nextFlip);
				iprev = FindClosestCurve(crEndPoint, unsorted, false, out dprev, out prevFlip);

				if (dnext < dprev)
				{
					if (nextFlip)
						ReverseCurveDirection(unsorted[inext], orient);
					results.Insert(0, unsorted[inext]);
					unsorted.RemoveAt(inext);
					crStartPoint = results[0].StartPoint;
				}
				else
				{
					if (prevFlip)
						ReverseCurveDirection(unsorted[iprev], orient);
					results.Add(unsorted[iprev]);
					unsorted.RemoveAt(iprev);
					crEndPoint = results[results.Count - 1].EndPoint;
				}
			}

			return results;
		}

		/// <summary>
		/// Reverses the curve's parameter direction. When orient is set and vertices exist (and the
		/// curve is not a TrimCurve), the vertex array is reversed too, except for Line and
		/// LinearPath.
		/// </summary>
		internal static void ReverseCurveDirection(ICurve item, bool orient)
		{
			item.Reverse();

			Entity entity = (Entity)item;

			if (entity.Vertices != null & orient && !(item is TrimCurve))
			{
				if (!(item is Line || item is LinearPath))
					Array.Reverse(entity.Vertices);

				// Tangent vertices also have their tangent vectors negated so that they point
				// along the new direction. The test looks at the first vertex only and casts every
				// vertex to PointTangent.
				if (entity.Vertices[0] is PointTangent && !(entity.Vertices[0] is InterPoint))
				{
					for (int i = 0; i < entity.Vertices.Length; i++)
					{
						PointTangent p = (PointTangent)entity.Vertices[i];
						p.Tx = -p.Tx;
						p.Ty = -p.Ty;
						p.Tz = -p.Tz;
					}
				}
			}
		}

		/// <summary>
		/// Returns false as soon as a curve's end lies closer to the previous curve's end than its
		/// own start does, which means that curve runs backwards. Squared distances are enough
		/// because only the two values are compared.
		/// </summary>
		internal static bool IsCurveChainContinuous(IList<ICurve> curves)
		{
			int n = curves.Count;
			if (n == 1)
				return true;

			Point3D ep = curves[0].EndPoint;

			int i;
			ICurve crv;
			double d;

			// This loop looks only at each curve's start compared with the previous end. The first
			// curve has no previous end, so the loop starts from the second curve.
			// The last curve is checked separately against the wrap-around below.
			for (i = 1; i < n - 1; i++)
			{
				crv = curves[i];
				d = Point3D.DistanceSquared(crv.StartPoint, ep);

				if (Point3D.DistanceSquared(crv.EndPoint, ep) < d)
					return false;

				ep = crv.EndPoint;
			}

			ep = curves[n - 1].EndPoint;

			crv = curves[0];
			d = Point3D.DistanceSquared(crv.StartPoint, ep);

			if (Point3D.DistanceSquared(crv.EndPoint, ep) < d)
				return false;

			return true;
		}

		/// <summary>
		/// The segments are copied into a separate list because ChainOrientedEdges removes items
		/// from its input, and the reordered result is then written back into the caller's list.
		/// </summary>
		internal static void OrientEdgeLoop(IList<OrientedEdge> unsorted, Point3D[] vertices, Edge[] edges)
		{
			int i, n = unsorted.Count;

			List<OrientedEdge> bac = new List<OrientedEdge>(unsorted.Count);
			for (i = 0; i < n; i++)
			{
				OrientedEdge item = unsorted[i];
				bac.Add(item);
			}
			List<OrientedEdge> results = ChainOrientedEdges(n, bac, vertices, edges);
			for (i = 0; i < n; i++)
				unsorted[i] = results[i];
		}

		/// <summary>
		/// Unlike ChainCurves, this only ever prepends. Each pass finds the edge with an endpoint
		/// nearest to the current chain start vertex, flips its Sense if needed so that its end
		/// meets that vertex, and inserts it at index 0.
		/// </summary>
		static List<OrientedEdge> ChainOrientedEdges(int n, List<OrientedEdge> unsorted, Point3D[] vertices, Edge[] edges)
		{
			List<OrientedEdge> results = new List<OrientedEdge>(n);
			results.Add(unsorted[0]);
			unsorted.RemoveAt(0);

			int i;

			OrientedEdge oe = results[0];
			Point3D sp = oe.GetStartVertex(vertices, edges);
			oe = results[0];
			oe.GetEndVertex(vertices, edges);

			while (unsorted.Count > 0)
			{
				OrientedEdge oeNext;
				bool sense;
				double dnext;
				i = FindNearestOrientedEdge(sp, unsorted, true, vertices, edges, out dnext, out sense);

				// OrientedEdge is replaced with a new value carrying the opposite Sense rather
				// than being edited in place, so the list slot is overwritten before the edge is
				// moved into results.
				if (sense)
				{
					oeNext = unsorted[i];
					unsorted[i] = new OrientedEdge(oeNext.CurveIndex, !oeNext.Sense);
				}

				results.Insert(0, unsorted[i]);
				unsorted.RemoveAt(i);

				oe = results[0];
				sp = oe.GetStartVertex(vertices, edges);
			}

			return results;
		}

		/// <summary>
		/// Returns the index of the edge whose nearer endpoint is closest to refPoint, or -1 for an
		/// empty list; distance is a squared distance. With greatest set, flip is raised when the
		/// start is nearer, so that after flipping the edge ends at refPoint. Otherwise flip is
		/// raised when the end is nearer.
		/// </summary>
		static int FindNearestOrientedEdge(Point3D refPoint, IList<OrientedEdge> toList, bool greatest, Point3D[] vertices, Edge[] edges, out double distance, out bool flip)
		{
			flip = false;
			distance = double.MaxValue;

			int i, idx = -1;
			double ds;
			double de;
			for (i = 0; i < toList.Count; i++)
			{
				double d;
				OrientedEdge item = toList[i];
				ds = Point3D.DistanceSquared(refPoint, item.GetStartVertex(vertices, edges));
				de = Point3D.DistanceSquared(refPoint, item.GetEndVertex(vertices, edges));

				d = Math.Min(ds, de);

				if (d < distance)
				{
					distance = d;
					idx = i;

					flip = false;
					if (greatest)
					{
						if (ds < de)
							flip = true;
					}
					else
					{
						if (ds > de)
							flip = true;
					}
				}
			}

			return idx;
		}

		/// <summary>
		/// Works like IsCurveChainContinuous but checks every segment from the second one onward,
		/// then the wrap from the last end back to the first segment.
		/// </summary>
		internal static bool IsOrientedEdgeLoopContinuous(IList<OrientedEdge> loop, Point3D[] vertices, Edge[] edges)
		{
			Point3D pt;
			int i;
			int n = loop.Count;
			if (n == 1)
				return true;

			OrientedEdge oe = loop[0];
			pt = oe.GetEndVertex(vertices, edges);

			double d;

			for (i = 1; i < n; i++)
			{
				OrientedEdge item = loop[i];
				d = Point3D.DistanceSquared(item.GetStartVertex(vertices, edges), pt);

				if (Point3D.DistanceSquared(item.GetEndVertex(vertices, edges), pt) < d)
					return false;

				oe = item;
				pt = oe.GetEndVertex(vertices, edges);
			}

			oe = loop[n - 1];
			pt = oe.GetEndVertex(vertices, edges);

			OrientedEdge oe2 = loop[0];
			d = Point3D.DistanceSquared(oe2.GetStartVertex(vertices, edges), pt);

			if (Point3D.DistanceSquared(oe2.GetEndVertex(vertices, edges), pt) < d)
				return false;

			return true;
		}

		/// <summary>
		/// Returns the smallest extent above 1e-6, falling back to larger values when the smaller
		/// ones are near zero. Example (0,5,3): min(0,5)=0 gives 5, then min(5,3)=3. Example
		/// (0,0,2): 0 stays 0, then min(0,2)=0 gives 2. An all-zero size returns 0.
		/// </summary>
		internal static double SmallestNonZeroExtent(Size3D size)
		{
			double result = Math.Min(size.X, size.Y);

			if (result < 1e-6)
				result = Math.Max(size.X, size.Y);

			double result2 = Math.Min(result, size.Z);

			if (result2 < 1e-6)
				result2 = Math.Max(result, size.Z);

			return result2;
		}

		/// <summary>
		/// Converts each homogeneous point to Euclidean form by dividing X, Y and Z by W. min and
		/// max are seeded from from[0], which is why the else-if updates still find the right
		/// bounds. The loop runs over the whole array.
		/// </summary>
		internal static void GetControlPointBounds(Point4D[] from, int count, out Point3D min, out Point3D max)
		{
			Point3D euclid = new Point3D();

			Point4D pt = from[0];
			min = pt.Euclid;
			max = pt.Euclid;

			for (int i = 1; i < from.Length; i++)
			{
				pt = from[i];
				euclid.X = pt.X / pt.W;
				euclid.Y = pt.Y / pt.W;
				euclid.Z = pt.Z / pt.W;

				if (euclid.X < min.X)
					min.X = euclid.X;
				else if (euclid.X > max.X)
					max.X = euclid.X;

				if (euclid.Y < min.Y)
					min.Y = euclid.Y;
				else if (euclid.Y > max.Y)
					max.Y = euclid.Y;

				if (euclid.Z < min.Z)
					min.Z = euclid.Z;
				else if (euclid.Z > max.Z)
					max.Z = euclid.Z;
			}
		}

		/// <summary>
		/// Only the first u by v block of the grid is scanned. Seeding with MaxValue and MinValue
		/// makes the first point set both bounds, which is why independent ifs are used here.
		/// </summary>
		internal static void GetGridPointBounds(Point4D[,] from, int u, int v, out Point3D min, out Point3D max)
		{
			Point3D euclid = new Point3D();
			min = Point3D.MaxValue;
			max = Point3D.MinValue;

			for (int j = 0; j < v; j++)
			{
				for (int i = 0; i < u; i++)
				{
					Point4D pt = from[i, j];
					euclid.X = pt.X / pt.W;
					euclid.Y = pt.Y / pt.W;
					euclid.Z = pt.Z / pt.W;

					if (euclid.X < min.X)
						min.X = euclid.X;
					if (euclid.X > max.X)
						max.X = euclid.X;

					if (euclid.Y < min.Y)
						min.Y = euclid.Y;
					if (euclid.Y > max.Y)
						max.Y = euclid.Y;

					if (euclid.Z < min.Z)
						min.Z = euclid.Z;
					if (euclid.Z > max.Z)
						max.Z = euclid.Z;
				}
			}

		}

		internal static void GetGridSizeAndDegeneracy(Point4D[,] from, int u, int v, out Size3D size, out bool closedU, out bool closedV)
		{
			GetGridPointBounds(from, u, v, out Point3D min, out Point3D max);
			size = new Size3D(min, max);

			// The tolerance scales with the grid's bounding diagonal. Example: a diagonal of 100
			// gives a distance limit of 1e-4.
			double dist = size.Diagonal * 1e-6;

			closedU = true;
			closedV = true;

			int i;
			// closedU holds only if, for every v column, the first and last U rows coincide within
			// dist; closedV below does the same for the first and last V columns.
			for (i = 0; i < v; i++)
			{
				if (Point3D.Distance(from[0, i].Euclid, from[u - 1, i].Euclid) > dist)
				{
					closedU = false;
					break;
				}
			}

			int j;
			for (j = 0; j < u; j++)
			{
				if (Point3D.Distance(from[j, 0].Euclid, from[j, v - 1].Euclid) > dist)
				{
					closedV = false;
					break;
				}
			}
		}

		/// <summary>
		/// Each point is cloned into the matching cell; to must be at least as large as from in
		/// both dimensions.
		/// </summary>
		internal static void CopyPointGrid(Point4D[,] from, Point4D[,] to)
		{
			int countU = from.GetLength(0);
			int countV = from.GetLength(1);
			for (int j = 0; j < countV; j++)
			{
				for (int i = 0; i < countU; i++)
					to[i, j] = (Point4D)from[i, j].Clone();
			}
		}

		/// <summary>
		/// The outer shell (Faces) and each inner shell share the same vertex and edge tables, so
		/// edge indices in any loop refer to solid.Edges.
		/// </summary>
		internal static void RepairSolid(Solid3D solid)
		{
			RepairFaceLoops(solid.Vertices, solid.Edges, solid.Faces);

			foreach (var inner in solid.Inners)
				RepairFaceLoops(solid.Vertices, solid.Edges, inner);
		}

		static void RepairFaceLoops(Point3D[] vertices, Edge[] edges, Face[] shell)
		{
			Face face;
			int k;

			for (int i = 0; i < shell.Length; i++)
			{
				face = shell[i];
				int n;
				for (k = 0; k < face.Loops.Length; k++)
				{
					int j;
					n = 0;

					// On cylindrical faces the loop is rotated so that its first non-line edge
					// comes first. If every edge is a line, n stays 0 and the order is unchanged.
					if (face.Surface is CylindricalSurf)
					{
						for (j = 0; j < face.Loops[k].Segments.Length; j++)
						{
							OrientedEdge oe = face.Loops[k].Segments[j];
							if (!IsLine(edges[oe.CurveIndex].Curve))
							{
								n = j;
								break;
							}
						}

						int l;
						for (l = 0; l < n; l++)
							RotateLeft(face.Loops[k].Segments);
					}

					if (!IsOrientedEdgeLoopContinuous(face.Loops[k].Segments, vertices, edges))
						OrientEdgeLoop(face.Loops[k].Segments, vertices, edges);

					// Line edges get cloned copies of their topological start and end vertices, so
					// their geometry matches the vertex table after any reordering.
					Loop loop = face.Loops[k];
					for (int l = 0; l < loop.Segments.Length; l++)
					{
						OrientedEdge item = loop.Segments[l];
						ICurve curve = edges[item.CurveIndex].Curve;

						if (curve is Line)
						{
							int i0 = edges[item.CurveIndex].StartPointIndex;
							Point3D pt0 = (Point3D)vertices[i0].Clone();

							int i1 = edges[item.CurveIndex].EndPointIndex;
							Point3D pt1 = (Point3D)vertices[i1].Clone();

							Line line = (Line)curve;
							line.Vertices[0] = pt0;
							line.Vertices[1] = pt1;
						}
					}
				}
			}
		}

		internal static void NormalizeSolidPlanarFaces(Solid3D solid, double chordTol)
		{
			NormalizePlanarFaceLoops(solid.Edges, solid.Faces, chordTol);

			foreach (Face[] inner in solid.Inners)
				NormalizePlanarFaceLoops(solid.Edges, inner, chordTol);
		}

		static void NormalizePlanarFaceLoops(Edge[] edges, Face[] shell, double chordTol)
		{
			int i;
			int n, k, m;
			Entity curve;
			Face face0;
			List<ICurve> list;
			PlanarSurf plane;

			for (n = 0; n < shell.Length; n++)
			{
				face0 = shell[n];

				// The exact type is compared, so subclasses of PlanarSurf are not normalized here.
				if (face0.Surface.GetType() == typeof(PlanarSurf))
				{
					Polygon2D loop;
					List<Polygon2D> loops;
					ICurve temp;
					plane = (PlanarSurf)face0.Surface;
					loops = new List<Polygon2D>();
					for (i = 0; i < face0.Loops.Length; i++)
					{
						list = new List<ICurve>();
						for (k = 0; k < face0.Loops[i].Segments.Length; k++)
						{
							temp = face0.Loops[i].Segments[k].GetOrientedCurve(edges);
							list.Add(temp);
						}
						// The loop's oriented curves are joined, tessellated at chordTol and
						// projected into the plane's 2D frame. The tessellation is then dropped
						// from curves other than Line and LinearPath, because it was needed only
						// for the projection.
						curve = (Entity)SmartAdd(list, false);
						curve.Regen(chordTol);
						int num = curve.Vertices.Length;
						loop = new Polygon2D(num);
						for (m = 0; m < num; m++)
							loop.Points[m] = plane.Plane.Project(curve.Vertices[m]);
						if (!(curve is Line) && !(curve is LinearPath))
							curve.Vertices = null;
						loop.UpdateBoundingRect();
						loops.Add(loop);
					}
					// When GetOuterIndex finds a loop (anything other than -1), that loop is
					// swapped into slot 0, so Loops[0] holds the outer boundary.
					int outerIndex = GetOuterIndex(loops);
					if (outerIndex != -1)
						Swap(ref face0.Loops[outerIndex], ref face0.Loops[0]);
				}
			}
		}

		/// <summary>
		/// The shell index passed is 0 for Faces and i+1 for Inners[i], matching the
		/// Edge.ShellIndex convention that InsertSeamVertices also uses to find faces.
		/// </summary>
		internal static void SplitSeamEdges(Solid3D solid)
		{
			Size3D size = GetSolidBounds(solid.Edges, solid.Faces);

			SplitFaceAtSeams(0, solid, solid.Faces, size);
			for (int i = 0; i < solid.Inners.Length; i++)
			{
				Face[] shell = solid.Inners[i];
				SplitFaceAtSeams(i + 1, solid, shell, size);
			}
		}

		static void SplitFaceAtSeams(int shellIndex, Solid3D solid, Face[] shell, Size3D size)
		{
			devDept.Eyeshot.Entities.Surface surface;
			Face face;
			int j;
			Edge item;
			List<ICurve> list;
			ICurve[] curveList;
			int i1;
			Segment3D segment;

			ICurve curve;
			// gap is one millionth of the solid's diagonal and is used to treat nearly straight
			// curves as lines, which are never split.
			double gap = size.Diagonal * 1e-6;
			for (j = 0; j < solid.Edges.Length; j++)
			{
				item = solid.Edges[j];
				curve = item.Curve;
				if (!IsLine(curve) && (!curve.IsLinear(gap, out segment) && shellIndex == item.ShellIndex))
				{
					// When both parent faces are the same face, the edge lies on that face's seam
					// itself and is skipped.
					Face[] array = new Face[item.Parents.Length];
					array[0] = shell[item.Parents[0]];
					if (array.Length > 1)
					{
						array[1] = shell[item.Parents[1]];
						if (array[0] == array[1])
							continue;
					}
					for (i1 = 0; i1 < array.Length; i1++)
					{
						face = array[i1];
						if (face.Surface.HasSeam)
						{
							Point3D sp = curve.StartPoint;
							Point3D ep = curve.EndPoint;

							if (face.Surface is PlanarSurf && curve is PlanarEntity)
							{
								PlanarSurf plane = (PlanarSurf)face.Surface;
								PlanarEntity curvePlane = (PlanarEntity)curve;

								// For a planar curve parallel to the surface's plane, unit
								// directions are taken from the surface axis to both endpoints. If
								// either points along AxisX (dot above 0.999999999), or along
								// -AxisX for a torus with a negative major radius, the edge is not
								// split on this face.
								if (Vector3D.AreParallel(plane.Plane.AxisZ, curvePlane.Plane.AxisZ, 1e-6))
								{
									Segment3D segment3D = new Segment3D(plane.Plane.Origin, plane.Plane.Origin + plane.Plane.AxisZ);
									Vector3D vs = new Vector3D(sp.ProjectTo(segment3D), sp);
									vs.Normalize();

									Vector3D ve = new Vector3D(ep.ProjectTo(segment3D), ep);
									ve.Normalize();

									double u0 = 0.999999999;

									if (plane is ToroidalSurf && ((ToroidalSurf)plane).MajorRadius < 0)
									{
										if (-1 * plane.Plane.AxisX * vs > u0)
											continue;

										if (-1 * plane.Plane.AxisX * ve > u0)
											continue;

									}
									else
									{
										if (plane.Plane.AxisX * vs > u0 || plane.Plane.AxisX * ve > u0)
											continue;
									}

								}
							}



							// The untrimmed parametric surface is built once and cached on the
							// face, so later edges on the same face reuse it.
							if (face.Parametric == null)
							{
								curveList = solid.GetFaceCurves(face);
								face.Parametric = new devDept.Eyeshot.Entities.Surface[]
								{
									face.Surface.GetUntrimmed(curveList, face.Sense, false)
								};
							}
							OrientedEdge segment2s = default(OrientedEdge);
							bool flag = false;
							int k1 = -1;
							int num;
							// Finds the loop (num) and the position (k1) of the segment that uses
							// edge j. These positions are passed to InsertSeamVertices so the new
							// pieces go next to it.
							for (num = 0; num < face.Loops.Length; num++)
							{
								Loop item1 = face.Loops[num];
								k1 = 0;
								while (k1 < item1.Segments.Length)
								{
									segment2s = item1.Segments[k1];
									if (segment2s.CurveIndex == j)
									{
										flag = true;

										break;
									}
									k1++;
								}
								if (flag)
									break;
							}
							list = new List<ICurve>();
							surface = face.Parametric[0];
							// Splits at the U seam, then at the V seam, and tries the general
							// SplitAtSeam only if neither produced pieces. After each split, curve
							// is reloaded from the edge, which now holds only the first piece.
							if (surface.HasSeamU && !surface.IsOnSeamU(curve, 0.0))
							{
								surface.SplitAtSeam(curve, list, surface.SeamU, size);
								if (list.Count > 0)
								{
									int num1 = item.EndPointIndex;
									InsertSeamVertices(solid, face, segment2s, num1, k1, num, item.Parents[i1], j, list);
									curve = solid.Edges[j].Curve;
								}
							}
							if (surface.HasSeamV && !surface.IsOnSeamV(curve, 0.0))
							{
								list.Clear();
								surface.SplitAtSeam(curve, list, surface.SeamV, size);
								if (list.Count > 0)
								{
									int num1 = item.EndPointIndex;
									InsertSeamVertices(solid, face, segment2s, num1, k1, num, item.Parents[i1], j, list);
									curve = solid.Edges[j].Curve;
								}
							}
							if (list.Count == 0)
							{
								surface.SplitAtSeam(curve, list);
								if (list.Count > 0)
								{
									int num1 = item.EndPointIndex;
									InsertSeamVertices(solid, face, segment2s, num1, k1, num, item.Parents[i1], j, list);
									curve = solid.Edges[j].Curve;
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Turns one edge into list.Count edges. Example: 3 pieces with 10 existing vertices adds
		/// vertices 10 and 11 at the piece ends. The edge keeps piece 0 and ends at 10; piece 1
		/// runs 10 to 11; piece 2 runs 11 to id0, since index 12 equals the vertex count.
		/// </summary>
		static void InsertSeamVertices(Solid3D solid, Face parent, OrientedEdge parentOE, int id0, int oei, int loopIndex, int parentIndex, int edgeIndex, List<ICurve> list)
		{
			int num1 = solid.vertexArray.Length;
			Array.Resize(ref solid.vertexArray, num1 + list.Count - 1);
			for (int k = 0; k < list.Count - 1; k++)
			{
				Point3D ep = list[k].EndPoint;
				solid.vertexArray[num1 + k] = new Solid3D.Vertex(ep.X, ep.Y, ep.Z);
				((Solid3D.Vertex)solid.vertexArray[num1 + k]).Parents = new int[2]
				{
					edgeIndex,
					-1
				};
			}
			Edge item = solid.Edges[parentOE.CurveIndex];
			item.Curve = list[0];
			item.EndPointIndex = num1;
			int[] num2 = new int[list.Count - 1];
			for (int l = 0; l < list.Count - 1; l++)
			{
				Edge edge = new Solid3D.Edge(list[l + 1], num1 + l, num1 + l + 1 == solid.Vertices.Length ? id0 : num1 + l + 1);
				int length = item.Parents.Length;
				edge.Parents = new int[length];
				Array.Copy(item.Parents, edge.Parents, length);
				solid.ResizeEdges(solid.Edges.Length + 1);
				solid.Edges[solid.Edges.Length - 1] = edge;
				((Solid3D.Vertex)solid.vertexArray[num1 + l]).Parents[1] = solid.Edges.Length - 1;
				// New edges go after the original segment when its Sense is true and ahead of it
				// when false. oei advances each time, so the pieces keep their list order.
				List<OrientedEdge> oe = new List<OrientedEdge>(parent.Loops[loopIndex].Segments);
				if (!parentOE.Sense)
				{
					oe.Insert(oei, new OrientedEdge(solid.Edges.Length - 1, false));
				}
				else
				{
					oe.Insert(oei + 1, new OrientedEdge(solid.Edges.Length - 1, true));
				}
				oei++;
				parent.Loops[loopIndex].Segments = oe.ToArray();
				num2[l] = solid.Edges.Length - 1;
			}
			Face face;
			// The neighbouring face is the parent that is not parentIndex. It is looked up in
			// Faces or in Inners[ShellIndex-1] and gets the same new edges inserted around its
			// segment for the original edge.
			if (parentIndex == item.Parents[0] && item.Parents.Length > 1)
			{
				if (item.ShellIndex == 0)
				{
					face = solid.Faces[item.Parents[1]];
				}
				else
				{
					face = solid.Inners[item.ShellIndex - 1][item.Parents[1]];
				}
			}
			else if (item.ShellIndex == 0)
			{
				face = solid.Faces[item.Parents[0]];
			}
			else
			{
				face = solid.Inners[item.ShellIndex - 1][item.Parents[0]];
			}
			if (item.Parents.Length > 1 && num2.Length != 0)
			{
				for (int k = 0; k < face.Loops.Length; k++)
				{
					OrientedEdge[] segs = face.Loops[k].Segments;
					for (int j = 0; j < segs.Length; j++)
					{
						OrientedEdge orientedEdge_ = segs[j];
						if (orientedEdge_.CurveIndex == parentOE.CurveIndex)
						{
							List<OrientedEdge> oe = new List<OrientedEdge>(segs);
							for (int l = 0; l < num2.Length; l++)
							{
								int num3 = num2[l];
								if (!orientedEdge_.Sense)
								{
									oe.Insert(j + l, new OrientedEdge(num3, false));
									continue;
								}
								oe.Insert(j + l + 1, new OrientedEdge(num3, true));
							}
							face.Loops[k].Segments = oe.ToArray();
						}
					}
				}
			}
		}

		/// <summary>
		/// Combines the bounding boxes of every curve referenced by the shell's loops. Edges with a
		/// null curve are skipped, and a shared edge is simply counted more than once.
		/// </summary>
		static Size3D GetSolidBounds(Edge[] edges, Face[] shells)
		{
			Point3D min = Point3D.MaxValue;
			Point3D max = Point3D.MinValue;
			Edge item;
			ICurve curve;
			Point3D temp_min;
			Point3D temp_max;

			int i;
			int j;
			foreach (Face face in shells)
			{
				for (i = 0; i < face.Loops.Length; i++)
				{
					Loop loop = face.Loops[i];
					for (j = 0; j < loop.Segments.Length; j++)
					{
						OrientedEdge item_ = loop.Segments[j];
						item = edges[item_.CurveIndex];
						curve = item.Curve;

						if (curve != null)
						{
							((IBoundingBoxProvider)curve).GetBb(out temp_min, out temp_max);

							if (temp_min.X < min.X)
								min.X = temp_min.X;
							if (temp_min.Y < min.Y)
								min.Y = temp_min.Y;
							if (temp_min.Z < min.Z)
								min.Z = temp_min.Z;

							if (temp_max.X > max.X)
								max.X = temp_max.X;
							if (temp_max.Y > max.Y)
								max.Y = temp_max.Y;
							if (temp_max.Z > max.Z)
								max.Z = temp_max.Z;
						}
					}
				}
			}

			return new Size3D(min, max);
		}

		/// <summary>
		/// Gets the chains of connected curves as an array, joining each chain of more than one curve into a CompositeCurve and automatically handling CompositeCurves in input.
		/// </summary>
		public static ICurve[] GetConnectedCurves(IList<ICurve> unsorted, double gap)
		{
			List<ICurve> result = new List<ICurve>();

			foreach (List<ICurve> list in ChainCurvesIntoLoops(unsorted, gap, false))
			{
				if (list.Count == 1)
				{
					result.Add(list[0]);
					continue;
				}

				// handle input chain of CompositeCurves automatically
				List<ICurve> nc = new List<ICurve>();
				// Composite members are flattened one level into the new CompositeCurve, so a
				// chain does not nest composites inside composites.
				foreach (var c in list)
				{
					if (c is CompositeCurve ncc)
						nc.AddRange(ncc.CurveList);
					else
						nc.Add(c);
				}

				result.Add(new CompositeCurve(nc));
			}

			return result.ToArray();
		}
	}
}
