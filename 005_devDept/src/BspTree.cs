/*
 * Collects triangles and quads whose colors are not fully opaque as linked polygon lists, builds
 * binary space partition trees from them, and draws each tree back to front relative to the
 * camera. The Add methods turn input geometry into closed vertex lists, and AddPolygon puts each
 * polygon into a transparent list, a lit list, or both. BuildTrees splits and sorts both lists
 * into trees using an explicit stack instead of recursion. Draw picks one of four polygon drawers,
 * then Traverse walks the tree, drawing the far subtree, then the node's coplanar polygons, then
 * the near subtree. Color, alpha and environment values are cached in fields, so the render
 * context is changed only when a value differs, with the buffer flushed and triangle drawing
 * restarted around most changes.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using devDept.Graphics;
using devDept.Geometry;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;

/// <summary>
/// BSP (Binary Space Partitioning) is used in order to sort the triangles by portion of space instead of simply sorting them by their centroid's depth
/// </summary>
internal sealed partial class BspTree
{
	private RenderContextBase renderContext;
	/// <summary>
	/// Static, so each new instance overwrites the tolerance used by every instance and by all the
	/// static classification and split methods.
	/// </summary>
	private static float epsilon;
	internal shaderType Shader;
	public ColorSetter FrontColorSetter;
	public ColorSetter BackColorSetter;
	/// <summary>
	/// Head and tail of the append-only list of polygons whose fill color has alpha below 255; tail
	/// makes each append constant time.
	/// </summary>
	private Polygon2 transparentHead;
	private Polygon2 transparentTail;
	/// <summary>
	/// Head and tail of the list for polygons whose wire color is not fully opaque or whose
	/// attributes report transparency; BuildTrees turns it into the lit tree.
	/// </summary>
	private LitPolygon litHead;
	private LitPolygon litTail;
	private BackfaceSettings backfaceSettings;
	/// <summary>
	/// Last color passed to FrontColorSetter; the setter is called only when a new color's ARGB
	/// value differs from this one.
	/// </summary>
	internal Color frontColor;
	/// <summary>
	/// Last alpha sent through BackColorSetter, also reset by SetCurrentColor; SetBackAlpha
	/// compares against it.
	/// </summary>
	private byte currentAlpha;
	/// <summary>
	/// Cached environment intensity, compared together with the environment field so the render
	/// context is updated only when either changes.
	/// </summary>
	internal float EnvironmentIntensity;
	private IEnvironment environment;
	private Color currentColor;
	internal ShaderParameters ActiveShaderParameters;
	internal shaderType ActiveShader;
	private Material material = new Material(StringTable.erk(-510202745));

	public BspTree(RenderContextBase renderContext, double resolution)
	{
		this.renderContext = renderContext;

		// epsilon according to model resolution
		epsilon = (float)(resolution * 0.0001);
		// The tolerance scales with model resolution, e.g. resolution 0.01 gives 0.000001, and is
		// floored at 1e-8 so a zero or tiny resolution still leaves a usable band.
		if (epsilon < 0.00000001f)
			epsilon = 0.00000001f;
	}

	/// <summary>
	/// Upper bound on how many polygons from the head of a list ChooseSplittingPlane tests as
	/// splitters, since each test scans the whole list.
	/// </summary>
	internal static int MaxPlaneCandidates = 48;
	/// <summary>
	/// When true, Traverse draws only the coplanar list that faces the same side as the chosen
	/// subtree order and skips the opposite-facing one.
	/// </summary>
	internal static bool DrawOnlyFront = false;

	internal enum PlaneSide { Back = -1, On = 0, Front = 1 }

	public enum NodeKind { Branch = 0, FrontLeaf = 1, BackLeaf = 2 }

	/// <summary>
	/// Values within epsilon of zero count as lying on the plane, so nearly coplanar points are not
	/// split apart.
	/// </summary>
	private static PlaneSide ClassifyDistance(float distance)
	{
		if (distance < -epsilon)
			return PlaneSide.Back;
		if (distance > epsilon)
			return PlaneSide.Front;

		return PlaneSide.On;
	}

	private static bool CloseTo(float a, float b)
	{
		if (Math.Abs(a - b) < epsilon)
			return true;
		return false;
	}

	private static bool CloseTo(Vertex2 a, Vertex2 b)
	{
		return CloseTo(a.X, b.X) && CloseTo(a.Y, b.Y) && CloseTo(a.Z, b.Z);
	}

	/// <summary>
	/// Prepends, so the output lists of Partition hold polygons in reverse of their input order.
	/// </summary>
	private static void Push(ref Polygon2 item, ref Polygon2 list)
	{
		item.Next = list;
		list = item;
	}

	/// <summary>
	/// Sorts every polygon of the list by the plane: polygons that cross it are cut in two, the
	/// part on the first crossing vertex's side staying in the original object. Polygons on the
	/// plane go to one of two coplanar lists by whether their normal matches the plane normal
	/// within epsilon. The input list is consumed and set to null.
	/// </summary>
	private static void Partition(Plane2 plane, ref Polygon2 list, out Polygon2 negative, out Polygon2 positive, out Polygon2 coplanarSame, out Polygon2 coplanarOpposite)
	{
		Polygon2 current = list;
		negative = null;
		positive = null;
		coplanarSame = null;
		coplanarOpposite = null;

		Polygon2 next;
		for (; current != null; current = next)
		{
			Vertex2 firstEdge, secondEdge;
			Vertex2 secondPoint = null;
			next = current.Next;
			// Detaching before pushing is required because Push reuses the Next link to chain the
			// polygon into an output list.
			current.Next = null;

			PlaneSide firstSide;
			Vertex2 firstPoint;
			firstEdge = FindCrossingEdge(current.Vertices, plane, out firstPoint, out firstSide);
			if (firstEdge != null)
			{
				PlaneSide secondSide;
				// The second search starts after the first crossing, so together the two searches
				// find where the outline leaves and re-enters the first side.
				secondEdge = FindCrossingEdge(firstEdge.Next, plane, out secondPoint, out secondSide);
				// Two crossings reported from the same side do not form an actual cut, so the
				// polygon falls through to whole-polygon classification.
				if (secondEdge != null && firstSide == secondSide)
					secondEdge = null;
			}
			else
			{
				secondEdge = null;
			}

			if (firstEdge != null && secondEdge != null)
			{
				Polygon2 split = SplitPolygon(current, firstEdge, firstPoint, secondEdge, secondPoint);
				// SplitPolygon leaves the vertices up to the first crossing in current, so current
				// belongs on firstSide and the new piece on the other side.
				if (firstSide == PlaneSide.Back)
				{
					Push(ref current, ref negative);
					Push(ref split, ref positive);
				}
				else
				{
					Push(ref split, ref negative);
					Push(ref current, ref positive);
				}
			}
			else
			{
				// No split was found, so a polygon touching both sides here is placed by majority
				// vote in ClassifyPolygon; a tie counts as on the plane.
				PlaneSide side = ClassifyPolygon(current, plane);
				if (side == PlaneSide.Back)
					Push(ref current, ref negative);
				else if (side == PlaneSide.Front)
					Push(ref current, ref positive);
				else if (CloseTo(current.Plane.NormalX, plane.NormalX) && CloseTo(current.Plane.NormalY, plane.NormalY) && CloseTo(current.Plane.NormalZ, plane.NormalZ))
					Push(ref current, ref coplanarSame);
				else
					Push(ref current, ref coplanarOpposite);
			}
		}

		list = null;
	}

	/// <summary>
	/// Walks the edges of a closed vertex list, stopping before the repeated closing vertex, and
	/// returns the start vertex of the first edge that meets the plane, with the side of that start
	/// vertex. The intersection gets a normal interpolated from the edge's two end normals,
	/// replacing whatever normal CreateIntersection or the clone left.
	/// </summary>
	private static Vertex2 FindCrossingEdge(Vertex2 start, Plane2 plane, out Vertex2 intersection, out PlaneSide side)
	{
		for (Vertex2 v = start; v.Next != null; v = v.Next)
		{
			if ((side = v.ClipAgainst(v.Next, plane, out intersection)) != PlaneSide.On)
			{
				Vector3D normal = devDept.Geometry.Utility.NormalInterpolation(
					new Point3D(v.X, v.Y, v.Z), new Vector3D(v.NormalX, v.NormalY, v.NormalZ),
					new Point3D(v.Next.X, v.Next.Y, v.Next.Z), new Vector3D(v.Next.NormalX, v.Next.NormalY, v.Next.NormalZ),
					new Point3D(intersection.X, intersection.Y, intersection.Z));
				intersection.NormalX = (float)normal.X;
				intersection.NormalY = (float)normal.Y;
				intersection.NormalZ = (float)normal.Z;
				return v;
			}
		}

		intersection = null;
		side = PlaneSide.On;
		return null;
	}

	/// <summary>
	/// Rewires the vertex links in place: the original polygon becomes firstEdge's side up to the
	/// two intersection points, and a clone of the polygon gets a new closed list running from
	/// secondEdge through the intersections back round to a copy of secondEdge. Because Clone is
	/// virtual the new piece keeps the subclass type and its color data.
	/// </summary>
	private static Polygon2 SplitPolygon(Polygon2 polygon, Vertex2 firstEdge, Vertex2 firstPoint, Vertex2 secondEdge, Vertex2 secondPoint)
	{
		Vertex2 oldNext, firstCopy2, walker;
		Vertex2 firstCopy = firstPoint.CloneVertex();
		Vertex2 secondCopy = secondPoint.CloneVertex();
		firstCopy2 = firstPoint.CloneVertex();
		Vertex2 secondCopy2 = secondPoint.CloneVertex();
		Vertex2 closing = secondEdge.CloneVertex();
		oldNext = firstEdge.Next;

		// When the second intersection coincides with the next original vertex (the edge ended on
		// the plane), the copy is left out to avoid a zero-length edge.
		if (CloseTo(secondCopy, secondEdge.Next))
		{
			firstCopy.Next = secondEdge.Next;
		}
		else
		{
			secondCopy.Next = secondEdge.Next;
			firstCopy.Next = secondCopy;
		}

		// Each side gets its own copies of the two intersection vertices, since one vertex object
		// can carry only one Next link.
		firstEdge.Next = firstCopy;
		secondCopy2.Next = firstCopy2;
		secondEdge.Next = secondCopy2;

		// If the two crossing edges are adjacent, the other side is just secondEdge, the two
		// intersections and the closing copy, so there is nothing to walk.
		if (oldNext == secondEdge)
		{
			firstCopy2.Next = closing;
		}
		else
		{
			if (CloseTo(firstCopy2, oldNext))
				secondCopy2.Next = oldNext;
			else
				firstCopy2.Next = oldNext;

			walker = oldNext;
			while (walker.Next != secondEdge)
				walker = walker.Next;

			walker.Next = closing;
		}

		// Clone shares the original Vertices reference, so it is replaced at once with the newly
		// built list.
		Polygon2 result = (Polygon2)polygon.Clone();
		result.Vertices = secondEdge;
		return result;
	}

	/// <summary>
	/// Reports Back or Front when every off-plane vertex lies on one side, On when all are within
	/// epsilon. For a polygon with vertices on both sides a second pass counts them, e.g. two
	/// behind and one ahead gives Back.
	/// </summary>
	private static PlaneSide ClassifyPolygon(Polygon2 polygon, Plane2 plane)
	{
		Vertex2 v;
		float distance;
		bool behind = false;
		bool ahead = false;

		for (v = polygon.Vertices; v.Next != null; v = v.Next)
		{
			distance = plane.NormalX * v.X + plane.NormalY * v.Y + plane.NormalZ * v.Z + plane.Distance;
			if (distance < -epsilon)
				behind = true;
			else if (distance > epsilon)
				ahead = true;
		}

		if (behind & ahead)
		{
			int behindCount = 0;
			int aheadCount = 0;
			for (v = polygon.Vertices; v.Next != null; v = v.Next)
			{
				distance = plane.NormalX * v.X + plane.NormalY * v.Y + plane.NormalZ * v.Z + plane.Distance;
				if (distance < -epsilon)
					behindCount++;
				else if (distance > epsilon)
					aheadCount++;
			}

			if (behindCount > aheadCount)
				return PlaneSide.Back;
			if (aheadCount > behindCount)
				return PlaneSide.Front;

			return PlaneSide.On;
		}

		if (behind)
			return PlaneSide.Back;
		if (ahead)
			return PlaneSide.Front;

		return PlaneSide.On;
	}

	/// <summary>
	/// Converts to single precision and gives all three vertices the same normal; the plane passes
	/// through p0 with that normal.
	/// </summary>
	public void AddTriangle(Point3D p0, Point3D p1, Point3D p2, Vector3D normal, ViewportLayout.GfxAttributesEnvironment attributes, Entity entity, bool highlighted)
	{
		AddVertexTriangle(new Vertex2((float)p0.X, (float)p0.Y, (float)p0.Z, (float)normal.X, (float)normal.Y, (float)normal.Z),
						  new Vertex2((float)p1.X, (float)p1.Y, (float)p1.Z, (float)normal.X, (float)normal.Y, (float)normal.Z),
						  new Vertex2((float)p2.X, (float)p2.Y, (float)p2.Z, (float)normal.X, (float)normal.Y, (float)normal.Z),
						  attributes, new Plane2(p0, normal), entity, highlighted);
	}

	public void AddTexturedTriangle(Point3D p0, Point3D p1, Point3D p2, Vector3D normal, PointF uv0, PointF uv1, PointF uv2, ViewportLayout.GfxAttributesEnvironment attributes, Entity entity, bool highlighted)
	{
		AddVertexTriangle(new TexturedVertex((float)p0.X, (float)p0.Y, (float)p0.Z, (float)normal.X, (float)normal.Y, (float)normal.Z, uv0),
						  new TexturedVertex((float)p1.X, (float)p1.Y, (float)p1.Z, (float)normal.X, (float)normal.Y, (float)normal.Z, uv1),
						  new TexturedVertex((float)p2.X, (float)p2.Y, (float)p2.Z, (float)normal.X, (float)normal.Y, (float)normal.Z, uv2),
						  attributes, new Plane2(p0, normal), entity, highlighted);
	}

	public void AddQuad(Point3D p0, Point3D p1, Point3D p2, Point3D p3, Vector3D normal, ViewportLayout.GfxAttributesEnvironment attributes, Entity entity, bool highlighted)
	{
		// If p3 lies farther than epsilon from the plane through p0 with the given normal, the
		// quad is drawn as two triangles; the second takes its normal from Quad.ijr instead of the
		// passed normal.
		if (Math.Abs(Vector3D.Dot(p0, normal) - Vector3D.Dot(p3, normal)) > epsilon)
		{
			AddTriangle(p0, p1, p2, normal, attributes, entity, highlighted);
			AddTriangle(p0, p2, p3, Quad.ijr(p0, p2, p3), attributes, entity, highlighted);
			return;
		}

		Vertex2 head = null;
		Vertex2 tail = null;
		Vertex2 first = new Vertex2((float)p0.X, (float)p0.Y, (float)p0.Z, (float)normal.X, (float)normal.Y, (float)normal.Z);
		AppendVertex(ref head, ref tail, first);
		AppendVertex(ref head, ref tail, new Vertex2((float)p1.X, (float)p1.Y, (float)p1.Z, (float)normal.X, (float)normal.Y, (float)normal.Z));
		AppendVertex(ref head, ref tail, new Vertex2((float)p2.X, (float)p2.Y, (float)p2.Z, (float)normal.X, (float)normal.Y, (float)normal.Z));
		AppendVertex(ref head, ref tail, new Vertex2((float)p3.X, (float)p3.Y, (float)p3.Z, (float)normal.X, (float)normal.Y, (float)normal.Z));
		// The clone of the first vertex closes the list; loops elsewhere stop at the node whose
		// Next is null, so this closing copy is never counted, e.g. a quad list has five nodes but
		// four corners.
		AppendVertex(ref head, ref tail, first.CloneVertex());

		Plane2 plane = new Plane2(p0, normal);
		AddPolygon(attributes, head, plane, entity, highlighted);
	}

	/// <summary>
	/// Builds a four-node closed list from three vertices, so DrawFan later finds three corners and
	/// emits one triangle.
	/// </summary>
	public void AddVertexTriangle(Vertex2 v0, Vertex2 v1, Vertex2 v2, ViewportLayout.GfxAttributesEnvironment attributes, Plane2 plane, Entity entity, bool highlighted)
	{
		Vertex2 head = null;
		Vertex2 tail = null;
		AppendVertex(ref head, ref tail, v0);
		AppendVertex(ref head, ref tail, v1);
		AppendVertex(ref head, ref tail, v2);
		AppendVertex(ref head, ref tail, v0.CloneVertex());
		AddPolygon(attributes, head, plane, entity, highlighted);
	}

	/// <summary>
	/// Unlike AddTexturedTriangle, the per-vertex normals are kept for shading while the splitting
	/// plane uses a normal built from the three points.
	/// </summary>
	public void AddTexturedTriangleWithNormals(Point3D p0, Point3D p1, Point3D p2, Vector3D n0, Vector3D n1, Vector3D n2, PointF uv0, PointF uv1, PointF uv2, ViewportLayout.GfxAttributesEnvironment attributes, Entity entity, bool highlighted)
	{
		AddVertexTriangle(new TexturedVertex((float)p0.X, (float)p0.Y, (float)p0.Z, (float)n0.X, (float)n0.Y, (float)n0.Z, uv0),
						  new TexturedVertex((float)p1.X, (float)p1.Y, (float)p1.Z, (float)n1.X, (float)n1.Y, (float)n1.Z, uv1),
						  new TexturedVertex((float)p2.X, (float)p2.Y, (float)p2.Z, (float)n2.X, (float)n2.Y, (float)n2.Z, uv2),
						  attributes, new Plane2(p0, new Vector3D(p0, p1, p2)), entity, highlighted);
	}

	public void AddTriangleWithNormals(Point3D p0, Point3D p1, Point3D p2, Vector3D n0, Vector3D n1, Vector3D n2, ViewportLayout.GfxAttributesEnvironment attributes, Entity entity, bool highlighted)
	{
		AddVertexTriangle(new Vertex2((float)p0.X, (float)p0.Y, (float)p0.Z, (float)n0.X, (float)n0.Y, (float)n0.Z),
						  new Vertex2((float)p1.X, (float)p1.Y, (float)p1.Z, (float)n1.X, (float)n1.Y, (float)n1.Z),
						  new Vertex2((float)p2.X, (float)p2.Y, (float)p2.Z, (float)n2.X, (float)n2.Y, (float)n2.Z),
						  attributes, new Plane2(p0, new Vector3D(p0, p1, p2)), entity, highlighted);
	}

	public void AddPointNormalUvTriangle(PointNormalUv p0, PointNormalUv p1, PointNormalUv p2, ViewportLayout.GfxAttributesEnvironment attributes, Entity entity, bool highlighted)
	{
		Vector3D normal = new Vector3D(p0, p1, p2);
		AddVertexTriangle(new Vertex2(p0),
						  new Vertex2(p1),
						  new Vertex2(p2),
						  attributes, new Plane2(p0, normal), entity, highlighted);
	}

	private void AppendVertex(ref Vertex2 head, ref Vertex2 tail, Vertex2 item)
	{
		if (head == null)
			head = item;
		else
			tail.Next = item;

		tail = item;
	}

	/// <summary>
	/// A polygon can go into both lists; the second one then gets its own vertex copies because
	/// splitting rewrites the Next links of the vertices it owns, and shared nodes would corrupt
	/// the other tree.
	/// </summary>
	private void AddPolygon(ViewportLayout.GfxAttributesEnvironment attributes, Vertex2 vertices, Plane2 plane, Entity entity, bool highlighted)
	{
		bool added = false;
		Color color = attributes.GetColor();
		if (color.A != 255)
		{
			AppendPolygon<Polygon2>(ref transparentHead, ref transparentTail, new Polygon2(color, vertices, plane, entity, highlighted));
			added = true;
		}

		if (attributes.WireColor.A != 255 || attributes.IsTransparent2())
		{
			Vertex2 list;
			if (added)
				list = CopyVertexList(vertices);
			else
				list = vertices;

			// The texture path is chosen by the type of the head vertex only. The environment
			// factor is scaled into a byte stored in the opacity slot, e.g. 0.5 becomes 127, which
			// DrawLit divides back to about 0.498.
			AppendPolygon<LitPolygon>(ref litHead, ref litTail, vertices is TexturedVertex
				? new LitTexturedPolygon(attributes.Material.Diffuse, list, plane, (byte)(attributes.Environment * 255f), attributes.EnvironmentMap, entity, highlighted, attributes.Material)
				: new LitPolygon(attributes.WireColor, list, plane, (byte)(attributes.Environment * 255f), attributes.EnvironmentMap, entity, highlighted));
		}
	}

	/// <summary>
	/// Copies every node including the closing one, so the copy stays a closed list of the same
	/// length.
	/// </summary>
	private Vertex2 CopyVertexList(Vertex2 vertices)
	{
		Vertex2 head = vertices.CloneVertex();
		Vertex2 tail = head;
		for (Vertex2 v = vertices.Next; v != null; v = v.Next)
		{
			tail.Next = v.CloneVertex();
			tail = tail.Next;
		}
		return head;
	}

	private void AppendPolygon<T>(ref T head, ref T tail, T item) where T : Polygon2
	{
		if (head == null)
			head = item;
		else
			tail.Next = item;

		tail = item;
	}

	public void BuildTrees(out BspNode transparentTree, out BspNode litTree)
	{
		transparentTree = BuildBspTree(transparentHead);
		litTree = BuildBspTree(litHead);
	}

	/// <summary>
	/// Builds the tree iteratively with frames: state 0 partitions a list and creates a branch
	/// node, state 1 attaches the finished front subtree, state 2 the finished back subtree. result
	/// carries the most recently completed subtree from a finished child frame back to its parent.
	/// </summary>
	public static BspNode BuildBspTree(Polygon2 polygons)
	{
		if (polygons == null)
			return null;

		BspNode result = null;
		Stack<BuildFrame> stack = new Stack<BuildFrame>();
		BuildFrame frame = default(BuildFrame);
		frame.Polygon = polygons;
		frame.State = 0;
		stack.Push(frame);

		while (stack.Count != 0)
		{
			frame = stack.Pop();

			switch (frame.State)
			{
				case 0:
					if (frame.Polygon == null)
					{
						result = null;
					}
					else
					{
						Plane2 plane;
						ChooseSplittingPlane(frame.Polygon, out plane);

						Polygon2 coplanarSame, coplanarOpposite;
						// FrontPart receives the polygons behind the plane and BackPart those
						// ahead of it; Traverse relies on this pairing to draw the far side first.
						Partition(plane, ref frame.Polygon, out frame.FrontPart, out frame.BackPart, out coplanarSame, out coplanarOpposite);
						frame.Node = new BspNode(NodeKind.Branch, coplanarSame, coplanarOpposite);

						// Empty sides get leaf nodes at once, so a branch always has two non-null
						// children once built.
						if (frame.FrontPart == null)
							frame.Node.Data.FrontChild = new BspNode(NodeKind.FrontLeaf, null, null);
						if (frame.BackPart == null)
							frame.Node.Data.BackChild = new BspNode(NodeKind.BackLeaf, null, null);

						// Frames are structs, so the pushed copy keeps FrontPart and BackPart
						// while Node, a reference, is shared with the child's result.
						if (frame.FrontPart != null)
						{
							frame.State = 1;
							stack.Push(frame);
							BuildFrame child = default(BuildFrame);
							child.Polygon = frame.FrontPart;
							child.State = 0;
							stack.Push(child);
						}
						else if (frame.BackPart != null)
						{
							frame.State = 2;
							stack.Push(frame);
							BuildFrame child = default(BuildFrame);
							child.Polygon = frame.BackPart;
							child.State = 0;
							stack.Push(child);
						}

						// Set even when a child frame was pushed; a pushed child overwrites it
						// before the parent frame is popped again, and a frame with no children
						// leaves its own node as the result.
						result = frame.Node;
					}
					break;
				case 1:
					frame.Node.Data.FrontChild = result;
					result = frame.Node;
					if (frame.BackPart != null)
					{
						frame.State = 2;
						stack.Push(frame);
						BuildFrame child = default(BuildFrame);
						child.Polygon = frame.BackPart;
						child.State = 0;
						stack.Push(child);
					}
					break;
				case 2:
					frame.Node.Data.BackChild = result;
					result = frame.Node;
					break;
			}
		}

		return result;
	}

	/// <summary>
	/// Stores the backface settings first because the private Draw reads them to choose the drawer.
	/// </summary>
	internal void Draw(Viewport viewport, BspNode root, SideTest sideTest, IEnvironment env, Color highlightColor, BackfaceSettings backfaceSettings)
	{
		this.backfaceSettings = backfaceSettings;
		Point3D cameraLocation = viewport.Camera.Location;
		Vector3D viewDirection = viewport.Camera.ViewNormal;
		Draw(viewport.lar, root, cameraLocation, viewDirection, sideTest, env, highlightColor);
	}

	/// <summary>
	/// Without an environment the plain drawers are used; the SingleColor backface method selects
	/// the variants that also adjust back color alpha.
	/// </summary>
	private void Draw(displayType displayType, BspNode root, Point3D cameraLocation, Vector3D cameraDirection, SideTest sideTest, IEnvironment env, Color highlightColor)
	{
		PolygonDrawer drawer;
		if (env == null)
		{
			if (backfaceSettings.ColorMethod == backfaceColorMethodType.SingleColor)
				drawer = new PolygonDrawer(DrawPlainWithBack);
			else
				drawer = new PolygonDrawer(DrawPlain);
		}
		else if (backfaceSettings.ColorMethod == backfaceColorMethodType.SingleColor)
		{
			drawer = new PolygonDrawer(DrawLitWithBack);
		}
		else
		{
			drawer = new PolygonDrawer(DrawLit);
		}

		Traverse(root, cameraLocation, cameraDirection, sideTest, highlightColor, drawer);
	}

	/// <summary>
	/// Iterative in-order walk. For a branch, sideTest decides which child is drawn first, then the
	/// node's two coplanar lists, then the other child, giving back to front order. Leaves push
	/// nothing.
	/// </summary>
	private void Traverse(BspNode root, Point3D cameraLocation, Vector3D cameraDirection, SideTest sideTest, Color highlightColor, PolygonDrawer drawer)
	{
		Stack<DrawFrame> stack = new Stack<DrawFrame>();
		DrawFrame e = default(DrawFrame);
		e.Node = root;
		e.State = 0;
		stack.Push(e);

		while (stack.Count != 0)
		{
			e = stack.Pop();
			DrawFrame x;

			switch (e.State)
			{
				case 0:
					// The root null check guards the first frame; child frames are never null
					// because every branch gets two children.
					if (root != null && e.Node.Kind == NodeKind.Branch)
					{
						// Camera on the positive side means FrontChild holds the far,
						// negative-side polygons, so it is drawn before this node.
						if (sideTest(e.Node.Data.FrontPolygon.Plane, cameraLocation, cameraDirection))
						{
							e.State = 1;
							stack.Push(e);
							x = default(DrawFrame);
							x.Node = e.Node.Data.FrontChild;
							x.State = 0;
							stack.Push(x);
						}
						else
						{
							e.State = 2;
							stack.Push(e);
							x = default(DrawFrame);
							x.Node = e.Node.Data.BackChild;
							x.State = 0;
							stack.Push(x);
						}
					}
					break;
				// Reached after the front subtree is drawn; polygons facing the camera's side are
				// drawn before those facing away.
				case 1:
					drawer(e.Node.Data.FrontPolygon, highlightColor);
					if (!DrawOnlyFront)
						drawer(e.Node.Data.BackPolygon, highlightColor);

					x = default(DrawFrame);
					x.Node = e.Node.Data.BackChild;
					x.State = 0;
					stack.Push(x);
					break;
				case 2:
					drawer(e.Node.Data.BackPolygon, highlightColor);
					if (!DrawOnlyFront)
						drawer(e.Node.Data.FrontPolygon, highlightColor);

					x = default(DrawFrame);
					x.Node = e.Node.Data.FrontChild;
					x.State = 0;
					stack.Push(x);
					break;
			}
		}
	}

	internal Color GetCurrentColor()
	{
		return currentColor;
	}

	/// <summary>
	/// Also updates the cached alpha, so the next SetBackAlpha call only flushes when a polygon's
	/// alpha differs from this color.
	/// </summary>
	internal void SetCurrentColor(Color c)
	{
		currentColor = c;
		currentAlpha = c.A;
	}

	/// <summary>
	/// Every polygon in a lit node list must be a LitPolygon; splits keep this because Clone is
	/// overridden in each subclass.
	/// </summary>
	private void DrawLit(Polygon2 polygons, Color highlightColor)
	{
		LitPolygon polygon = (LitPolygon)polygons;
		while (polygon != null)
		{
			polygon.ActivateMaterial(renderContext, ActiveShader, Shader);
			// Passes the stored environment byte back as a 0 to 1 intensity.
			SetFrontColorWithEnvironment(polygon.Tint, polygon.Highlighted, polygon.Opacity / 255f, polygon.Environment, highlightColor);
			polygon.DrawFan(renderContext);
			polygon = (LitPolygon)polygon.Next;
		}
	}

	private void DrawPlain(Polygon2 polygons, Color highlightColor)
	{
		for (Polygon2 polygon = polygons; polygon != null; polygon = polygon.Next)
		{
			polygon.ActivateMaterial(renderContext, ActiveShader, Shader);
			SetFrontColor(polygon.Tint, polygon.Highlighted, highlightColor);
			polygon.DrawFan(renderContext);
		}
	}

	private void DrawLitWithBack(Polygon2 polygons, Color highlightColor)
	{
		LitPolygon polygon = (LitPolygon)polygons;
		while (polygon != null)
		{
			polygon.ActivateMaterial(renderContext, ActiveShader, Shader);
			SetColorWithEnvironment(polygon.Tint, polygon.Highlighted, polygon.Opacity / 255f, polygon.Environment, highlightColor);
			polygon.DrawFan(renderContext);
			polygon = (LitPolygon)polygon.Next;
		}
	}

	private void DrawPlainWithBack(Polygon2 polygons, Color highlightColor)
	{
		for (Polygon2 polygon = polygons; polygon != null; polygon = polygon.Next)
		{
			polygon.ActivateMaterial(renderContext, ActiveShader, Shader);
			SetColor(polygon.Tint, polygon.Highlighted, highlightColor);
			polygon.DrawFan(renderContext);
		}
	}

	/// <summary>
	/// A highlighted polygon only changes the front color; back alpha is left as it is.
	/// </summary>
	private void SetColor(Color newColor, bool constantColor, Color highlightColor)
	{
		SetFrontColor(newColor, constantColor, highlightColor);
		if (!constantColor)
			SetBackAlpha(newColor);
	}

	/// <summary>
	/// Changing the back color needs the pending triangles drawn first, and triangle drawing
	/// restarted afterwards. The back color keeps the RGB of the current color and takes only the
	/// polygon's alpha.
	/// </summary>
	private void SetBackAlpha(Color newColor)
	{
		if (newColor.A != currentAlpha)
		{
			renderContext.DrawCurrentBuffer(); // fixes problems with transparency definition mismatching between shadow and mesh pass

			BackColorSetter(Color.FromArgb(newColor.A, GetCurrentColor().R, GetCurrentColor().G, GetCurrentColor().B), false);
			currentAlpha = newColor.A;
			renderContext.GLBeginDrawTriangles();
		}
	}

	/// <summary>
	/// Highlighted polygons use the highlight RGB but keep their own alpha, so transparency is
	/// preserved while highlighted.
	/// </summary>
	private void SetFrontColor(Color newColor, bool constantColor, Color highlightColor)
	{
		Color outputColor;
		if (constantColor)
			outputColor = Color.FromArgb(newColor.A, highlightColor);
		else
			outputColor = newColor;

		if (outputColor.ToArgb() != frontColor.ToArgb())
		{
			FrontColorSetter(outputColor, false);
			frontColor = outputColor;
		}
	}

	internal void SetMaterialColor(Color col, bool toggleShadow)
	{
		renderContext.SetMaterialFrontAmbientAndDiffuse(col, toggleShadow);
		renderContext.GLBeginDrawTriangles();
	}

	private void SetColorWithEnvironment(Color newColor, bool constantColor, float environmentIntensity, IEnvironment env, Color highlightColor)
	{
		SetFrontColorWithEnvironment(newColor, constantColor, environmentIntensity, env, highlightColor);
		if (!constantColor)
			SetBackAlpha(newColor);
	}

	/// <summary>
	/// Highlighted polygons get zero environment intensity so the highlight color is not mixed with
	/// reflections.
	/// </summary>
	private void SetFrontColorWithEnvironment(Color newColor, bool constantColor, float environmentIntensity, IEnvironment env, Color highlightColor)
	{
		Color outputColor;
		float outputEnvironmentIntensity;

		if (constantColor)
		{
			outputColor = Color.FromArgb(newColor.A, highlightColor);
			outputEnvironmentIntensity = 0;
		}
		else
		{
			outputColor = newColor;
			outputEnvironmentIntensity = environmentIntensity;
		}

		if (outputColor.ToArgb() != frontColor.ToArgb())
		{
			FrontColorSetter(outputColor, false);
			frontColor = outputColor;
		}

		// checks the environment to avoid switching the shader unnecessarily
		if (outputEnvironmentIntensity != EnvironmentIntensity || env != environment)
		{
			renderContext.DrawCurrentBuffer();
			renderContext.SetEnvironment(env, outputEnvironmentIntensity);
			material.Environment = outputEnvironmentIntensity;
			environment = env;
			if (renderContext.CurrentShaderTechnique != null)
				((IShader)renderContext.CurrentShaderTechnique).SetEnvironmentIntensity(outputEnvironmentIntensity);
			EnvironmentIntensity = outputEnvironmentIntensity;
			renderContext.GLBeginDrawTriangles();
		}
	}

	/// <summary>
	/// Tests the sign of the camera location's signed distance to the plane: strictly positive
	/// means in front.
	/// </summary>
	internal static bool IsPointInFront(Plane2 p, Point3D cameraLocation, Vector3D cameraDirection)
	{
		return (float)(p.NormalX * cameraLocation.X + p.NormalY * cameraLocation.Y + p.NormalZ * cameraLocation.Z + p.Distance) > 0f;
	}

	/// <summary>
	/// Ignores the camera location and the plane offset, so the result depends only on whether the
	/// view direction and the plane normal point the same way.
	/// </summary>
	internal static bool IsPointInFrontDouble(Plane2 p, Point3D cameraLocation, Vector3D cameraDirection)
	{
		return cameraDirection.X * p.NormalX + cameraDirection.Y * p.NormalY + cameraDirection.Z * p.NormalZ > 0d;
	}

	/// <summary>
	/// Chooses the candidate whose plane cuts the fewest other polygons, stopping at the first that
	/// cuts none; on a tie the earlier polygon wins. Only the first MaxPlaneCandidates polygons are
	/// tried, each against the whole list.
	/// </summary>
	private static void ChooseSplittingPlane(Polygon2 list, out Plane2 plane)
	{
		int best = int.MaxValue;
		Polygon2 chosen = list;
		Polygon2 candidate = list;

		for (int index = 0; candidate != null && index < MaxPlaneCandidates; candidate = candidate.Next, index++)
		{
			int count = 0;
			for (Polygon2 other = list; other != null; other = other.Next)
			{
				if (other != candidate && StraddlesPlane(other, candidate.Plane))
					count++;
			}

			if (count < best)
			{
				best = count;
				chosen = candidate;
			}

			if (count == 0)
				break;
		}

		plane = chosen.Plane;
	}

	/// <summary>
	/// Returns true as soon as one vertex has been found on each side; vertices within epsilon of
	/// the plane count for neither.
	/// </summary>
	private static bool StraddlesPlane(Polygon2 polygon, Plane2 p)
	{
		bool neg = false;
		bool pos = false;
		for (Vertex2 v = polygon.Vertices; v.Next != null; v = v.Next)
		{
			PlaneSide side = ClassifyDistance(p.NormalX * v.X + p.NormalY * v.Y + p.NormalZ * v.Z + p.Distance);
			if (side == PlaneSide.Back)
				neg = true;
			else if (side == PlaneSide.Front)
				pos = true;

			if (neg & pos)
				return true;
		}

		return false;
	}

	/// <summary>
	/// Lit polygon carrying a surface material whose texture and alpha map drive shader and texture
	/// changes at draw time.
	/// </summary>
	public sealed class LitTexturedPolygon : LitPolygon
	{
		public Material SurfaceMaterial;

		public LitTexturedPolygon(Color c, Vertex2 v, Plane2 plane, byte opacity, IEnvironment env, Entity entity, bool highlighted, Material mtl) : base(c, v, plane, opacity, env, entity, highlighted)
		{
			SurfaceMaterial = mtl;
		}

		public override object Clone()
		{
			return new LitTexturedPolygon(Tint, Vertices, Plane, Opacity, Environment, SourceEntity, Highlighted, SurfaceMaterial);
		}

		internal override void ActivateMaterial(RenderContextBase rc, shaderType meshShaderType, shaderType bspShaderType)
		{
			// Work is done only when the shader or the texture differs from what the render
			// context currently has, so consecutive polygons sharing them add no state changes.
			if (rc.CurrentShader != bspShaderType || SurfaceMaterial.Texture != rc.CurrentMaterial.Texture)
			{
				rc.DrawCurrentBuffer();

				// An alpha map swaps in the shader returned by ResolveAlphaMapShader before it is
				// compared with the current one.
				if (SurfaceMaterial.AlphaMapImage != null)
					bspShaderType = rc.ResolveAlphaMapShader(bspShaderType);

				if (rc.CurrentShader != bspShaderType)
					rc.SetShader(bspShaderType, (ShaderParameters)null, false);

				SurfaceMaterial.SetTexture(rc);
				rc.SetMaterialFrontDiffuse(Tint, false);
				rc.UpdateConstantBufferPerObject();
				rc.GLBeginDrawTriangles();
			}
		}

		/// <summary>
		/// Triangulates the polygon as a fan from its first vertex, e.g. five corners give
		/// triangles (0,1,2), (0,2,3) and (0,3,4).
		/// </summary>
		public override void DrawFan(RenderContextBase rc)
		{
			int size = 0;
			// Counts vertices up to the closing copy, which is left out.
			for (Vertex2 v = Vertices; v.Next != null; v = v.Next)
				size++;

			Point3D[] p = new Point3D[size];
			Vector3D[] n = new Vector3D[size];
			PointF[] t = new PointF[size];

			// Every vertex in the list must be a TexturedVertex; the casts throw otherwise.
			TexturedVertex vtx = (TexturedVertex)Vertices;
			for (int index = 0; index < size; ++index)
			{
				p[index] = new Point3D(vtx.X, vtx.Y, vtx.Z);
				n[index] = new Vector3D(vtx.NormalX, vtx.NormalY, vtx.NormalZ);
				t[index] = vtx.TexCoord;

				vtx = (TexturedVertex)vtx.Next;
			}

			for (int i = 1; i < size - 1; ++i)
				rc.DrawTrianglesPartialWithTexture(new[] { p[0], p[i], p[i + 1] },
												   new[] { n[0], n[i], n[i + 1] },
												   new[] { t[0], t[i], t[i + 1] }, false);
		}
	}

	/// <summary>
	/// Node of a singly linked vertex list; a polygon's list ends with a copy of its first vertex.
	/// </summary>
	public class Vertex2
	{
		public float X;
		public float Y;
		public float Z;
		public float NormalX;
		public float NormalY;
		public float NormalZ;
		public Vertex2 Next;

		public Vertex2(float x, float y, float z)
		{
			X = x;
			Y = y;
			Z = z;
		}

		public Vertex2(float x, float y, float z, float nx, float ny, float nz)
		{
			X = x;
			Y = y;
			Z = z;
			NormalX = nx;
			NormalY = ny;
			NormalZ = nz;
		}

		public Vertex2(PointNormalUv p)
		{
			X = (float)p.X;
			Y = (float)p.Y;
			Z = (float)p.Z;
			NormalX = (float)p.Nx;
			NormalY = (float)p.Ny;
			NormalZ = (float)p.Nz;
		}

		public override string ToString()
		{
			return string.Format(StringTable.erk(-510202709), X, Y, Z);
		}

		public virtual Vertex2 CloneVertex()
		{
			return new Vertex2(X, Y, Z, NormalX, NormalY, NormalZ);
		}

		/// <summary>
		/// Returns the side of this vertex when the segment to lineVertex reaches the plane, either
		/// ending on it or crossing it, and On when this vertex lies on the plane or both ends are
		/// on the same side. For an end on the plane the intersection is a clone of that end.
		/// </summary>
		internal PlaneSide ClipAgainst(Vertex2 lineVertex, Plane2 p, out Vertex2 intersection)
		{
			float d = p.NormalX * X + p.NormalY * Y + p.NormalZ * Z + p.Distance;
			int side;

			if (d < -epsilon)
				side = -1;
			else if (d > epsilon)
				side = 1;
			else
			{
				intersection = null;
				return PlaneSide.On;
			}

			float d2 = p.NormalX * lineVertex.X + p.NormalY * lineVertex.Y + p.NormalZ * lineVertex.Z + p.Distance;
			int otherSide;

			if (d2 < -epsilon)
				otherSide = -1;
			else if (d2 > epsilon)
				otherSide = 1;
			else
			{
				intersection = lineVertex.CloneVertex();
				return side != -1 ? PlaneSide.Front : PlaneSide.Back;
			}

			// Both sides are either 1 or -1, so the XOR is nonzero exactly when they differ.
			if ((side ^ otherSide) != 0) // line between positive and negative halfspaces: compute the intersection
			{
				float vx = lineVertex.X - X;
				float vy = lineVertex.Y - Y;
				float vz = lineVertex.Z - Z;

				float num = p.NormalX * vx + p.NormalY * vy + p.NormalZ * vz;
				// This is the segment parameter t, not a denominator: with this vertex at distance
				// -2 and lineVertex at +2, num is 4 and t is 0.5, the midpoint.
				float den = -(p.NormalX * X + p.NormalY * Y + p.NormalZ * Z + p.Distance) / num;

				intersection = CreateIntersection(den, lineVertex, vx, vy, vz);
				return side != -1 ? PlaneSide.Front : PlaneSide.Back;
			}

			intersection = null;
			return PlaneSide.On;
		}

		/// <summary>
		/// Normals are left at zero here; FindCrossingEdge sets them by interpolation.
		/// </summary>
		protected virtual Vertex2 CreateIntersection(float den, Vertex2 lineVertex, float vx, float vy, float vz)
		{
			return new Vertex2(X + den * vx, Y + den * vy, Z + den * vz);
		}
	}

	public partial class Polygon2 : ICloneable
	{
		public Color Tint;
		public Entity SourceEntity;
		public bool Highlighted;
		/// <summary>
		/// Head of the closed vertex list; SplitPolygon rewrites its links in place.
		/// </summary>
		public Vertex2 Vertices;
		public Plane2 Plane;
		public Polygon2 Next;

		public Polygon2(Color c, Vertex2 v, Plane2 plane, Entity entity, bool highlighted)
		{
			Tint = c;
			Vertices = v;
			Plane = plane;
			SourceEntity = entity;
			Highlighted = highlighted;
		}

		/// <summary>
		/// Shallow copy: the vertex list is shared and Next starts as null.
		/// </summary>
		public virtual object Clone()
		{
			return new Polygon2(Tint, Vertices, Plane, SourceEntity, Highlighted);
		}
	}

	/// <summary>
	/// Vertex with texture coordinates, carried through clones and splits so textured polygons stay
	/// textured.
	/// </summary>
	public sealed class TexturedVertex : Vertex2
	{
		public PointF TexCoord;

		public TexturedVertex(float x, float y, float z, float nx, float ny, float nz, PointF uv) : base(x, y, z, nx, ny, nz)
		{
			TexCoord = uv;
		}

		public override Vertex2 CloneVertex()
		{
			return new TexturedVertex(X, Y, Z, NormalX, NormalY, NormalZ, TexCoord);
		}

		/// <summary>
		/// Interpolates UV with the same parameter as the position, e.g. t 0.5 between u 0 and 1
		/// gives u 0.5.
		/// </summary>
		protected override Vertex2 CreateIntersection(float den, Vertex2 lineVertex, float vx, float vy, float vz)
		{
			TexturedVertex lv = (TexturedVertex)lineVertex;

			float uvx = lv.TexCoord.X - TexCoord.X;
			float uvy = lv.TexCoord.Y - TexCoord.Y;

			return new TexturedVertex(X + den * vx, Y + den * vy, Z + den * vz,
									  0, 0, 0,
									  new PointF(TexCoord.X + den * uvx, TexCoord.Y + den * uvy));
		}
	}

	/// <summary>
	/// Branch data: FrontPolygon lists the polygons coplanar with the splitter and facing the same
	/// way, BackPolygon those facing the opposite way.
	/// </summary>
	public sealed class PolygonPair
	{
		public Polygon2 FrontPolygon;
		public Polygon2 BackPolygon;
		public BspNode FrontChild;
		public BspNode BackChild;

		public PolygonPair(Polygon2 front, Polygon2 back)
		{
			FrontPolygon = front;
			BackPolygon = back;
			FrontChild = null;
			BackChild = null;
		}
	}

	/// <summary>
	/// Only branch nodes get Data; leaves have null Data and are recognised by Kind.
	/// </summary>
	public sealed class BspNode
	{
		public NodeKind Kind;
		public PolygonPair Data;

		public BspNode(NodeKind kind, Polygon2 front, Polygon2 back)
		{
			Kind = kind;
			if (Kind == NodeKind.Branch)
			{
				Data = new PolygonPair(front, back);
				return;
			}
			Data = null;
		}
	}

	/// <summary>
	/// Plane stored as normal plus offset, so n·x + Distance is the signed distance measured in
	/// units of the normal's length.
	/// </summary>
	public struct Plane2
	{
		public float NormalX;
		public float NormalY;
		public float NormalZ;
		public float Distance;

		public Plane2(Point3D p1, Vector3D n1)
		{
			NormalX = (float)n1.X;
			NormalY = (float)n1.Y;
			NormalZ = (float)n1.Z;
			// Negated so the point p1 itself evaluates to zero.
			Distance = -(NormalX * (float)p1.X + NormalY * (float)p1.Y + NormalZ * (float)p1.Z);
		}
	}

	public class LitPolygon : Polygon2
	{
		internal IEnvironment Environment;
		/// <summary>
		/// Filled with the environment factor scaled to a byte by AddPolygon, and read back as
		/// environment intensity by the lit drawers.
		/// </summary>
		public byte Opacity;

		public LitPolygon(Color c, Vertex2 v, Plane2 plane, byte opacity, IEnvironment env, Entity entity, bool highlighted) : base(c, v, plane, entity, highlighted)
		{
			Opacity = opacity;
			Environment = env;
		}

		public override object Clone()
		{
			return new LitPolygon(Tint, Vertices, Plane, Opacity, Environment, SourceEntity, Highlighted);
		}
	}

	/// <summary>
	/// Decides for a node's plane whether the camera is on its positive side; IsPointInFront and
	/// IsPointInFrontDouble both match it.
	/// </summary>
	internal delegate bool SideTest(Plane2 plane, Point3D cameraLocation, Vector3D cameraDirection);

	private delegate void PolygonDrawer(Polygon2 polygons, Color highlightColor);

	/// <summary>
	/// Must be assigned before drawing; the color methods call it directly.
	/// </summary>
	public delegate void ColorSetter(Color col, bool toggleShadow = false);

	/// <summary>
	/// State 0 is a list still to partition, 1 waits for the front subtree, 2 waits for the back
	/// subtree.
	/// </summary>
	private struct BuildFrame
	{
		public Polygon2 Polygon;
		public Polygon2 FrontPart;
		public Polygon2 BackPart;
		public BspNode Node;
		public int State;
	}

	/// <summary>
	/// State 0 is a node not yet visited; 1 and 2 record which child was drawn first, so the node's
	/// polygons and the remaining child come next.
	/// </summary>
	private struct DrawFrame
	{
		public BspNode Node;
		public int State;
	}
}
