/*
 * Builds a two-dimensional Delaunay triangulation, Bowyer–Watson style, on points snapped to an
 * integer grid, and turns it into a Mesh. When contours are given, the outer loop is forced
 * counterclockwise and the holes clockwise, then ear-clipped to give a starting triangulation, and
 * the free points that fall inside the loops are inserted into it. Without contours, two triangles
 * covering a square around all points are the start; they are stripped afterwards together with
 * their four corner vertices. Each insertion removes every triangle whose circumcircle holds the
 * point while collecting the cavity's border, puts back removed triangles lying on the wrong side
 * of the point, and fans new counterclockwise triangles from the border to the point. The vertices
 * and adjacency lists run in parallel by vertex index, and a constructor must fill vertices before
 * DoWork or Triangulate runs.
 */
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using System;
using System.Collections.Generic;
using System.ComponentModel;


namespace devDept.Eyeshot.Triangulation
{
	/// <summary>This class performs Delaunay triangulation over a working unit.</summary>
	/// <remarks>Triangulate method must be called in BackgroundWorker.DoWork event.</remarks>
	[ObsoleteAttribute("Delaunay class is deprecated, please use UtilityEx.Triangulate() method instead.", false)]
	public class Delaunay : WorkUnit
	{
		#region Nested Types

		/// <summary>
		/// Triangle by vertex indices, with a flag marking triangles already reached by the cavity
		/// search of the current insertion.
		/// </summary>
		protected class DelaunayTriangle : IndexTriangle
		{
			/// <summary>
			/// Set by VisitTriangle and FlipTriangle so a triangle is tested once per insertion;
			/// ProcessTriangulation clears it on every triangle before the next point.
			/// </summary>
			public bool visited;

			public DelaunayTriangle(int v1, int v2, int v3) : base(v1, v2, v3) { }

			/// <summary>
			/// Index 0 gives V1 and 1 gives V2; any other value, including negatives, gives V3.
			/// </summary>
			public int this[int i]
			{
				get
				{
					switch (i)
					{
						case 0:
							return V1;
						case 1:
							return V2;
						default:
							return V3;
					}
				}
			}
		}

		/// <summary>
		/// Directed border edge of the cavity, remembering the removed triangle it came from so
		/// RestoreBorderTriangles can re-insert that triangle.
		/// </summary>
		private sealed class EdgeRecord : IndexLine
		{
			/// <summary>
			/// For edges of the collinear neighbour in FlipTriangle this holds the triangle being
			/// flipped, not the neighbour.
			/// </summary>
			public DelaunayTriangle Triangle;

			public EdgeRecord(int v1, int v2, DelaunayTriangle triangle) : base(v1, v2)
			{
				this.Triangle = triangle;
			}

			public override string ToString()
			{
				return String.Format("p {0} -  t {1}", base.ToString(), Triangle.ToString());
			}
		}

		#endregion

		#region Fields

		/// <summary>This list stores all the points defined in the input, plus the BowyerWatson points,
		/// plus the points obtained through the triangulation process.</summary>
		/// <remarks>Must use List type otherwise order is lost.</remarks>
		internal List<ContourNode> vertices;

		/// <summary>This list stores Delaunay triangles during the triangulation process.</summary>
		/// <remarks>Must use LinkList type to make use of fast add and remove direct-indexed elements.</remarks>
		protected LinkedList<DelaunayTriangle> triangles;

		/// <summary>Given an Index-based Delaunay point, this storage returns all the triangles the point belongs to.</summary>
		protected List<LinkedList<LinkedListNode<DelaunayTriangle>>> adjacency;

		/// <summary>This field stores a set of loops defining the closed boundaries.</summary>
		protected IList<Point3D>[] loops;

		/// <summary>Stores the result.</summary>
		private Mesh result;

		/// <summary>Bounding Box origin.</summary>
		protected Point3D brMin;

		/// <summary>Bounding Box size.</summary>
		protected Size2D brRange;

		/// <summary>Result mesh type</summary>
		private Mesh.natureType outputType;

		/// <summary>Triangulation process status text.</summary>
		string triangulatingText = "Triangulating...";

		/// <summary>Size of the grid in which Delaunay points should snap for performance.</summary>
		/// <remarks>Default value represents the hash over width and height of the bounding box.
		/// Value can be decreased for faster (but less accurate) triangulation.</remarks>
		protected int gridSize = (int)Math.Pow(2, 20);

		#endregion

		#region Constructors

		/// <summary>Parameterless constructor is required for serialization.</summary>
		protected Delaunay()
		{
			OutputType = Mesh.natureType.Plain;
		}

		/// <summary>Constructor over arbitrary outer and inner contour(s).</summary>
		public Delaunay(IList<Point3D> outer, IList<IList<Point3D>> inners) : this(null /* points */, outer, inners, null /* internals */) { }

		/// <summary>Constructor over arbitrary points set, outer and inner contour(s).</summary>
		public Delaunay(IList<Point3D> points, IList<Point3D> outer, IList<IList<Point3D>> inners)
		{
			// checkDir is true, so outer and inner loops are reoriented before ear clipping.
			ProcessContours(points, outer, inners, null /* internals */, true);
			OutputType = Mesh.natureType.Plain;
		}

		/// <summary>Constructor over arbitrary points set, outer and inner contour(s).</summary>
		public Delaunay(IList<Point3D> points, IList<Point3D> outer, IList<IList<Point3D>> inners, IList<IList<Point3D>> internals)
		{
			ProcessContours(points, outer, inners, internals, true);
			OutputType = Mesh.natureType.Plain;
		}

		/// <summary>
		/// Only vertices are set here; triangles and adjacency stay null, which makes
		/// TriangulateInternal build the covering square and its corner vertices.
		/// </summary>
		public Delaunay(IList<Point3D> points)
		{
			Point3D min, max;
			Utility.ComputeBoundingBox(points, out min, out max);
			InitBoundingSquare(min, max);

			vertices = new List<ContourNode>(points.Count);
			for (int i = 0; i < points.Count; i++)
			{
				// Each point is snapped into the grid described by the bounding square and
				// gridSize; X and Y of a ContourNode are the grid coordinates used by every
				// geometric test below.
				ContourNode p =  new ContourNode(points[i], brMin, brRange, gridSize);
				vertices.Add(p);
			}
			OutputType = Mesh.natureType.Plain;
		}

		#endregion

		#region Properties

		/// <summary>Gets/sets the Triangulating status text.</summary>
		public string TriangulatingText
		{
			get { return triangulatingText; }
			set { triangulatingText = value; }
		}

		/// <summary>Gets the result mesh.</summary>
		public Mesh Result
		{
			get { return result; }
		}

		/// <summary>Gets/Sets the type of mesh that the triangulation should generate.</summary>
		public Mesh.natureType OutputType
		{
			get { return outputType; }
			set { outputType = value; }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Replaces the box with a square centred on it whose side is 5% larger than the longer box
		/// side. Example: min (0,0), max (10,4) gives range 10 by 4, centre (5,2), side 10.5, so
		/// brMin becomes (-0.25,-3.25) and brRange 10.5 by 10.5.
		/// </summary>
		private void InitBoundingSquare(Point3D min, Point3D max)
		{
			brRange = new Size2D(min, max);

			brMin = (Point3D)min.Clone();
			Point3D center = new Point3D(brMin.X + brRange.X / 2.0, brMin.Y + brRange.Y / 2.0);

			// The extra 5% keeps every input point strictly inside the square on both axes.
			double sidelength = 1.05 * brRange.Max;
			Point3D ptMin = new Point3D(center.X - sidelength / 2.0, center.Y - sidelength / 2.0);

			brMin = ptMin;
			brRange.X = brRange.Y = sidelength;
		}

		/// <summary>Used internally.</summary>
		protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			// Result stays null when the run is cancelled, because Triangulate returns null in
			// that case.
			result = Triangulate(worker, doWorkEventArgs);
		}

		/// <summary>Prepares the points and the initial triangles from the given contours.</summary>
		/// <remarks>User must ensure that points and outers belong to the same plane.</remarks>
		/// <param name="outer">External contour.</param>
		protected void ProcessContours(IList<Point3D> points, IList<Point3D> outer, IList<IList<Point3D>> inners, IList<IList<Point3D>> internals, bool checkDir)
		{
			// At least one source of points is needed, since the bounding square comes from outer
			// or else from points.
			if (outer == null && points == null)
				throw new ArgumentException("'points' and 'outer' cannot be null at the same time");

			vertices = new List<ContourNode>();
			adjacency = new List<LinkedList<LinkedListNode<DelaunayTriangle>>>();

			int current;
			//
			// Elaborates contours.
			//
			if (outer != null)
			{
				// Running point index shared by the outer and all inner loops. Example: an outer
				// of 4 points and one inner of 3 get indices 0..3 and 4..6.
				int pti = 0;

				// These nodes only feed the ear clipper; vertices is filled later from the ear
				// clipper's output points.
				ContourNode[] outerNodes = new ContourNode[outer.Count];

				Point3D min, max;
				Utility.ComputeBoundingBox(outer, out min, out max);
				InitBoundingSquare(min, max);

				// Outer loops given clockwise are copied reversed, so the ear clipper always
				// receives a counterclockwise outer.
				if (checkDir && Utility.IsOrientedClockwise(outer))
				{
					Point3D[] reverseOuter = new Point3D[outer.Count];
					outer.CopyTo(reverseOuter, 0);
					Array.Reverse(reverseOuter);
					outer = reverseOuter;
				}

				// Slot 0 holds the outer loop and slots 1..n the inner loops, for the even-odd
				// test in IsInsideLoops.
				loops = new IList<Point3D>[1 + (inners != null ? inners.Count : 0)];

				loops[0] = outer;

				vertices.Capacity += outer.Count;
				for (current = 0; current < outer.Count; current++)
				{
					ContourNode pg = new ContourNode(outer[current], brMin, brRange, gridSize);
					pg.ptIndex = pti++;
					outerNodes[current] = pg;
				}

				List<ContourNode[]> innerNodes = new List<ContourNode[]>();
				if (inners != null)
				{
					int j;
					for (current = 0; current < inners.Count; current++)
					{
						IList<Point3D> inner = inners[current];

						vertices.Capacity += inner.Count;
						// Stored before the reversal below, so loops keeps each inner loop in the
						// order it was given.
						loops[current+1] = inner;

						// Inner loops are reversed to clockwise when needed, the opposite of the
						// outer loop.
						if (checkDir && !Utility.IsOrientedClockwise(inner))
						{
							Point3D[] reverseInner = new Point3D[inner.Count];
							inner.CopyTo(reverseInner, 0);
							Array.Reverse(reverseInner);
							inner = reverseInner;
						}

						// j is the slot of the array added next, so nodes of this inner loop go
						// into their own array.
						j = innerNodes.Count;
						innerNodes.Add(new ContourNode[inners[current].Count]);

						int t;
						for (t = 0; t < inner.Count; t++)
						{
							ContourNode pg = new ContourNode(inner[t], brMin, brRange, gridSize);
							pg.ptIndex = pti++;
							innerNodes[j][t] = pg;
						}
					}
				}

				triangles = new LinkedList<DelaunayTriangle>();

				// Collinear points are kept, so every contour point can appear in the starting
				// triangulation.
				EarClipping ecDataStructure = new EarClipping(outerNodes, innerNodes.ToArray(), /* removeCollinears */ false);
				Point2D[] pa;
				IndexTriangle[] ita;
				ecDataStructure.Triangulate(out pa, out ita);

				// vertices is still empty here, so index i in pa becomes vertex index i and the
				// indices in ita can be used unchanged; each vertex gets its own adjacency list.
				foreach (Point2D pt2D in pa)
				{
					ContourNode p = new ContourNode((Point3D) pt2D, brMin, brRange, gridSize);
					vertices.Add(p);
					adjacency.Add(new LinkedList<LinkedListNode<DelaunayTriangle>>());
				}

				// Each starting triangle is registered once in triangles and once in the adjacency
				// list of each of its three vertices.
				foreach (IndexTriangle it in ita)
				{
					DelaunayTriangle temp = new DelaunayTriangle(it.V1, it.V2, it.V3);
					LinkedListNode<DelaunayTriangle> tempNode = triangles.AddLast(temp);
					adjacency[it.V1].AddLast(tempNode);
					adjacency[it.V2].AddLast(tempNode);
					adjacency[it.V3].AddLast(tempNode);
				}
			}

			// requested Delaunay points
			Point3D pt;
			if (internals != null)
			{
				if (outer == null)
				{
					// With no outer loop, points is known to be non-null from the check above, so
					// it supplies the bounding square.
					Point3D min, max;
					Utility.ComputeBoundingBox(points, out min, out max);
					InitBoundingSquare(min, max);
				}

				foreach (IList<Point3D> oneInternal in internals)
				{
					for (current = 0; current < oneInternal.Count; current++)
					{
						pt = oneInternal[current];
						// loops is null when no outer loop was given, so every point is accepted.
						if (loops != null)
						{ // filters internal points
							if (IsInsideLoops(pt))
							{ // point inside
								ContourNode p = new ContourNode(pt, brMin, brRange, gridSize);
								vertices.Add(p);
								adjacency.Add(new LinkedList<LinkedListNode<DelaunayTriangle>>());
							}
						}
						else
						{
							ContourNode p = new ContourNode(pt, brMin, brRange, gridSize);
							vertices.Add(p);
							adjacency.Add(new LinkedList<LinkedListNode<DelaunayTriangle>>());
						}
					}
				}
			}

			if (points != null)
			{
				// The bounding square is built only once: from outer when present, otherwise from
				// points before the internals are read.
				if (outer == null && internals == null)
				{
					Point3D min, max;
					Utility.ComputeBoundingBox(points, out min, out max);
					InitBoundingSquare(min, max);
				}

				vertices.Capacity += points.Count;
				int c;
				for (c = 0; c < points.Count; c++)
				{
					pt = points[c];
					if (loops != null)
					{ // filters internal points
						if (IsInsideLoops(pt))
						{ // point inside
							ContourNode p = new ContourNode(pt, brMin, brRange, gridSize);
							vertices.Add(p);
							adjacency.Add(new LinkedList<LinkedListNode<DelaunayTriangle>>());
						}
					}
					else
					{
						ContourNode p = new ContourNode(pt, brMin, brRange, gridSize);
						vertices.Add(p);
						adjacency.Add(new LinkedList<LinkedListNode<DelaunayTriangle>>());
					}
				}
			}
		}

		/// <summary>Performs the triangulation process to obtain generated points and triangles, both as index arrays.</summary>
		public virtual void Triangulate(out Point3D[] ecVertices, out IndexTriangle[] ecTriangles)
		{
			// Runs without a worker; both outputs share vertex indexing, so each triangle refers
			// to positions in ecVertices.
			TriangulateInternal(null, null);

			ecVertices = new Point3D[vertices.Count];
			int p;
			for (p = 0; p < vertices.Count; p++)
			{
				ecVertices[p] = (Point3D)vertices[p].point;
			}

			// converts triangles
			ecTriangles = new IndexTriangle[triangles.Count];
			int t = 0;

			// Walks the linked list from its head and copies each triangle; an empty list leaves
			// the array empty.
			if (triangles.First != null)
			{
				LinkedListNode<DelaunayTriangle> tempNode = triangles.First;
				do
				{
					DelaunayTriangle temp = tempNode.Value;
					ecTriangles[t++] = new IndexTriangle(temp.V1, temp.V2, temp.V3);
					tempNode = tempNode.Next;
				} while (tempNode != null);
			}
		}

		/// <summary>Performs the triangulation process and produces result.</summary>
		protected virtual Mesh Triangulate(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			// A false result means the worker cancelled the run, and no mesh is produced.
			if (TriangulateInternal(worker, doWorkEventArgs)) // only if completed
				return MakeMesh();

			return null;
		}

		/// <summary>Creates a mesh given output type, computed internal points and triangles.</summary>
		protected Mesh MakeMesh()
		{
			Mesh m = new Mesh();
			m._meshNature = OutputType;

			// Only the first vertex is checked: if the requested nature builds PointRGB vertices,
			// the input points must already be PointRGB.
			if (UtilityEx.CreateVertexForNature(OutputType, 0d, 0d, 0d) is PointRGB && !(vertices[0].point is PointRGB))
				throw new EyeshotException("OutputType needs input and output values are PointRGB, while input type is incompatible.");

			m.Vertices = new Point3D[vertices.Count];

			int v;
			for (v = 0; v < vertices.Count; v++)
			{
				m.Vertices[v] = (Point3D)vertices[v].point;
			}

			m.Triangles = new IndexTriangle[triangles.Count];

			LinkedListNode<DelaunayTriangle> tempNode;
			DelaunayTriangle temp;

			int t = 0;
			if (triangles.First != null)
			{
				tempNode = triangles.First;
				do
				{
					temp = tempNode.Value;
					// The triangle kind is chosen by OutputType while the indices are copied
					// unchanged.
					m.Triangles[t++] = UtilityEx.CreateTriangleWithVertices(OutputType, temp.V1, temp.V2, temp.V3);
					tempNode = tempNode.Next;
				} while (tempNode != null);
			}

			return m;
		}

		protected bool TriangulateInternal(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			// Index of the last vertex before the corners are added. Example: 10 vertices give 9,
			// and the corners take 10 to 13.
			int initialSize = vertices.Count - 1;

			// triangles is null only when no ear-clipped contour was given, so only then is a
			// covering square needed.
			bool createdBounds = triangles == null;

			if (createdBounds)
			{
				triangles = new LinkedList<DelaunayTriangle>();

				// The four corners sit on the grid limits 0 and gridSize, counterclockwise from
				// the origin, so they enclose every snapped point.
				vertices.Add(new ContourNode(0, 0, brMin, brRange, gridSize));
				vertices.Add(new ContourNode(gridSize, 0, brMin, brRange, gridSize));
				vertices.Add(new ContourNode(gridSize, gridSize, brMin, brRange, gridSize));
				vertices.Add(new ContourNode(0, gridSize, brMin, brRange, gridSize));

				adjacency = new List<LinkedList<LinkedListNode<DelaunayTriangle>>>();
				int c;
				// Adjacency is rebuilt for every vertex, corners included, since no vertex has
				// triangles yet.
				for (c = 0; c < vertices.Count; c++)
				{
					adjacency.Add(new LinkedList<LinkedListNode<DelaunayTriangle>>());
				}

				LinkedListNode<DelaunayTriangle> t1, t2;
				// Both triangles are counterclockwise: with corners (0,0), (g,0), (g,g)
				// ComputeSignedArea gives g·g, which is positive.
				DelaunayTriangle temp = new DelaunayTriangle(initialSize + 1, initialSize + 2, initialSize + 3);
				t1 = triangles.AddLast(temp);
				adjacency[initialSize + 1].AddLast(t1);
				adjacency[initialSize + 2].AddLast(t1);
				adjacency[initialSize + 3].AddLast(t1);

				temp = new DelaunayTriangle(initialSize + 1, initialSize + 3, initialSize + 4);
				t2 = triangles.AddLast(temp);
				adjacency[initialSize + 1].AddLast(t2);
				adjacency[initialSize + 3].AddLast(t2);
				adjacency[initialSize + 4].AddLast(t2);
			}

			// With corners, only the original vertices are inserted; otherwise every vertex is
			// visited and those already in the ear-clipped mesh are skipped.
			if (ProcessTriangulation(0, createdBounds ? 1 + initialSize : vertices.Count, triangulatingText, true, worker, doWorkEventArgs))
			{
				if (createdBounds)
				{
					LinkedListNode<DelaunayTriangle> tempNode = triangles.First;
					DelaunayTriangle temp;
					do
					{
						temp = tempNode.Value;
						LinkedListNode<DelaunayTriangle> tempNext = tempNode.Next;
						// Any triangle that uses a corner index lies partly outside the input hull
						// and is removed.
						if (temp.V1 > initialSize || temp.V2 > initialSize || temp.V3 > initialSize)
						{
							triangles.Remove(tempNode);
							adjacency[temp.V1].Remove(tempNode);
							adjacency[temp.V2].Remove(tempNode);
							adjacency[temp.V3].Remove(tempNode);
						}
						tempNode = tempNext;
					} while (tempNode != null);

					// The corners are the last four entries, so removing them leaves the indices
					// of all other vertices unchanged.
					vertices.RemoveRange(vertices.Count - 4, 4);
					adjacency.RemoveRange(adjacency.Count - 4, 4);
				}

				return true;
			}

			return false;
		}

		/// <summary>Processes triangulation of points based on current triangles, hole loops and Bowyer Watson points.</summary>
		protected bool ProcessTriangulation(int startFrom, int endAt, string title, bool checkInside, BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			int current;

			LinkedListNode<DelaunayTriangle> tempNode;

			LinkedList<IndexLine> border = new LinkedList<IndexLine>();
			for (current = startFrom; current < endAt; current++)
			{
				border.Clear();

				// A vertex that already has triangles, such as an ear-clipped contour point, is
				// already part of the mesh.
				if (adjacency[current].Count <= 0)
				{
					ContourNode p = vertices[current];
					long pX = p.X;
					long pY = p.Y;
					// A point snapped to the same grid cell as an earlier vertex is skipped and
					// stays in vertices with no triangles.
					if (!IsDuplicate(p, current))
					{ // point not yet processed.
						tempNode = triangles.First;

						// Linear search for the first triangle whose circumcircle holds the point;
						// that triangle seeds the cavity.
						do
						{
							DelaunayTriangle temp = tempNode.Value;
							ContourNode v1 = vertices[temp.V1];
							ContourNode v2 = vertices[temp.V2];
							ContourNode v3 = vertices[temp.V3];

							if (IsInCircle(pX, pY, v1.X, v1.Y, v2.X, v2.Y, v3.X, v3.Y))
							{
								// FlipTriangle spreads the removal through neighbouring triangles
								// and fills border with the cavity's directed outline.
								FlipTriangle(pX, pY, border, tempNode, 0, current);
								break;
							}

							tempNode = tempNode.Next;
						} while (tempNode != null);

						// The flags are reset before the repair so the next insertion starts with
						// every triangle unvisited.
						foreach (DelaunayTriangle temp in triangles)
						{
							temp.visited = false;
						}

						// Repair comes before fanning, so only border edges that see the point on
						// their inner side remain to be connected.
						RestoreBorderTriangles(pX, pY, border);
						ConnectBorderToPoint(current, border, checkInside);

						// Progress is counted from startFrom; a false return stops the loop and
						// leaves the triangulation partly built.
						if (!UpdateProgressAndCheckCancelled(current - startFrom, vertices.Count - startFrom, title, worker, doWorkEventArgs, false))
							return false;
					}
				}
			}
			UpdateProgressTo100(title, worker);
			return true;
		}

		/// <summary>
		/// Compares grid coordinates against all vertices with a lower index, so the first of
		/// several equal points is the one kept.
		/// </summary>
		private bool IsDuplicate(ContourNode p, int other)
		{
			int j;
			for (j = 0; j < other; j++)
			{
				ContourNode c = vertices[j];
				if (p.X == c.X && p.Y == c.Y)
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// Puts back removed triangles whose border edge has the point on the wrong side, repeating
		/// passes until a pass restores nothing.
		/// </summary>
		private void RestoreBorderTriangles(long p0x, long p0y, LinkedList<IndexLine> border)
		{
			EdgeRecord iit;
			LinkedListNode<IndexLine> found;
			DelaunayTriangle temp;

			LinkedListNode<IndexLine> temp2;

			List<IndexLine> edges = new List<IndexLine>();

			bool internalChange;
			do
			{
				internalChange = false;

				temp2 = border.First;

				if (temp2 == null)
				{
					return;
				}

				do
				{
					iit = (EdgeRecord)temp2.Value;

					Segment2D line = new Segment2D(new Point2D(vertices[iit.V1].X, vertices[iit.V1].Y), new Point2D(vertices[iit.V2].X, vertices[iit.V2].Y));
					Point2D lineOrigin = new Point2D(p0x, p0y);
					double distanceToPoint = line.Project(lineOrigin);

					Vector2D vToPoint = Vector2D.Subtract(line.PointAt(distanceToPoint), lineOrigin);
					Vector2D vLine = Vector2D.Subtract(line.P1, line.P0);

					vToPoint.Normalize();
					vLine.Normalize();

					// PerpDotProduct of the point-to-edge vector and the edge direction is
					// negative when the point lies right of the directed edge. Example: edge
					// (0,0)→(1,0) and point (0.5,-1) give (0,1) and (1,0), so 0·0 − 1·1 = −1 and
					// the triangle is restored.
					if (Vector2D.PerpDotProduct(vToPoint, vLine) < 0 || SharesReversedEdge(iit.Triangle, edges))
					{
						internalChange = true;
						temp = iit.Triangle;
						// The restored triangle's edges are recorded so any removed neighbour
						// across a reversed copy of them is restored too.
						edges.Add(new IndexLine(temp.V1, temp.V2));
						edges.Add(new IndexLine(temp.V2, temp.V3));
						edges.Add(new IndexLine(temp.V3, temp.V1));

						// The triangle goes back into triangles and the three adjacency lists, so
						// later searches see it again.
						LinkedListNode<DelaunayTriangle> added = triangles.AddLast(temp);
						adjacency[iit.Triangle.V1].AddLast(added);
						adjacency[iit.Triangle.V2].AddLast(added);
						adjacency[iit.Triangle.V3].AddLast(added);

						iit.Triangle.visited = false;

						// Its own edges are taken out of the border, since the border now runs
						// around it.
						found = border.Find(new IndexLine(iit.Triangle.V1, iit.Triangle.V2));
						if (found != null)
							border.Remove(found);
						found = border.Find(new IndexLine(iit.Triangle.V2, iit.Triangle.V3));
						if (found != null)
							border.Remove(found);
						found = border.Find(new IndexLine(iit.Triangle.V3, iit.Triangle.V1));
						if (found != null)
							border.Remove(found);
					}

					temp2 = temp2.Next;
				} while (temp2 != null);

			} while (internalChange);
		}

		/// <summary>Checks whether the triangle shares an edge, in reverse direction, with one of the given edges.</summary>
		private bool SharesReversedEdge(DelaunayTriangle p, List<IndexLine> edges)
		{
			// Each test matches one triangle edge, V1→V2, V2→V3 or V3→V1, against a recorded edge
			// running the opposite way.
			int c;
			for (c = 0; c < edges.Count; c++)
			{
				IndexLine current = edges[c];
				if (current.V1 == p.V2 && current.V2 == p.V1)
				{
					return true;
				}
				if (current.V1 == p.V3 && current.V2 == p.V2)
				{
					return true;
				}
				if (current.V1 == p.V1 && current.V2 == p.V3)
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>Create new triangles connecting border lines to the point.</summary>
		private void ConnectBorderToPoint(int p, LinkedList<IndexLine> border, bool checkInside)
		{
			foreach (IndexLine current in border)
			{
				DelaunayTriangle newTriangle = new DelaunayTriangle(current.V1, current.V2, p);
				// Only counterclockwise triangles are kept; an edge collinear with the point gives
				// zero area and creates nothing.
				if (ComputeSignedArea(newTriangle) > 0)
				{
					
					LinkedListNode<DelaunayTriangle> tempNode = triangles.AddLast(newTriangle);
					adjacency[current.V1].AddLast(tempNode);
					adjacency[current.V2].AddLast(tempNode);
					adjacency[p].AddLast(tempNode);
				}
			}
		}

		/// <summary>Twice the signed area of the triangle.</summary>
		private double ComputeSignedArea(IndexTriangle t)
		{
			double s1x = vertices[t.V1].X;
			double s1y = vertices[t.V1].Y;

			double s2x = vertices[t.V2].X;
			double s2y = vertices[t.V2].Y;

			double s3x = vertices[t.V3].X;
			double s3y = vertices[t.V3].Y;

			// Positive for counterclockwise order. Example: (0,0), (4,0), (0,4) gives 0·(0−4) +
			// 4·(4−0) + 0·(0−0) = 16, twice the area 8.
			return s1x * (s2y - s3y) + s2x * (s3y - s1y) + s3x * (s1y - s2y);
		}

		/// <summary>Marks the triangle as visited and removes it when the point lies in its circumcircle.</summary>
		private void VisitTriangle(long px, long py, LinkedList<IndexLine> line, LinkedListNode<DelaunayTriangle> tempNode, int deep, int newPoint)
		{
			// The flag is set before the test, so a triangle whose circumcircle does not hold the
			// point is not tested again during this insertion.
			DelaunayTriangle t = tempNode.Value;
			t.visited = true;

			ContourNode v1 = vertices[t.V1];
			ContourNode v2 = vertices[t.V2];
			ContourNode v3 = vertices[t.V3];
			if (IsInCircle(px, py, v1.X, v1.Y, v2.X, v2.Y, v3.X, v3.Y))
			{
				FlipTriangle(px, py, line, tempNode, deep, newPoint);
			}
		}

		/// <summary>Search a triangle that share a line with input triangle.</summary>
		private DelaunayTriangle FindAdjacentTriangle(int p0, int p1, int other)
		{
			// Scans the triangles around p0 and then around p1 for one holding both and not other;
			// null means the edge has no neighbour on that side.
			foreach (LinkedListNode<DelaunayTriangle> current in adjacency[p0])
			{
				DelaunayTriangle temp = current.Value;
				if (temp.V1 == p1 || temp.V2 == p1 || temp.V3 == p1)
				{
					if (temp.V1 != other && temp.V2 != other && temp.V3 != other)
					{
						return temp;
					}
				}
			}
			foreach (LinkedListNode<DelaunayTriangle> current in adjacency[p1])
			{
				DelaunayTriangle temp = current.Value;
				if (temp.V1 == p0 || temp.V2 == p0 || temp.V3 == p0)
				{
					if (temp.V1 != other && temp.V2 != other && temp.V3 != other)
					{
						return temp;
					}
				}
			}

			return null;
		}

		/// <summary>Triangle Flipping Procedure.</summary>
		private void FlipTriangle(long px, long py, LinkedList<IndexLine> line, LinkedListNode<DelaunayTriangle> tempNode, int deep, int newPoint)
		{
			// Removes a triangle whose circumcircle holds the point, adds its edges to the border
			// list and recurses into triangles around its vertices.
			DelaunayTriangle currentTriangle = tempNode.Value;
			currentTriangle.visited = true;

			DelaunayTriangle v12Other = null;

			// Candidate fan triangles from each edge to the new point; their signed areas tell
			// which side of each edge the point lies on.
			DelaunayTriangle newTriangle1 = new DelaunayTriangle(currentTriangle.V1, currentTriangle.V2, newPoint);
			DelaunayTriangle newTriangle2 = new DelaunayTriangle(currentTriangle.V2, currentTriangle.V3, newPoint);
			DelaunayTriangle newTriangle3 = new DelaunayTriangle(currentTriangle.V3, currentTriangle.V1, newPoint);

			double i1 = ComputeSignedArea(newTriangle1);
			double i2 = ComputeSignedArea(newTriangle2);
			double i3 = ComputeSignedArea(newTriangle3);

			double i4 = 0;

			// Zero area means the point lies on the line of edge V1→V2; the neighbour across it is
			// then taken into the removal and the candidates are rebuilt around its far vertex p.
			if (i1 == 0)
			{
				v12Other = FindAdjacentTriangle(currentTriangle.V1, currentTriangle.V2, currentTriangle.V3);
				if (v12Other != null)
				{
					int p;
					if (v12Other.V1 != currentTriangle.V1 && v12Other.V1 != currentTriangle.V2)
						p = v12Other.V1;
					else if (v12Other.V2 != currentTriangle.V1 && v12Other.V2 != currentTriangle.V2)
						p = v12Other.V2;
					else
						p = v12Other.V3;

					newTriangle1 = new DelaunayTriangle(newPoint, currentTriangle.V1, p);
					i1 = ComputeSignedArea(newTriangle1);
					
					newTriangle3 = new DelaunayTriangle(newPoint, p, currentTriangle.V2);
					i4 = ComputeSignedArea(newTriangle3);
				}
			}

			if (i2 == 0)
			{
				v12Other = FindAdjacentTriangle(currentTriangle.V2, currentTriangle.V3, currentTriangle.V1);
				if (v12Other != null)
				{
					int p;
					if (v12Other.V1 != currentTriangle.V2 && v12Other.V1 != currentTriangle.V3)
						p = v12Other.V1;
					else if (v12Other.V2 != currentTriangle.V2 && v12Other.V2 != currentTriangle.V3)
						p = v12Other.V2;
					else
						p = v12Other.V3;

					newTriangle2 = new DelaunayTriangle(newPoint, currentTriangle.V2, p);
					i2 = ComputeSignedArea(newTriangle2);
					
					newTriangle3 = new DelaunayTriangle(newPoint, p, currentTriangle.V3);
					i4 = ComputeSignedArea(newTriangle3);
				}
			}

			if (i3 == 0)
			{
				v12Other = FindAdjacentTriangle(currentTriangle.V3, currentTriangle.V1, currentTriangle.V2);
				if (v12Other != null)
				{
					int p;
					if (v12Other.V1 != currentTriangle.V3 && v12Other.V1 != currentTriangle.V1)
						p = v12Other.V1;
					else if (v12Other.V2 != currentTriangle.V3 && v12Other.V2 != currentTriangle.V1)
						p = v12Other.V2;
					else
						p = v12Other.V3;

					newTriangle3 = new DelaunayTriangle(newPoint, currentTriangle.V3, p);
					i3 = ComputeSignedArea(newTriangle3);
					
					newTriangle1 = new DelaunayTriangle(newPoint, p, currentTriangle.V1);
					i4 = ComputeSignedArea(newTriangle1);
				}
			}

			double si1 = Math.Sign(i1);
			double si2 = Math.Sign(i2);
			double si3 = Math.Sign(i3);
			double si4 = Math.Sign(i4);

			// Signs are −1, 0 or 1, and i4 is 0 unless a collinear edge was found. Removal is
			// skipped only below −2, e.g. all three fan areas negative with i4 zero sums to −3.
			if (si1 + si2 + si3 + si4 >= -2)
			{
				LinkedListNode<IndexLine> found;
				// Each edge is toggled: a match for the reversed edge is dropped, otherwise the
				// edge is appended. An edge shared by two removed triangles thus drops out,
				// leaving the cavity's outline.
				found = line.Find(new IndexLine(currentTriangle.V2, currentTriangle.V1));
				if (found != null)
				{
					line.Remove(found);
				}
				else
					line.AddLast(new EdgeRecord(currentTriangle.V1, currentTriangle.V2, currentTriangle));

				found = line.Find(new IndexLine(currentTriangle.V3, currentTriangle.V2));
				if (found != null)
				{
					line.Remove(found);
				}
				else
					line.AddLast(new EdgeRecord(currentTriangle.V2, currentTriangle.V3, currentTriangle));

				found = line.Find(new IndexLine(currentTriangle.V1, currentTriangle.V3));
				if (found != null)
				{
					line.Remove(found);
				}
				else
					line.AddLast(new EdgeRecord(currentTriangle.V3, currentTriangle.V1, currentTriangle));
				
				// Removing by node unlinks the triangle without searching the list.
				triangles.Remove(tempNode);
				
				// The collinear neighbour is removed as well, and its edges are toggled the same
				// way.
				if (v12Other != null)
				{
					found = line.Find(new IndexLine(v12Other.V2, v12Other.V1));
					if (found != null)
					{
						line.Remove(found);
					}
					else
						line.AddLast(new EdgeRecord(v12Other.V1, v12Other.V2, currentTriangle));

					found = line.Find(new IndexLine(v12Other.V3, v12Other.V2));
					if (found != null)
					{
						line.Remove(found);
					}
					else
						line.AddLast(new EdgeRecord(v12Other.V2, v12Other.V3, currentTriangle));

					found = line.Find(new IndexLine(v12Other.V1, v12Other.V3));
					if (found != null)
					{
						line.Remove(found);
					}
					else
						line.AddLast(new EdgeRecord(v12Other.V3, v12Other.V1, currentTriangle));

					// Only the triangle value is known here, so its list node must be searched for
					// before removal.
					LinkedListNode<DelaunayTriangle> temp = triangles.Find(v12Other);
					triangles.Remove(temp);
					adjacency[v12Other.V1].Remove(temp);
					adjacency[v12Other.V2].Remove(temp);
					adjacency[v12Other.V3].Remove(temp);
				}

				// The triangle leaves the adjacency lists before recursion, so the search around
				// its vertices does not meet it again.
				adjacency[currentTriangle.V1].Remove(tempNode);
				adjacency[currentTriangle.V2].Remove(tempNode);
				adjacency[currentTriangle.V3].Remove(tempNode);

				// Recursion only from vertices that still have triangles, because
				// VisitAdjacentTriangles reads the list head without a null check.
				if (adjacency[currentTriangle.V1].Count > 0)
				{
					VisitAdjacentTriangles(px, py, currentTriangle.V1, line, deep + 1, newPoint);
				}

				if (adjacency[currentTriangle.V2].Count > 0)
				{
					VisitAdjacentTriangles(px, py, currentTriangle.V2, line, deep + 1, newPoint);
				}

				if (adjacency[currentTriangle.V3].Count > 0)
				{
					VisitAdjacentTriangles(px, py, currentTriangle.V3, line, deep + 1, newPoint);
				}
			}
		}

		private void VisitAdjacentTriangles(long px, long py, int p0, LinkedList<IndexLine> line, int deep, int newPoint)
		{
			// Requires a non-empty list; every unvisited triangle around p0 gets the circumcircle
			// test.
			LinkedListNode<LinkedListNode<DelaunayTriangle>> tempNode = adjacency[p0].First;
			do
			{
				if (!tempNode.Value.Value.visited)
				{
					VisitTriangle(px, py, line, tempNode.Value, deep, newPoint);
				}
				tempNode = tempNode.Next;
			} while (tempNode != null);
		}

		/// <summary>
		/// Even-odd rule over all loops: a point inside the outer loop and no hole flips inside
		/// once and returns true; inside the outer loop and one hole flips twice and returns false.
		/// </summary>
		private bool IsInsideLoops<T>(T refPoint) where T : Point2D
		{
			bool inside = false;
			for (int loop = 0; loop < loops.Length; loop++ )
			{
				var temp = (IList<T>)loops[loop];
				inside ^= Utility.PointInPolygon(refPoint, temp);
			}

			return inside;
		}

		/// <summary>Returns true when the in-circle determinant of the first point against the circle through the other three points is positive.</summary>
		private static bool IsInCircle(double p0x, double p0y, double p1x, double p1y, double p2x, double p2y, double p3x, double p3y)
		{
			// Coordinates are taken relative to p0; for a counterclockwise p1, p2, p3 the
			// determinant is positive when p0 lies inside their circumcircle.
			double di = p1x - p0x;
			double dk = p2x - p0x, dl = p3x - p0x;
			double dm, dn;
			double dq = p1y - p0y;
			dm = p2y - p0y;
			dn = p3y - p0y;
			double p0sqr = p0x * p0x,
				   p0sqr1 = p0y * p0y;
			// |p1|² − |p0|² differs from |p1 − p0|² only by a multiple of the first two columns,
			// so the determinant value is unchanged.
			double p1sqr = p1x * p1x - p0sqr + (p1y * p1y - p0sqr1);
			double p2sqr = p2x * p2x - p0sqr + (p2y * p2y - p0sqr1);
			double p3sqr = p3x * p3x - p0sqr + (p3y * p3y - p0sqr1);
			// Example: triangle (0,0), (4,0), (0,4) and point (1,1) give 56 + 56 − 16 = 96, which
			// is positive, and (1,1) lies inside the circle centred at (2,2).
			return di * (dm * p3sqr - p2sqr * dn) - dq * (dk * p3sqr - p2sqr * dl) + p1sqr * (dk * dn - dl * dm) > 0;
		}

		#endregion
	}

}
