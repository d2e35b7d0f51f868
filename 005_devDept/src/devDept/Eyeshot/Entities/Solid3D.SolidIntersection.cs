/*
 * Intersects two boundary-model solids and tests whether a point lies inside one; it also defines
 * the edge, face and key types these algorithms use. IntersectSolids rejects disjoint solids by
 * box and convex hull and rebuilds both at a shared tolerance. It then builds parametric surfaces
 * offset by the first solid's box minimum and collects seed points per surface pair into a
 * dictionary keyed with the first solid's patch first. Those pairs are traced in parallel through
 * one shared IntersectionJob, whose per-pair arrays are read back, translated by the same offset,
 * merged and chained. IsPointInside counts ray crossings against the outer and inner shells,
 * retrying with other rays whenever a hit grazes a surface or lands on a trimming contour.
 */
using System;
using devDept.Geometry;
using System.Linq;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.Serialization;
using System.Xml.Linq;
using System.Threading.Tasks;
using devDept.Serialization;
using System.Text;

namespace devDept.Eyeshot.Entities
{
	/// <summary>
	/// Represents a boundary model solid.
	/// </summary>
	public partial class Solid3D : Entity, IFace, ISolidBody, IFaceSelectable
	{
		/// <summary>
		/// Computes the intersection curves between two solids.
		/// </summary>
		/// <param name="curves">The intersection curves between the faces of the two solids.</param>
		/// <param name="trimCurvesA">The trimming curves on the faces of the first solid.</param>
		/// <param name="trimCurvesB">The trimming curves on the faces of the second solid.</param>
		/// <param name="checkOnly">When true, only checks whether the solids touch.</param>
		/// <returns>DontTouch if the solids don't touch, otherwise the outcome of the computation.</returns>
		internal static ssiFailureType IntersectSolids(Solid3D solidA, Solid3D solidB, out ICurve[] curves, out ICurve[] trimCurvesA, out ICurve[] trimCurvesB, bool checkOnly, bool reserved)
		{
			// Collects the 3D intersection curves from all pairs before merging.
			var list_temp = new List<ICurve>();

			// Outputs start as empty arrays, so every early return leaves them non-null.
			curves = new ICurve[0];
			trimCurvesA = new ICurve[0];
			trimCurvesB = new ICurve[0];

			// The finer of the two rebuild tolerances is shared by both solids and later scales
			// the merge and chaining steps.
			var tol = Math.Min(solidA._rebuildTol, solidB._rebuildTol);

			Point3D minA, maxA;
			// The cached box is reused only when both corners exist and the solid is in FullRegen
			// mode; otherwise it is recomputed.
			if (solidA.BoxMin != null && solidA.BoxMax != null && solidA.RegenMode == regenType.FullRegen)
			{
				minA = solidA.BoxMin;
				maxA = solidA.BoxMax;
			}
			else
				solidA.GetBoundingBox(out minA, out maxA);

			Point3D minB, maxB;
			if (solidB.BoxMin != null && solidB.BoxMax != null && solidB.RegenMode == regenType.FullRegen)
			{
				minB = solidB.BoxMin;
				maxB = solidB.BoxMax;
			}
			else
				solidB.GetBoundingBox(out minB, out maxB);

			// Triangulation is checked before the hull overlap test below reads the convex hulls.
			solidA.CheckTriangulation();
			solidB.CheckTriangulation();

			// Rejection needs both tests to fail: overlapping boxes or overlapping hulls each let
			// the computation continue.
			if (!UtilityEx.DoOverlapOrTouch(minA, maxA, minB, maxB) && !UtilityEx.DoOverlapOrTouch(solidA.ConvexHull, solidB.ConvexHull))
			{
				return ssiFailureType.DontTouch;
			}

			// A solid whose own tolerance is coarser than the shared one is rebuilt at tol;
			// otherwise it gets Rebuild(0.0, true). Example: tolerances 0.01 and 0.001 give tol
			// 0.001, so only the first solid is rebuilt at 0.001.
			if (tol < solidA._rebuildTol)
				solidA.Rebuild(tol, false);
			else
				solidA.Rebuild(0.0, true);

			if (tol < solidB._rebuildTol)
				solidB.Rebuild(tol, false);
			else
				solidB.Rebuild(0.0, true);

			// The first solid's box minimum is the common offset for both solids' parametric
			// surfaces; traced curves are translated by the same vector afterwards.
			var min = new Vector3D(minA.X, minA.Y, minA.Z);
			var parSurfsA = solidA.BuildParametricSurfaces(min, true);
			var parSurfsB = solidB.BuildParametricSurfaces(min, true);

			Dictionary<SurfacePairKey, List<Point3D>> intersections;

			// In checkOnly mode the collectors stop early, so only the boolean result is
			// meaningful here.
			var intersectionsDiscovered = CollectSurfaceIntersections(solidA, solidB, min, parSurfsA, parSurfsB, checkOnly, out intersections);

			if (checkOnly)
			{
				if (!intersectionsDiscovered)
					return ssiFailureType.DontTouch;

				return ssiFailureType.Success;
			}

			// Snapshotting the dictionary gives each pair a stable index, shared by the result
			// arrays below.
			var intersectionsArray = intersections.ToArray();
			var intersectionsArrayLength = intersectionsArray.Length;

			if (intersectionsArrayLength <= 0)
			{
				return ssiFailureType.DontTouch;
			}

			// Parallel arrays: slot i holds the 3D curves, the trims on the first solid, the trims
			// on the second solid and the completion flag for pair i.
			var curvesArray = new List<ICurve>[intersectionsArrayLength];
			var curves2DArray = new List<ICurve>[intersectionsArrayLength];
			var curves2DStarArray = new List<ICurve>[intersectionsArrayLength];
			var completed = new bool[intersectionsArrayLength];

			// Regeneration modes are switched to RegenAndCompile for the parallel tracing and
			// restored right after it.
			var regenA = solidA.RegenMode;
			var regenB = solidB.RegenMode;
			solidA.RegenMode = regenType.RegenAndCompile;
			solidB.RegenMode = regenType.RegenAndCompile;

			var job = new IntersectionJob
			{
				First = solidA,
				Second = solidB,
				Tolerance = tol,
				Offset = min,
				SurfacesA = parSurfsA,
				SurfacesB = parSurfsB,
				Pairs = intersectionsArray,
				Curves = curvesArray,
				TrimsA = curves2DArray,
				TrimsB = curves2DStarArray,
				Completed = completed
			};

			// GetCpuCount splits the pairs and fills the job's bounds arrays; its return value
			// sets how many workers run.
			int cpuCounter = UtilityEx.GetCpuCount(intersectionsArrayLength, out job.ChunkBounds, out job.ThreadBounds);
			job.ThreadStarts = new int[cpuCounter];

			// Each worker index from 0 to cpuCounter - 1 calls ProcessChunk on the one shared job.
			Parallel.For(0, cpuCounter, job.ProcessChunk);

			solidA.RegenMode = regenA;
			solidB.RegenMode = regenB;

			var list_temp2D = new List<ICurve>();
			var list_temp2DStar = new List<ICurve>();
			// Null slots are skipped; the others are flattened in pair order into three lists.
			for (var i = 0; i < curvesArray.Length; i++)
			{
				if (curvesArray[i] != null)
				{
					for (var j = 0; j < curvesArray[i].Count; j++)
					{
						var tra = new Translation(min);
						((Entity)curvesArray[i][j]).TransformBy(tra);
						// The trim lists are indexed like the 3D curve list, so a trim pair is
						// translated only while j is within the first solid's trim count.
						if (j < curves2DArray[i].Count)
						{
							((Entity)((TrimCurve)curves2DArray[i][j]).Edge).TransformBy(tra);
							((Entity)((TrimCurve)curves2DStarArray[i][j]).Edge).TransformBy(tra);
						}
						list_temp.Add(curvesArray[i][j]);
					}
					list_temp2D.AddRange(curves2DArray[i]);
					list_temp2DStar.AddRange(curves2DStarArray[i]);
				}
			}

			if (list_temp.Count > 0)
			{
				// MergeCurves receives all three lists by ref; its result is checked only after
				// the outputs are filled, so a failed merge still returns curves.
				var res = MergeCurves(ref list_temp, ref list_temp2D, ref list_temp2DStar, tol);
				// Chaining uses a tenth of the shared tolerance; when it yields nothing, the
				// unchained curves are returned instead.
				curves = UtilityEx.GetConnectedCurves(list_temp, tol / 10);
				if (curves.Length == 0)
					curves = list_temp.ToArray();
				trimCurvesA = list_temp2D.ToArray();
				trimCurvesB = list_temp2DStar.ToArray();

				if (!res)
				{
					return ssiFailureType.InvalidIntersectionCurves;
				}
			}

			// Any slot not marked completed turns the run into UnknownFailure; with no curves and
			// all slots completed, Success is returned with empty arrays.
			foreach (var t in completed)
			{
				if (t == false)
				{
					return ssiFailureType.UnknownFailure;
				}
			}
			return ssiFailureType.Success;
		}

		/// <summary>
		/// Finds the edge of this solid that trim lies on. If a face across that edge, other than
		/// faceIndex, lists otherFaceIndex as coplanar, both trims are flagged with the same
		/// orientation and face pair.
		/// </summary>
		private bool MarkCoplanarEdge(Surface surface, int faceIndex, int otherFaceIndex, TrimCurve trim, TrimCurve otherTrim)
		{
			bool reversed;
			int edgeIndex;
			// The tolerance is a millionth of the surface's box diagonal; an edgeIndex of -1 means
			// no edge matched.
			if (surface.ClosestPointTo(trim, surface.GetBoundingBox().Diagonal * 1e-6, false, out reversed, out edgeIndex) && edgeIndex != -1)
			{
				var parents = _edges[edgeIndex].Parents;
				for (var i = 0; i < parents.Length; i++)
				{
					if (parents[i] == faceIndex)
						continue;

					var face = _faces[parents[i]];

					if (face.coplanarFacesIndices == null)
						continue;

					// coplanarFacesIndices and coplanarFacesOpposite are parallel lists, so
					// position j of one pairs with position j of the other.
					for (var j = 0; j < face.coplanarFacesIndices.Count; j++)
					{
						if (face.coplanarFacesIndices[j] != otherFaceIndex)
							continue;

						trim.onCoplanar = true;
						trim.onCoplanarOpposite = face.coplanarFacesOpposite[j];
						// Each trim gets its own array holding the neighbouring face and
						// otherFaceIndex; the first match ends the search.
						trim.onCoplanarFaces = new[] { parents[i], otherFaceIndex };

						otherTrim.onCoplanar = true;
						otherTrim.onCoplanarOpposite = face.coplanarFacesOpposite[j];
						otherTrim.onCoplanarFaces = new[] { parents[i], otherFaceIndex };

						return true;
					}
				}
			}

			return false;
		}

		/// <summary>
		/// Runs the reverse collector once per shell of s1, with the outer shell at 0 and inner
		/// shells at j + 1. It then runs the forward collector once per shell of s0. Both store
		/// keys with the par0 patch first, so a pair found by both sweeps lands on the same entry.
		/// </summary>
		private static bool CollectSurfaceIntersections(Solid3D s0, Solid3D s1, Vector3D translation,
			Surface[][][] par0, Surface[][][] par1, bool checkSuccess, out Dictionary<SurfacePairKey, List<Point3D>> intersections)
		{
			intersections = new Dictionary<SurfacePairKey, List<Point3D>>();

			bool returned;
			// Results are combined with |=, so every sweep still runs after one finds points;
			// checkSuccess only shortens each single sweep.
			returned = CollectFaceIntersectionsReverse(s0, s1, 0, translation, par0, par1[0], ref intersections, checkSuccess);
			for (var j = 0; j < s1.Inners.Length; j++)
			{
				returned |= CollectFaceIntersectionsReverse(s0, s1, j + 1, translation, par0, par1[j + 1], ref intersections, checkSuccess);
			}

			returned |= CollectFaceIntersections(s1, s0, 0, translation, par0[0], par1, ref intersections, checkSuccess);
			for (var j = 0; j < s0.Inners.Length; j++)
			{
				returned |= CollectFaceIntersections(s1, s0, j + 1, translation, par0[j + 1], par1, ref intersections, checkSuccess);
			}

			return returned;
		}

		/// <summary>
		/// For each face and patch of one shell of par0, asks s0 for candidate patches in par1 with
		/// seed points. The seeds are resolved into curve points and merged into that pair's
		/// dictionary entry. Returns true when any entry received points.
		/// </summary>
		private static bool CollectFaceIntersections(Solid3D s0, Solid3D s1, int s0Index, Vector3D translation,
			Surface[][] par0, Surface[][][] par1, ref Dictionary<SurfacePairKey, List<Point3D>> localIntersection,
			bool checkSuccess)
		{
			var ret = false;

			for (var i = 0; i < par0.Length; i++)
			{
				var parS0 = par0[i];

				for (var j = 0; j < parS0.Length; j++)
				{
					var ff0 = parS0[j];

					Dictionary<FaceKey, List<Point3D>> localIntersectionMap;

					s0.CollectFaceIntersections(ff0, s1, i, par1, translation, out localIntersectionMap, false);
					// Shell s0Index, face i and patch j identify ff0 the same way info identifies
					// ff1 inside par1.
					var saveInfo0 = new FaceKey
					{
						ShellIndex2 = s0Index,
						FaceIndex = i,
						PatchIndex = j
					};

					foreach (var info in localIntersectionMap.Keys)
					{
						var ff1 = par1[info.ShellIndex2][info.FaceIndex][info.PatchIndex];

						var saveInfo = new SurfacePairKey(saveInfo0, info);
						var add = localIntersection.ContainsKey(saveInfo);

						var curvePoints = add ? localIntersection[saveInfo] : new List<Point3D>();

						var localCurvePoints = new List<Point3D>();
						// Seeds are resolved with the smaller of the two patch diagonals, e.g. 4
						// when the diagonals are 10 and 4, and always into a fresh list.
						s0.ResolveInitialPoints(localIntersectionMap[info],
							ff0,
							ff1,
							ff1.GetBoundingBox().Diagonal > ff0.GetBoundingBox().Diagonal ? ff0.GetBoundingBox().Diagonal : ff1.GetBoundingBox().Diagonal,
							translation,
							localIntersectionMap,
							true,
							ref localCurvePoints,
							info.FaceIndex);

						// newCurve starts as a copy of the points an earlier sweep stored for this
						// pair. Each newly resolved point is passed with it to
						// Surface.ClosestPointTo under the same smaller diagonal.
						var newCurve = new List<Point3D>();
						newCurve.AddRange(curvePoints);
						for (var z = 0; z < localCurvePoints.Count; z++)
						{
							Surface.ClosestPointTo(localCurvePoints[z],
								newCurve,
								ff0.GetBoundingBox().Diagonal > ff1.GetBoundingBox().Diagonal ? ff1.GetBoundingBox().Diagonal : ff0.GetBoundingBox().Diagonal,
								ff0,
								ff1
								);
						}

						if (newCurve.Count <= 0)
						{
							continue;
						}

						ret = true;
						// An existing entry is replaced by newCurve; pairs with no points are
						// never stored.
						if (!add)
							localIntersection.Add(saveInfo, newCurve);
						else
							localIntersection[saveInfo] = newCurve;

						// In check mode the first stored pair ends this sweep.
						if (checkSuccess)
						{
							return true;
						}
					}
				}
			}

			return ret;
		}

		/// <summary>
		/// Mirror of the forward sweep, driven by the patches of one shell of par1, with candidates
		/// taken from par0. It differs in three ways: seeds are resolved with the larger diagonal
		/// and the opposite flag, and points go straight into the stored list instead of a merged
		/// copy.
		/// </summary>
		private static bool CollectFaceIntersectionsReverse(Solid3D s0, Solid3D s1,
			int s1Index, Vector3D translation, Surface[][][] par0,
			Surface[][] par1, ref Dictionary<SurfacePairKey, List<Point3D>> localIntersection,
			bool checkSuccess)
		{
			var ret = false;

			for (var i = 0; i < par1.Length; i++)
			{
				var parS1 = par1[i];

				for (var j = 0; j < parS1.Length; j++)
				{
					var ff1 = parS1[j];

					Dictionary<FaceKey, List<Point3D>> localIntersectionMap;

					s0.CollectFaceIntersections(ff1, s1, i, par0, translation, out localIntersectionMap, true);
					var saveInfo1 = new FaceKey
					{
						ShellIndex2 = s1Index,
						FaceIndex = i,
						PatchIndex = j
					};

					foreach (var info in localIntersectionMap.Keys)
					{
						var ff0 = par0[info.ShellIndex2][info.FaceIndex][info.PatchIndex];

						var saveInfo = new SurfacePairKey(info, saveInfo1);
						var add = localIntersection.ContainsKey(saveInfo);

						// When the pair already has an entry, that list itself is passed to
						// ResolveInitialPoints and is not re-added afterwards.
						var curvePoints = add ? localIntersection[saveInfo] : new List<Point3D>();

						s0.ResolveInitialPoints(localIntersectionMap[info],
							ff0,
							ff1,
							Math.Max(ff0.GetBoundingBox().Diagonal, ff1.GetBoundingBox().Diagonal),
							translation,
							localIntersectionMap,
							false,
							ref curvePoints,
							info.FaceIndex);

						if (curvePoints.Count <= 0)
						{
							continue;
						}

						ret = true;
						if (!add)
							localIntersection.Add(saveInfo, curvePoints);

						if (checkSuccess)
						{
							return true;
						}
					}
				}
			}

			return ret;
		}

		/// <summary>
		/// Checks whether a point lies inside the solid.
		/// </summary>
		/// <param name="point">The point to check.</param>
		/// <returns>True if the point is inside the solid.</returns>
		public bool IsPointInside(Point3D point)
		{
			// The box is ensured before ClassifyPoint reads BoxMin and BoxMax.
			Rebuild(0.0, true);

			if (boxMin == null || boxMax == null)
				GetBoundingBox(out boxMin, out boxMax);

			// ClassifyPoint returns 1 for inside, 0 for outside and -1 when every ray was
			// ambiguous. Directions X, Z and Y are tried in that order; if all three are
			// ambiguous, the point counts as outside.
			int first = ClassifyPoint(point, UtilityEx.BoxFace.X);
			if (first != -1)
				return first == 1;

			int second = ClassifyPoint(point, UtilityEx.BoxFace.Z);
			if (second != -1)
				return second == 1;

			return ClassifyPoint(point, UtilityEx.BoxFace.Y) == 1;
		}

		private int ClassifyPoint(Point3D point, UtilityEx.BoxFace boxFace)
		{
			int result = 0;

			// Points outside the solid's box are outside, with no rays cast.
			if (!point.IsInside(BoxMin, BoxMax))
				return 0;

			// Single-patch solids get shortcuts. A torus rejects points whose distance from its
			// center is outside MajorRadius ± MinorRadius: with radii 5 and 1, distance 3.5 gives
			// 0. A sphere decides from its radius alone. A cylinder rejects points farther than
			// its radius from its center. Surviving torus and cylinder points still go through the
			// ray test.
			if (Faces.Length == 1 && Faces[0].Parametric.Length == 1)
			{
				if (Faces[0].Parametric[0] is ToroidalSurface)
				{
					var torus = (ToroidalSurface)Faces[0].Parametric[0];
					double distance = Math.Abs(point.DistanceTo(torus.Center));
					if (distance > torus.MajorRadius + torus.MinorRadius || distance < torus.MajorRadius - torus.MinorRadius)
						return 0;
				}
				else
				{
					if (Faces[0].Parametric[0] is SphericalSurface)
					{
						var sphere = (SphericalSurface)Faces[0].Parametric[0];
						if (Math.Abs(point.DistanceTo(sphere.Center)) > sphere.Radius)
							return 0;

						return 1;
					}

					if (Faces[0].Parametric[0] is CylindricalSurface)
					{
						var cylinder = (CylindricalSurface)Faces[0].Parametric[0];
						if (Math.Abs(point.DistanceTo(cylinder.Center)) > cylinder.Radius)
							return 0;
					}
				}
			}

			// Four rays come from two box segments, one axis-aligned and one tilted by 10 degrees.
			// Each segment is split at the point into a ray leaving it and a ray reaching it from
			// the opposite side.
			var rays = new Line[4];
			Segment3D straight = UtilityEx.BoxFaceSegment(point, boxFace, BoxMin, BoxMax, 0.0);
			Segment3D tilted = UtilityEx.BoxFaceSegment(point, boxFace, BoxMin, BoxMax, Utility.DegToRad(10.0));
			rays[0] = new Line(point, straight.P1);
			rays[1] = new Line(straight.P0, point);
			rays[2] = new Line(point, tilted.P1);
			rays[3] = new Line(tilted.P0, point);

			// The first ray with a clear answer decides; if all four are ambiguous, -1 is
			// returned.
			for (var i = 0; i < rays.Length; i++)
			{
				result = CountRayCrossings(rays[i], point);
				if (result != -1)
					return result;
			}

			return result;
		}

		/// <summary>
		/// Counts accepted hits of the ray over the patches of the outer faces and inner shells; an
		/// odd count means inside, so 3 hits give 1 and 2 give 0. Any ambiguous hit returns -1,
		/// making the caller try another ray.
		/// </summary>
		private int CountRayCrossings(Line ray, Point3D point)
		{
			int count = 0;
			int inside = 0;
			bool ambiguous = false;
			// One list is shared by all patches, so each new hit is checked by AddIfDistinct
			// against hits from earlier patches too.
			var hits = new List<Point3D>();

			for (var i = 0; i < Faces.Length; i++)
			{
				var surfaces = Faces[i].Parametric;
				for (var j = 0; j < surfaces.Length; j++)
				{
					if (CanSurfaceHitRay(surfaces[j], ray.StartTangent, point))
						CollectRayHits(ray, BoxSize.Diagonal, surfaces[j], ref hits, ref ambiguous);
				}

				// For outer faces ambiguity is checked after all patches of a face; for inner
				// shells, after each patch.
				if (ambiguous)
					return -1;
			}

			for (var i = 0; i < Inners.Length; i++)
			{
				for (var j = 0; j < Inners[i].Length; j++)
				{
					var surfaces = Inners[i][j].Parametric;
					for (var k = 0; k < surfaces.Length; k++)
					{
						if (CanSurfaceHitRay(surfaces[k], ray.StartTangent, point))
						{
							CollectRayHits(ray, BoxSize.Diagonal, surfaces[k], ref hits, ref ambiguous);
							if (ambiguous)
								return -1;
						}
					}
				}
			}

			count += hits.Count;
			if (count % 2 != 0)
				inside = 1;

			return inside;
		}

		private static void CollectRayHits(Line ray, double size, Surface surface, ref List<Point3D> hits, ref bool ambiguous)
		{
			// Intersection uses a tolerance of a thousandth of size; only hits that AddIfDistinct
			// accepts are examined further.
			foreach (InitialPoint hit in surface.IntersectWith(ray, size * 0.001))
			{
				if (UtilityEx.AddIfDistinct(hit, hits, size))
				{
					Vector3D normal = surface.Normal(hit.s, hit.t);
					ray.StartTangent.Normalize();

					// A dot product below 0.001 between the unit ray direction and the surface
					// normal means the ray grazes the surface, so the ray is ambiguous.
					if (Math.Abs(ray.StartTangent * normal) < 0.001)
					{
						ambiguous = true;
						return;
					}

					// A hit within a thousandth of the surface diagonal from a trimming contour,
					// tested in (s, t) parameter space, lies on a face border and is ambiguous
					// too.
					if (surface.Trimming.IsPointOnContour(new Point3D(hit.s, hit.t, 0.0), surface.GetBoundingBox().Diagonal * 0.001))
					{
						ambiguous = true;
						return;
					}
				}
			}
		}

		private static bool CanSurfaceHitRay(Surface surface, Vector3D direction, Point3D point)
		{
			direction.Normalize();

			// A plane whose normal is orthogonal to the ray direction runs parallel to it and is
			// skipped.
			if (surface is PlanarSurface)
			{
				Plane plane = ((PlanarSurface)surface).Plane;
				if (Vector3D.AreOrthogonal(direction, plane.AxisZ))
					return false;
			}

			// A cylinder, but not a cone, whose axis is parallel to the direction is skipped.
			if (surface is CylindricalSurface && !(surface is ConicalSurface))
			{
				var cylinder = (CylindricalSurface)surface;
				if (Vector3D.AreParallel(direction, cylinder.Axis))
					return false;
			}

			Point3D min, max;
			// The control box is a cheap bound tested before the costly intersection.
			surface.ControlBoundingBox(out min, out max);

			if (!IsPointInBoundsAlongAxis(point, min, max, direction))
				return false;

			return true;
		}

		private static bool IsPointInBoundsAlongAxis(Point3D point, Point3D min, Point3D max, Vector3D direction)
		{
			// For a direction parallel to a coordinate axis, the other two coordinates are checked
			// against the box widened by one unit per side. Along X with a box Y range of 0 to 2,
			// Y = 3 passes and Y = 3.5 fails. Any other direction, such as the tilted rays, always
			// passes.
			if (Vector3D.AreParallel(direction, Vector3D.AxisX))
			{
				if (point.Y >= min.Y - 1 && point.Y <= max.Y + 1 && point.Z >= min.Z - 1 && point.Z <= max.Z + 1)
					return true;
			}
			else if (Vector3D.AreParallel(direction, Vector3D.AxisY))
			{
				if (point.X >= min.X - 1 && point.X <= max.X + 1 && point.Z >= min.Z - 1 && point.Z <= max.Z + 1)
					return true;
			}
			else if (Vector3D.AreParallel(direction, Vector3D.AxisZ))
			{
				if (point.X >= min.X - 1 && point.X <= max.X + 1 && point.Y >= min.Y - 1 && point.Y <= max.Y + 1)
					return true;
			}
			else
			{
				return true;
			}

			return false;
		}

		/// <summary>
		/// Struct used to store the shell, inner and face indices of a surface
		/// </summary>
		internal struct FaceKey
		{
			/// <summary>
			/// Index 0 is the outer shell and j + 1 the j-th inner shell, as the collectors assign
			/// it; FaceIndex and PatchIndex pick a face and one of its parametric patches.
			/// </summary>
			internal int ShellIndex2;
			internal int FaceIndex;
			internal int PatchIndex;

			/// <summary>
			/// Equal only when all three indices match.
			/// </summary>
			public override bool Equals(object obj)
			{
				if (!(obj is FaceKey))
					return false;
				var a = (FaceKey)obj;
				if (a.ShellIndex2 == ShellIndex2 && a.FaceIndex == FaceIndex && a.PatchIndex == PatchIndex)
					return true;
				return false;
			}
		}

		/// <summary>
		/// Struct used to save in map the indices of two intersecting surfaces
		/// </summary>
		internal struct SurfacePairKey
		{
			internal FaceKey FirstKey;
			internal FaceKey SecondKey;

			public SurfacePairKey(FaceKey first, FaceKey second)
			{
				this.FirstKey = first;
				this.SecondKey = second;
			}

			/// <summary>
			/// Equality is ordered, so swapped keys never match; both collectors must put the first
			/// solid's patch first.
			/// </summary>
			public bool MatchesKey(SurfacePairKey other)
			{
				return FirstKey.Equals(other.FirstKey) && SecondKey.Equals(other.SecondKey);
			}

			public override int GetHashCode()
			{
				// unchecked lets the multiply by 397 wrap on overflow instead of throwing.
				unchecked
				{
					return (FirstKey.GetHashCode() * 397) ^ SecondKey.GetHashCode();
				}
			}

			public override bool Equals(object obj)
			{
				if (obj == null)
					return false;

				return obj is SurfacePairKey && MatchesKey((SurfacePairKey)obj);
			}
		}

		private sealed partial class IntersectionJob
		{
			/// <summary>
			/// One instance is shared by all workers. Pairs, Curves, TrimsA, TrimsB and Completed
			/// have one slot per surface pair, indexed alike, while ThreadStarts has one slot per
			/// worker.
			/// </summary>
			public int[] ThreadStarts;
			public int[] ChunkBounds;
			public KeyValuePair<SurfacePairKey, List<Point3D>>[] Pairs;
			public List<ICurve>[] Curves;
			public List<ICurve>[] TrimsA;
			public List<ICurve>[] TrimsB;
			public Surface[][][] SurfacesA;
			public Surface[][][] SurfacesB;
			public Solid3D First;
			public Solid3D Second;
			public bool[] Completed;
			/// <summary>
			/// Offset is the box minimum that SurfacesA and SurfacesB were built with.
			/// </summary>
			public Vector3D Offset;
			public double Tolerance;
			public int[] ThreadBounds;
		}

		/// <summary>
		/// Represents an <see cref="Solid3D"/> edge.
		/// </summary>
		[Serializable]
		public class Edge : ISerializable, ICloneable
		{
			public int StartPointIndex;
			public int EndPointIndex;
			public ICurve Curve;
			/// <summary>
			/// Parents holds face indices into the face array of the shell named by ShellIndex: 0
			/// is the outer shell, otherwise inner shell ShellIndex - 1.
			/// </summary>
			public int ShellIndex;
			public int[] Parents;
			internal bool Visited;
			internal SplitEdgeStatus SplitStatus;

			/// <summary>
			/// Initializes a new instance of the <see cref="Edge"/>.
			/// </summary>
			public Edge(ICurve curve, int startPointIndex, int endPointIndex)
			{
				Curve = curve;
				this.StartPointIndex = startPointIndex;
				this.EndPointIndex = endPointIndex;
				Visited = false;
			}

			/// <summary>
			/// Initializes a new instance of the <see cref="Edge"/> by cloning another one passed as parameter.
			/// </summary>
			/// <param name="another">The another instance of <see cref="Edge"/>.</param>
			protected Edge(Solid3D.Edge another)
			{
				// The curve is cloned through Entity and Parents copied into a new array; Visited
				// is reset and SplitStatus is not copied.
				this.Curve = (ICurve)((Entity)another.Curve).Clone();
				this.StartPointIndex = another.StartPointIndex;
				this.EndPointIndex = another.EndPointIndex;
				this.ShellIndex = another.ShellIndex;
				this.Visited = false;

				if (another.Parents != null)
				{
					var length = another.Parents.Length;
					this.Parents = new int[length];
					Array.Copy(another.Parents, this.Parents, length);
				}
			}

			public Edge(SerializationInfo info, StreamingContext ctxt)
			{
				// Reads back the five values GetObjectData writes; Visited and SplitStatus keep
				// their defaults.
				StartPointIndex = info.GetInt32("StartPointIndex");
				EndPointIndex = info.GetInt32("EndPointIndex");
				Curve = (ICurve)info.GetValue("Curve", typeof(ICurve));
				ShellIndex = info.GetInt32("ShellIndex");
				Parents = (int[])info.GetValue("Parents", typeof(int[]));
			}


			#region ICloneable Members

			/// <summary>
			/// Returns a copy of the current entity in its base type <see cref="Solid3D.Edge"/>.
			/// </summary>
			public virtual object Clone()
			{
				return new Solid3D.Edge(this);
			}

			#endregion

			/// <summary>
			/// Returns the type name of the edge and its Curve, with the information of its shellOwner and its neighbouring faces.
			/// </summary>
			public override string ToString()
			{
				// Keeps only the text after the last dot of the curve's ToString.
				var temp = this.Curve.ToString().Split('.');
				var str = temp[temp.Length - 1];

				return String.Format("{0}, StartPointIndex: {1}, EndPointIndex:{2}, ShellIndex:{3}, Parents Count:{4}",
					str, this.StartPointIndex, this.EndPointIndex, this.ShellIndex, this.Parents.Length);
			}

			public string Dump()
			{
				var sb = new StringBuilder();
				sb.Append(((Entity)this.Curve).Dump());
				sb.AppendLine();
				sb.AppendLine(
					string.Format("Edge startPoint Index: {0}, endPoint index: {1}", StartPointIndex, EndPointIndex));
				sb.AppendLine("Shell Index: " + ShellIndex);
				// At most the first two parents are printed.
				if (Parents.Length > 1)
				{
					sb.Append("Parent1 Index: " + Parents[0]);
					sb.AppendLine("\t,\tParent2 Index: " + Parents[1]);
				}
				else
					sb.AppendLine("Parent1 Index: " + Parents[0]);

				return sb.ToString();
			}

			/// <summary>
			/// Convert <see cref="Solid3D.Edge"/> to its surrogate object
			/// </summary>
			public virtual Solid3DEdgeSurrogate ConvertToSurrogate()
			{
				return new Solid3DEdgeSurrogate(this);
			}

			#region ISerializable Members

			/// <summary>
			/// Populates a System.Runtime.Serialization.SerializationInfo with the data
			///  needed to serialize the target object.
			/// </summary>
			/// <param name="info">The System.Runtime.Serialization.SerializationInfo to populate with data.</param>
			/// <param name="ctxt">The destination (see System.Runtime.Serialization.StreamingContext) for this serialization.</param>
			public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
			{
				info.AddValue("StartPointIndex", StartPointIndex);
				info.AddValue("EndPointIndex", EndPointIndex);
				info.AddValue("Curve", Curve);
				info.AddValue("ShellIndex", ShellIndex);
				info.AddValue("Parents", Parents);
			}

			#endregion

			#region IXmlSerializable Members

			/// <summary>
			/// Gets <see cref="Solid3D.Edge"/> xml content
			/// </summary>
			/// <returns>Xml element containing <see cref="Solid3D.Edge"/> xml data</returns>
			public XElement GetXElement()
			{
				var xEl = new XElement("Edge",
					new XAttribute("StartPointIndex", StartPointIndex),
					new XAttribute("EndPointIndex", EndPointIndex),
					new XAttribute("ShellIndex", ShellIndex),
					new XAttribute("Parents", Utility.IntArrayToString(Parents)));

				xEl.Add(((Entity)Curve).GetXElement(false));

				return xEl;
			}

			#endregion

			/// <summary>
			/// Returns true if one of the two parent faces is missing or if they are coplanar with the same orientation.
			/// </summary>
			/// <param name="tempFirstFaces">first faces</param>
			/// <param name="tempSecondFaces">second faces</param>
			internal bool IsBetweenNonCoplanarFaces(Solid3D.Face[] tempFirstFaces, Solid3D.Face[][] tempSecondFaces)
			{
				// Fewer than two parents, or the same face twice, gives false.
				if (this.Parents.Length <= 1)
					return false;
				var fPar = Parents[0];
				var sPar = Parents[1];
				if (fPar == sPar)
					return false;
				// ShellIndex 0 reads the outer face array; otherwise inner shell ShellIndex - 1 is
				// used.
				var face1 = ShellIndex == 0 ? tempFirstFaces[fPar] : tempSecondFaces[(ShellIndex - 1)][fPar];
				var face2 = ShellIndex == 0 ? tempFirstFaces[sPar] : tempSecondFaces[(ShellIndex - 1)][sPar];

				if (face1 == null || face2 == null)
					return true;
				bool oppos;
				return face1.IsCoplanarWith(face2, out oppos) && !oppos;
			}

			/// <summary>
			/// Check if par0 and par1 are both parents of the Edge
			/// </summary>
			/// <param name="par0"></param>
			/// <param name="par1"></param>
			/// <returns>True if both are contained</returns>
			internal bool ConnectsFaces(int par0, int par1)
			{
				if (this.Parents.Length <= 1)
					return false;
				// Only the first two parents are compared, in either order.
				return ((par0 == Parents[0] && par1 == Parents[1]) ||
						(par0 == Parents[1] && par1 == Parents[0]));
			}

			/// <summary>
			/// Updating edge start and end point index in change
			/// </summary>
			/// <param name="oldValue"></param>
			/// <param name="newValue"></param>
			internal void ReplacePointIndex(int oldValue, int newValue)
			{
				// Both ends are replaced when they share the old index.
				if (StartPointIndex == oldValue)
					StartPointIndex = newValue;
				if (EndPointIndex == oldValue)
					EndPointIndex = newValue;
			}

			/// <summary>
			/// Updating edge parents in change
			/// </summary>
			/// <param name="oldValue"></param>
			/// <param name="newValue"></param>
			internal void ReplaceParent(int oldValue, int newValue)
			{
				if (Parents == null)
					return;
				// Every occurrence is replaced, not just the first.
				for (var i = 0; i < Parents.Length; i++)
				{
					if (Parents[i] == oldValue)
						Parents[i] = newValue;
				}
			}
		}

		/// <summary>
		/// Represents a <see cref="Solid3D"/> face.
		/// </summary>
		[Serializable]
		public partial class Face : ISerializable, ICloneable
		{
			/// <summary>
			/// Loop 0 is the outer loop and later loops are inner ones, as ToString labels them.
			/// </summary>
			public Loop[] Loops;
			public AnalyticSurf Surface;
			public Surface[] Parametric;
			public Mesh[] Tessellation;
			public bool Sense;
			internal bool Visited;
			internal bool hasEdgesToSplit;
			internal Plane plane;
			internal bool planeAlreadySet;
			/// <summary>
			/// Lists the faces coplanar with this one; coplanarFacesOpposite holds, at the same
			/// position, the orientation flag MarkCoplanarEdge copies into trims.
			/// </summary>
			internal List<int> coplanarFacesIndices;
			internal List<bool> coplanarFacesOpposite;

			/// <summary>
			/// Initializes a new instance of a <see cref="Face"/>.
			/// </summary>
			internal Face()
			{
				Loops = null;
				Surface = null;
				Sense = true;
				Visited = false;
			}

			/// <summary>
			/// Initializes a new instance of a <see cref="Face"/>.
			/// </summary>
			public Face(AnalyticSurf surface, Loop[] loops, bool sense = true, Color? color = null)
			{
				Loops = loops;
				Surface = surface;
				Sense = sense;
				Visited = false;
				Color = color;
			}

			/// <summary>
			/// Initializes a new instance of a <see cref="Face"/>.
			/// </summary>
			public Face(AnalyticSurf surface, Loop loop, bool sense = true, Color? color = null)
			{
				Loops = new[] { loop };
				Surface = surface;
				Sense = sense;
				Visited = false;
				Color = color;
			}

			/// <summary>
			/// Initializes a new instance of the <see cref="Face"/> class. 
			/// </summary>
			/// <param name="another">The other.</param>
			protected Face(Face another)
			{
				// Loops and Surface are cloned; Parametric, Tessellation and the coplanar lists
				// are not copied and stay null.
				Loops = new Loop[another.Loops.Length];
				for (var i = 0; i < Loops.Length; i++)
					Loops[i] = (Loop)another.Loops[i].Clone();

				if (another.Surface != null)
					Surface = (AnalyticSurf)another.Surface.Clone();

				Sense = another.Sense;
				Visited = false;

				Color = another.Color;
			}

			public Face(SerializationInfo info, StreamingContext ctxt)
			{
				// Color is not read back and stays null.
				Loops = (Loop[])info.GetValue("Loops", typeof(Loop[]));
				Surface = (AnalyticSurf)info.GetValue("Surface", typeof(AnalyticSurf));
				Sense = info.GetBoolean(nameof(Sense));
			}

			/// <summary>
			/// Color
			/// </summary>
			public Color? Color { get; set; }

			#region ICloneable Members

			/// <summary>
			/// Returns a copy of the current entity in its base type <see cref="Solid3D.Face"/>.
			/// </summary>
			public virtual object Clone()
			{
				return new Face(this);
			}

			#endregion

			/// <summary>
			/// Convert <see cref="Solid3D.Face"/> to its surrogate object
			/// </summary>
			public virtual Solid3DFaceSurrogate ConvertToSurrogate()
			{
				return new Solid3DFaceSurrogate(this);
			}

			public override string ToString()
			{
				var sb = new StringBuilder();

				for (var i = 0; i < Loops.Length; i++)
				{
					var loop = Loops[i];

					// Loop 0 is labelled outer, and later loops are labelled inner, numbered from
					// 1.
					if (i == 0)
						sb.Append("OUTER  LOOP");
					else
						sb.Append("INNER " + i + " LOOP");


					sb.Append(loop);
				}

				sb.Append("\n\tFACE SENSE " + Sense);

				if (Color != null)
					sb.Append("\n\tFACE COLOR " + Color);

				return sb.ToString();
			}
		}
	}
}
