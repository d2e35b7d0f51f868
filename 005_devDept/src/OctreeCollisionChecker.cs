/*
 * Tests two spatial trees for collision by walking them in pairs. Each step pops one node from
 * each of two stacks, skips the pair when their oriented bounds do not meet, tests the elements
 * stored in both nodes against each other, and pushes child pairs to descend further.
 * CheckMeshCollision does this for 3D octants of triangle meshes, while CheckQuadCollision does it
 * for 2D quadtree nodes and dispatches to mesh-mesh, mesh-curve or curve-curve tests. Every
 * element test goes through ReportProgress, which adds to the task's depth counter and can stop
 * the search when the work unit replies false.
 */
using System;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System.Collections.Generic;
using PointC = devDept.Geometry.Point3D;

internal sealed class OctreeCollisionChecker
{
	internal static bool CheckMeshCollision(QuadNodePairTask task)
	{
		// Both nodes must belong to a tree with a root, because the element tests read vertices
		// and triangles from the root's entity.
		if (task.GetLeftNode().root == null || task.GetRightNode().root == null)
			throw new EyeshotException(StringTable.Get(-510203675));

		// Each of the work unit's totalSteps gets this share of 100; for example, totalSteps 4
		// gives 25.
		double stepWeight = 100d / ((CollisionDetection)task.GetWorkUnit()).totalSteps;

		// The two stacks are pushed and popped together, so the entries at the same depth in each
		// form one pair of nodes to compare, and the loop ends when they run out.
		Stack<Tuple<Octant, OrientedBoundingBox>> octantStack = new Stack<Tuple<Octant, OrientedBoundingBox>>();
		Stack<Tuple<Octant, OrientedBoundingBox>> rayStack = new Stack<Tuple<Octant, OrientedBoundingBox>>();

		octantStack.Push(new Tuple<Octant, OrientedBoundingBox>((Octant)task.GetLeftNode(), (OrientedBoundingBox)task.GetLeftBounds()));
		rayStack.Push(new Tuple<Octant, OrientedBoundingBox>((Octant)task.GetRightNode(), (OrientedBoundingBox)task.GetRightBounds()));


		while (octantStack.Count != 0 && rayStack.Count != 0)
		{

			Tuple<Octant, OrientedBoundingBox> octantInfo = octantStack.Pop();
			Tuple<Octant, OrientedBoundingBox> rayInfo = rayStack.Pop();


			// Parsed as (allowSplit && overlapOrTouch) || overlap. With splitting allowed, boxes
			// that only touch still count; otherwise the boxes must truly overlap.
			if (task.GetAllowSplit() && OrientedBoundingBox.DoOverlapOrTouch(octantInfo.Item2, rayInfo.Item2) || OrientedBoundingBox.DoOverlap(octantInfo.Item2, rayInfo.Item2))
			{
				// Triangles are compared all against all, but only when both nodes hold elements.
				if (octantInfo.Item1.elementsOn.Count > 0 && rayInfo.Item1.elementsOn.Count > 0)
				{

					int tmpCount = 0;

					foreach (int element1Index in octantInfo.Item1.elementsOn)
					{
						tmpCount++;

						// Vertices are cloned before transforming so the mesh's own points stay
						// unchanged. Each copy is moved by its node's accumulated transformation
						// so both triangles lie in one frame.
						Point3D[] vertices1 = octantInfo.Item1.root.entity.Vertices;
						IndexTriangle triangle1 = ((Mesh)octantInfo.Item1.root.entity).Triangles[element1Index];

						Point3D[] octant1Triangle = new Point3D[3];
						octant1Triangle[0] = (Point3D)vertices1[triangle1.V1].Clone();
						octant1Triangle[1] = (Point3D)vertices1[triangle1.V2].Clone();
						octant1Triangle[2] = (Point3D)vertices1[triangle1.V3].Clone();

						octant1Triangle[0].TransformBy(octantInfo.Item2.AccumulatedTransformation);
						octant1Triangle[1].TransformBy(octantInfo.Item2.AccumulatedTransformation);
						octant1Triangle[2].TransformBy(octantInfo.Item2.AccumulatedTransformation);

						foreach (int element2Index in rayInfo.Item1.elementsOn)
						{
							// Checked before every triangle pair. A stop returns true with the
							// task marked completed, which is the same value a hit returns.
							if (ReportProgress(task, true, stepWeight, tmpCount))
								return true;

							Point3D[] vertices2 = rayInfo.Item1.root.entity.Vertices;
							IndexTriangle element2 = ((Mesh)rayInfo.Item1.root.entity).Triangles[element2Index];

							Point3D[] octant2Triangle = new Point3D[3];
							octant2Triangle[0] = (Point3D)vertices2[element2.V1].Clone();
							octant2Triangle[1] = (Point3D)vertices2[element2.V2].Clone();
							octant2Triangle[2] = (Point3D)vertices2[element2.V3].Clone();

							octant2Triangle[0].TransformBy(rayInfo.Item2.AccumulatedTransformation);
							octant2Triangle[1].TransformBy(rayInfo.Item2.AccumulatedTransformation);
							octant2Triangle[2].TransformBy(rayInfo.Item2.AccumulatedTransformation);

							bool isOverlappingTriangle;
							// A crossing counts when splitting is allowed, or when the contact is
							// not only at edges or corners.
							if (TrianglesOverlap(octant1Triangle, octant2Triangle, out isOverlappingTriangle))
							{
								if (task.GetAllowSplit() || isOverlappingTriangle == false)
									return true;
							}
						}
					}
				}

				// Each child of the left node goes onto the right stack, paired with the current
				// right node on the left stack. This swaps the roles of the two trees, so the next
				// pops descend into the child. When both nodes have children, this block and the
				// next both run.
				if (octantInfo.Item1.HasChildren)
				{
					for (int i = 0; i < octantInfo.Item1.Children.Length; i++)
					{
						Octant child = octantInfo.Item1.Children[i];

						Point2D childBbSW;
						Point2D childBbNE;

						child.GetBoudingBox(out childBbSW, out childBbNE);
						Size3D size = new Size3D((Point3D)childBbSW, (Point3D)childBbNE);
						// The child box is built from its corner and extents, then given its
						// parent's accumulated transformation so it lies in the same frame as the
						// parent.
						OrientedBoundingBox obbChild = new OrientedBoundingBox((Point3D)childBbSW, size.X, size.Y, size.Z);

						obbChild.AccumulateTransformation(octantInfo.Item2.AccumulatedTransformation);

						rayStack.Push(new Tuple<Octant, OrientedBoundingBox>(child, obbChild));
						octantStack.Push(rayInfo);
					}
				}

				if (rayInfo.Item1.HasChildren)
				{
					for (int i = 0; i < rayInfo.Item1.Children.Length; i++)
					{
						Octant child = rayInfo.Item1.Children[i];

						Point2D childBbSW;
						Point2D childBbNE;

						child.GetBoudingBox(out childBbSW, out childBbNE);
						Size3D size = new Size3D((Point3D)childBbSW, (Point3D)childBbNE);
						OrientedBoundingBox obbChild = new OrientedBoundingBox((Point3D)childBbSW, size.X, size.Y, size.Z);

						obbChild.AccumulateTransformation(rayInfo.Item2.AccumulatedTransformation);

						rayStack.Push(new Tuple<Octant, OrientedBoundingBox>(child, obbChild));
						octantStack.Push(octantInfo);
					}
				}
				// Two leaves with nothing below: progress is reported for all their element
				// indices, without checking for a stop.
				if (!octantInfo.Item1.HasChildren && !rayInfo.Item1.HasChildren)
				{
					//leaf node intersection

					int totalElem = octantInfo.Item1.ElementsIndices.Length + rayInfo.Item1.ElementsIndices.Length;

					ReportProgress(task, false, stepWeight, totalElem);
				}
			} // bb intersection or touch
		}
		return false;
	}



	/// <summary>
	/// Tests each edge of A against triangle B, then each edge of B against triangle A, and returns
	/// true at the first crossing. isClosed stays true when the crossing point lies within the
	/// tested edge's length of that edge's ends, or of B's edges in the first pass or A's corners
	/// in the second. This marks contact at edges or corners rather than through the interior.
	/// </summary>
	private static bool TrianglesOverlap(PointC[] triangleA, PointC[] triangleB, out bool isClosed)
	{
		Segment3D[] triASegm = new Segment3D[3] { new Segment3D(triangleA[0], triangleA[1]),
															new Segment3D(triangleA[1], triangleA[2]),
															new Segment3D(triangleA[2], triangleA[0]) };

		Segment3D[] triBSegm = new Segment3D[3] { new Segment3D(triangleB[0], triangleB[1]),
															new Segment3D(triangleB[1], triangleB[2]),
															new Segment3D(triangleB[2], triangleB[0]) };

		isClosed = true;

		// check triA edge intersections with triangleB
		PointC commonPoint;
		foreach (Segment3D item in triASegm)
		{
			if (item.IntersectWith(triangleB[0], triangleB[1], triangleB[2], out commonPoint))
			{
				//check not a closed triangle
				if (Point3D.AreEqual(commonPoint, item.P0, item.Length) == false &&
					 Point3D.AreEqual(commonPoint, item.P1, item.Length) == false &&
					 Point3D.AreEqual(commonPoint, triBSegm[0].PointAt(triBSegm[0].ClosestPointTo(commonPoint)), triBSegm[0].Length) == false &&
					 Point3D.AreEqual(commonPoint, triBSegm[1].PointAt(triBSegm[1].ClosestPointTo(commonPoint)), triBSegm[1].Length) == false &&
					 Point3D.AreEqual(commonPoint, triBSegm[2].PointAt(triBSegm[2].ClosestPointTo(commonPoint)), triBSegm[2].Length) == false)
				{
					isClosed = false;
				}
				return true;
			}
		}

		// check triB edge intersections with triangleA
		foreach (Segment3D item in triBSegm)
		{
			if (item.IntersectWith(triangleA[0], triangleA[1], triangleA[2], out commonPoint))
			{
				//check not a closed triangle
				if (Point3D.AreEqual(commonPoint, item.P0, item.Length) == false &&
					 Point3D.AreEqual(commonPoint, item.P1, item.Length) == false &&
					 Point3D.AreEqual(commonPoint, triangleA[0], item.Length) == false &&
					 Point3D.AreEqual(commonPoint, triangleA[1], item.Length) == false &&
					 Point3D.AreEqual(commonPoint, triangleA[2], item.Length) == false)
				{
					isClosed = false;
				}
				return true;
			}
		}

		return false;
	}

	/// <summary>
	/// The 2D counterpart of CheckMeshCollision, with the same paired-stack walk and child
	/// swapping. It returns true only for a hit: a stop marks the task completed, so the returned
	/// !IsCompleted is false.
	/// </summary>
	internal static bool CheckQuadCollision(QuadNodePairTask task)
	{
		double stepWeight = 100d / ((CollisionDetection2D)task.GetWorkUnit()).totalSteps;

		Stack<Tuple<QuadEntityDataNode, OrientedBoundingRect>> quadStack = new Stack<Tuple<QuadEntityDataNode, OrientedBoundingRect>>();
		Stack<Tuple<QuadEntityDataNode, OrientedBoundingRect>> circStack = new Stack<Tuple<QuadEntityDataNode, OrientedBoundingRect>>();

		quadStack.Push(new Tuple<QuadEntityDataNode, OrientedBoundingRect>(task.GetLeftNode(), task.GetLeftBounds()));
		circStack.Push(new Tuple<QuadEntityDataNode, OrientedBoundingRect>(task.GetRightNode(), task.GetRightBounds()));

		while (quadStack.Count != 0 && circStack.Count != 0)
		{
			Tuple<QuadEntityDataNode, OrientedBoundingRect> quadInfo = quadStack.Pop();
			Tuple<QuadEntityDataNode, OrientedBoundingRect> rayInfo = circStack.Pop();


			if (task.GetAllowSplit() && OrientedBoundingRect.DoOverlapOrTouch(quadInfo.Item2, rayInfo.Item2) || OrientedBoundingRect.DoOverlap(quadInfo.Item2, rayInfo.Item2))
			{
				if (quadInfo.Item1.elementsOn.Count > 0 && rayInfo.Item1.elementsOn.Count > 0)
				{
					// The current pair is written into the task because the element helpers read
					// nodes and bounds through it. After return, the task holds the last pair
					// tested.
					task.SetLeftNode(quadInfo.Item1);
					task.SetLeftBounds(quadInfo.Item2);
					task.SetRightNode(rayInfo.Item1);
					task.SetRightBounds(rayInfo.Item2);
					// Mesh entities are tested as triangles. Anything else is treated as a
					// polyline whose elements are segment start indices.
					bool leftIsMesh = quadInfo.Item1.root.entity is Mesh;
					bool rightIsMesh = rayInfo.Item1.root.entity is Mesh;
					if (leftIsMesh & rightIsMesh)
					{
						task.GetDepth();
						if (QuadQuadIntersection(task, stepWeight))
							return !task.IsCompleted();
					}
					else if (!leftIsMesh & rightIsMesh)
					{
						// The curve-mesh helper expects the mesh on the left, so a swapped copy of
						// the task is used. Its depth and completion are copied back so that
						// progress and the stop state carry over.
						QuadNodePairTask swappedTask = new QuadNodePairTask(task.GetRightBounds(), task.GetRightNode(), task.GetLeftBounds(), task.GetLeftNode(), task.GetDepth(), task.GetAllowSplit(), task.GetWorkUnit(), task.GetWorker(), task.GetWorkArgs());
						bool swappedHit = CurveQuadIntersection(swappedTask, stepWeight);
						task.SetDepth(swappedTask.GetDepth());
						if (swappedTask.IsCompleted())
							task.SetCompleted(true);
						if (swappedHit)
							return !task.IsCompleted();
					}
					else if (leftIsMesh)
					{
						if (CurveQuadIntersection(task, stepWeight))
							return !task.IsCompleted();
					}
					else if (CurveCurveIntersection(task, stepWeight))
						return !task.IsCompleted();
				}

				// Children are pushed with the stacks' roles swapped, just as in the 3D walk.
				if (quadInfo.Item1.HasChildren)
				{
					for (int i = 0; i < quadInfo.Item1.children.Length; i++)
					{
						QuadEntityDataNode child = quadInfo.Item1.children[i];


						Point2D childBbSW;
						Point2D childBbNE;

						child.GetBoudingBox(out childBbSW, out childBbNE);
						Size2D size = new Size2D(childBbSW, childBbNE);
						OrientedBoundingRect obrChild = new OrientedBoundingRect(childBbSW, size.X, size.Y);

						obrChild.AccumulateTransformation(quadInfo.Item2.AccumulatedTransformation);

						circStack.Push(new Tuple<QuadEntityDataNode, OrientedBoundingRect>(child, obrChild));
						quadStack.Push(rayInfo);
					}

				}

				if (rayInfo.Item1.HasChildren)
				{
					for (int i = 0; i < rayInfo.Item1.children.Length; i++)
					{
						QuadEntityDataNode child = rayInfo.Item1.children[i];
						Point2D childBbSW;
						Point2D childBbNE;

						child.GetBoudingBox(out childBbSW, out childBbNE);
						Size2D size = new Size2D(childBbSW, childBbNE);
						OrientedBoundingRect obrChild = new OrientedBoundingRect(childBbSW, size.X, size.Y);

						obrChild.AccumulateTransformation(rayInfo.Item2.AccumulatedTransformation);

						circStack.Push(new Tuple<QuadEntityDataNode, OrientedBoundingRect>(child, obrChild));
						quadStack.Push(quadInfo);
					}

				}
				// Leaf progress here counts the elementsOn entries of both leaves.
				if (!quadInfo.Item1.HasChildren && !rayInfo.Item1.HasChildren)
				{
					//leaf node intersection

					int totalElem = quadInfo.Item1.elementsOn.Count + rayInfo.Item1.elementsOn.Count;

					ReportProgress(task, false, stepWeight, totalElem);
				}
			} // bb intersection or touch

		}
		return false;
	}

	/// <summary>
	/// Compares every triangle of the left mesh node with every triangle of the right, in 2D. Each
	/// triangle becomes a closed four-point polygon, with its first vertex repeated at the end,
	/// after cloning and applying its node's accumulated transformation.
	/// </summary>
	private static bool QuadQuadIntersection(QuadNodePairTask task, double stepWeight)
	{
		int count = 0;

		foreach (int element1Index in task.GetLeftNode().elementsOn)
		{
			count++;

			Point3D[] vertices1 = task.GetLeftNode().root.entity.Vertices;
			IndexTriangle triangle1 = ((Mesh)task.GetLeftNode().root.entity).Triangles[element1Index];

			Point2D[] polygon1 = new Point2D[] { (Point3D)vertices1[triangle1.V1].Clone(), (Point3D)vertices1[triangle1.V2].Clone(), (Point3D)vertices1[triangle1.V3].Clone(), (Point3D)vertices1[triangle1.V1].Clone() };

			polygon1[0].TransformBy(task.GetLeftBounds().AccumulatedTransformation);
			polygon1[1].TransformBy(task.GetLeftBounds().AccumulatedTransformation);
			polygon1[2].TransformBy(task.GetLeftBounds().AccumulatedTransformation);
			polygon1[3].TransformBy(task.GetLeftBounds().AccumulatedTransformation);

			foreach (int element2Index in task.GetRightNode().elementsOn)
			{
				Point3D[] vertices2 = task.GetRightNode().root.entity.Vertices;
				IndexTriangle triangle2 = ((Mesh)task.GetRightNode().root.entity).Triangles[element2Index];

				Point2D[] polygon2 = new Point2D[] { (Point3D)vertices2[triangle2.V1].Clone(), (Point3D)vertices2[triangle2.V2].Clone(), (Point3D)vertices2[triangle2.V3].Clone(), (Point3D)vertices2[triangle2.V1].Clone() };

				polygon2[0].TransformBy(task.GetRightBounds().AccumulatedTransformation);
				polygon2[1].TransformBy(task.GetRightBounds().AccumulatedTransformation);
				polygon2[2].TransformBy(task.GetRightBounds().AccumulatedTransformation);
				polygon2[3].TransformBy(task.GetRightBounds().AccumulatedTransformation);

				// count is the number of left elements begun so far, so the progress added per
				// pair grows with the outer loop. A stop returns true with the task completed.
				if (ReportProgress(task, true, stepWeight, count))
					return true;

				bool isTouching;
				if (PolygonsOverlap(polygon1, polygon2, out isTouching))
				{
					if (task.GetAllowSplit() || !isTouching)
						return true;
				}
			}
		}
		return false;
	}

	/// <summary>
	/// The left node is a mesh and the right a curve. Each right element index names the segment
	/// from that vertex to the next; for example, element 3 gives vertices 3 and 4.
	/// </summary>
	private static bool CurveQuadIntersection(QuadNodePairTask task, double stepWeight)
	{
		int count = 0;

		foreach (int element1Index in task.GetLeftNode().elementsOn)
		{
			count++;

			Point3D[] vertices1 = task.GetLeftNode().root.entity.Vertices;
			IndexTriangle triangle1 = ((Mesh)task.GetLeftNode().root.entity).Triangles[element1Index];

			Point2D[] polygon = new Point2D[] { (Point3D)vertices1[triangle1.V1].Clone(), (Point3D)vertices1[triangle1.V2].Clone(), (Point3D)vertices1[triangle1.V3].Clone(), (Point3D)vertices1[triangle1.V1].Clone() };

			polygon[0].TransformBy(task.GetLeftBounds().AccumulatedTransformation);
			polygon[1].TransformBy(task.GetLeftBounds().AccumulatedTransformation);
			polygon[2].TransformBy(task.GetLeftBounds().AccumulatedTransformation);
			polygon[3].TransformBy(task.GetLeftBounds().AccumulatedTransformation);

			foreach (int element2Index in task.GetRightNode().elementsOn)
			{
				Point3D[] vertices2 = task.GetRightNode().root.entity.Vertices;
				int nextIndex = element2Index + 1;

				Point2D[] segment = new Point2D[] { (Point3D)vertices2[element2Index].Clone(), (Point3D)vertices2[nextIndex].Clone() };

				segment[0].TransformBy(task.GetRightBounds().AccumulatedTransformation);
				segment[1].TransformBy(task.GetRightBounds().AccumulatedTransformation);

				if (ReportProgress(task, true, stepWeight, count))
					return true;

				bool isTouching;
				if (PolygonSegmentIntersect(polygon, segment, out isTouching))
				{
					if (task.GetAllowSplit() || !isTouching)
						return true;
				}
			}
		}
		return false;
	}

	/// <summary>
	/// Both nodes are curves. Element index i gives the segment from vertex i to vertex i+1, and
	/// every left segment is tested against every right one.
	/// </summary>
	private static bool CurveCurveIntersection(QuadNodePairTask task, double stepWeight)
	{
		int count = 0;

		foreach (int element1Index in task.GetLeftNode().elementsOn)
		{
			count++;

			Point3D[] vertices1 = task.GetLeftNode().root.entity.Vertices;
			int nextIndex1 = element1Index + 1;

			Point2D[] segment1 = new Point2D[] { (Point3D)vertices1[element1Index].Clone(), (Point3D)vertices1[nextIndex1].Clone() };

			segment1[0].TransformBy(task.GetLeftBounds().AccumulatedTransformation);
			segment1[1].TransformBy(task.GetLeftBounds().AccumulatedTransformation);

			foreach (int element2Index in task.GetRightNode().elementsOn)
			{
				Point3D[] vertices2 = task.GetRightNode().root.entity.Vertices;
				int nextIndex2 = element2Index + 1;

				Point2D[] segment2 = new Point2D[] { (Point3D)vertices2[element2Index].Clone(), (Point3D)vertices2[nextIndex2].Clone() };

				segment2[0].TransformBy(task.GetRightBounds().AccumulatedTransformation);
				segment2[1].TransformBy(task.GetRightBounds().AccumulatedTransformation);

				if (ReportProgress(task, true, stepWeight, count))
					return true;

				bool isTouching;
				if (SegmentsIntersect(segment1, segment2, out isTouching))
				{
					if (task.GetAllowSplit() || !isTouching)
						return true;
				}
			}
		}
		return false;
	}

	/// <summary>
	/// Reports overlap without touching when the containment test gives anything but Outside.
	/// Otherwise the pair touches if any of the first three points of either polygon lies on the
	/// other's boundary; the fourth point repeats the first, so it is not tested. The tolerance is
	/// the first polygon's bounding diagonal, read after UpdateBoundingRect.
	/// </summary>
	private static bool PolygonsOverlap(Point2D[] polygonA, Point2D[] polygonB, out bool isTouching)
	{
		isTouching = false;

		Polygon2D first = new Polygon2D(polygonA);
		Polygon2D second = new Polygon2D(polygonB);

		first.UpdateBoundingRect();
		second.UpdateBoundingRect();

		if (first.IsPolygonInside(second, first.Size.Diagonal) != polygonStatusType.Outside)
			return true;

		if (first.IsPointInside(polygonB[0], first.Size.Diagonal) == pointStatusType.OnBoundary ||
			first.IsPointInside(polygonB[1], first.Size.Diagonal) == pointStatusType.OnBoundary ||
			first.IsPointInside(polygonB[2], first.Size.Diagonal) == pointStatusType.OnBoundary ||
			second.IsPointInside(polygonA[0], first.Size.Diagonal) == pointStatusType.OnBoundary ||
			second.IsPointInside(polygonA[1], first.Size.Diagonal) == pointStatusType.OnBoundary ||
			second.IsPointInside(polygonA[2], first.Size.Diagonal) == pointStatusType.OnBoundary)
		{
			isTouching = true;
			return true;
		}

		return false;
	}

	/// <summary>
	/// A crossing with the polygon counts as a full intersection. Failing that, an endpoint on the
	/// polygon's boundary counts as touching, using the polygon's bounding diagonal as tolerance.
	/// </summary>
	private static bool PolygonSegmentIntersect(Point2D[] polygonPoints, Point2D[] segmentPoints, out bool isTouching)
	{
		isTouching = false;

		Polygon2D polygon = new Polygon2D(polygonPoints);
		polygon.UpdateBoundingRect();

		if (polygon.Intersect(new Segment2D(segmentPoints[0], segmentPoints[1])))
			return true;

		pointStatusType startStatus = polygon.IsPointInside(segmentPoints[0], polygon.Size.Diagonal);
		pointStatusType endStatus = polygon.IsPointInside(segmentPoints[1], polygon.Size.Diagonal);

		if (startStatus == pointStatusType.OnBoundary || endStatus == pointStatusType.OnBoundary)
		{
			isTouching = true;
			return true;
		}

		return false;
	}

	/// <summary>
	/// Any intersection returns true. isTouching is set when the common point lies within the first
	/// segment's length of an endpoint of either segment.
	/// </summary>
	private static bool SegmentsIntersect(Point2D[] segmentA, Point2D[] segmentB, out bool isTouching)
	{
		isTouching = false;

		Segment2D first = new Segment2D(segmentA[0], segmentA[1]);
		Segment2D second = new Segment2D(segmentB[0], segmentB[1]);

		Point2D commonPoint;
		if (Segment2D.IntersectionAndT(first, second, out commonPoint))
		{
			if (Point2D.AreEqual(commonPoint, first.P0, first.Length) ||
				Point2D.AreEqual(commonPoint, first.P1, first.Length) ||
				Point2D.AreEqual(commonPoint, second.P0, first.Length) ||
				Point2D.AreEqual(commonPoint, second.P1, first.Length))
			{
				isTouching = true;
			}
			return true;
		}

		return false;
	}

	/// <summary>
	/// Adds count*100/total*stepWeight/total to the task depth, truncated to int, where total is
	/// the element count of both roots. For example, roots of 40 and 60 elements with count 5 and
	/// stepWeight 25 give 500/100 = 5, then times 25 = 125, then over 100 = 1.25, so depth grows by
	/// 1. Depth*100 is reported against totalSteps*100.
	/// </summary>
	protected static bool ReportProgress(QuadNodePairTask task, bool checkCancelled, double stepWeight, int intersectionTestCount)
	{
		double totalElements = task.GetLeftNode().root.elementCount + task.GetRightNode().root.elementCount;
		double step = intersectionTestCount * 100 / totalElements * stepWeight / totalElements;
		task.SetDepth(task.GetDepth() + (int)step);

		// When checking is requested and the work unit replies false, the task is marked completed
		// and true is returned so callers stop. Otherwise progress is also posted through
		// UpdateProgress and false is returned.
		if (checkCancelled && !task.GetWorkUnit().UpdateProgressAndCheckCancelled(task.GetDepth() * 100,
			((CollisionDetection2D)task.GetWorkUnit()).totalSteps * 100, CollisionDetection2D.octreeCollisionText, task.GetWorker(), task.GetWorkArgs(), false))
		{
			task.SetCompleted(true);
			return true;
		}

		task.GetWorkUnit().UpdateProgress(task.GetDepth() * 100,
			((CollisionDetection2D)task.GetWorkUnit()).totalSteps * 100, CollisionDetection2D.octreeCollisionText, task.GetWorker(), false);
		return false;
	}
}
